' Handles the remaining controls of the options form: removing entries from the excluded-folder
' and excluded-file lists, picking program or sound files through a file dialog, opening web
' pages, showing this program's working set, laying out the exclusion panels around the splitter,
' copying the encoding list, and drawing the tabs and a font preview. Most handlers first store a
' caption in the shared field frmProcesName and pass it to mdlMain_Error when an exception is
' caught, so that field must be set before each Try. Because Option Compare Text is in effect,
' string equality, such as the process-name match below, ignores case.
Option Compare Text
Option Explicit On
Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

#Region "除外フォルダとファイル"
    Private Sub ButtonExclusionFolderDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExclusionFolderDel.Click
        Call ButtonExclusionFolderFile_Delete(ListViewExclusionFolder, "フォルダ")
    End Sub

    Private Sub ButtonExclusionFileDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExclusionFileDel.Click

        Call ButtonExclusionFolderFile_Delete(ListViewExclusionFile, "ファイル")
    End Sub

    ''' <summary>
    ''' Shared by both exclusion lists; strName is the noun inserted into the caption and messages.
    ''' objList is late-bound, so any control with SelectedItems and Items works here. Only the
    ''' first selected item is removed, even when several are selected.
    ''' </summary>
    Private Sub ButtonExclusionFolderFile_Delete(ByRef objList As Object, ByVal strName As String)
        frmProcesName = "除外" & strName & "の削除"
        Try
            If objList.SelectedItems.Count = 0 Then
                MsgBox("除外" & strName & "から削除する" & strName & "を選択してください。", vbExclamation, G_Title & frmProcesName)
                Exit Sub
            End If
            ' The confirmation prompt appears only while the delete-confirmation setting equals
            ' the true marker; otherwise the item is removed at once.
            If G_TssStr_DelCleConfirmation = G_TssStr_True Then
                If MsgBox("選択した除外" & strName & "を削除してよろしいですか？", vbQuestion + vbYesNo, G_Title & frmProcesName) = vbNo Then
                    Exit Sub
                End If
            End If
            ' For example, with rows 0-4 and row 3 selected, row 3 is removed and row 2 becomes
            ' selected.
            Dim I As Integer = objList.SelectedItems(0).Index
            objList.Items(I).Remove()
            ' The item just above the removed one is then selected, but only when its index is
            ' zero or above.
            I = I - 1
            If I >= 0 Then
                objList.Items(I).Selected = True
            End If

        Catch ex As System.Exception
            Call mdlMain_Error(Me, ex, frmProcesName)
        End Try
    End Sub

    Private Sub ButtonRclickUserApp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRclickUserApp1.Click
        Call ProgramTextSet(TextBoxRclickUserApp1, "ユーザー指定のアプリケーション１の設定", "プログラム(*.exe)|*.exe")
    End Sub

    Private Sub ButtonRclickUserApp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRclickUserApp2.Click
        Call ProgramTextSet(TextBoxRclickUserApp2, "ユーザー指定のアプリケーション２の設定", "プログラム(*.exe)|*.exe")
    End Sub

    Private Sub ButtonFinalBGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFinalBGM.Click
        Call ProgramTextSet(TextBoxFinalBGM, "置換終了時のＢＧＭファイルの設定", "ミュージック(*.wav;*.mid;*.mp3)|*.wav;*.mid;*.mp3")
    End Sub

    Private Sub ButtonWinMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWinMerge.Click
        ' The filter lists two exact file names joined by a semicolon, so the dialog shows only
        ' files with either name.
        Call ProgramTextSet(TextBoxWinMerge, "WinMerge 又は WinMergePortable の場所", "WinMerge 又は WinMergePortable(WinMergeU.exe;WinMergePortable.exe)|WinMergeU.exe;WinMergePortable.exe")
    End Sub

    ''' <summary>
    ''' Opens a single-selection file dialog that starts in the folder held in
    ''' G_TssStr_FolderPosition_FlsFile. The chosen path goes into objForm's Text, which is
    ''' late-bound so any text control works. Cancelling leaves the existing text untouched, and the
    ''' Using block disposes the dialog on both paths.
    ''' </summary>
    Private Sub ProgramTextSet(ByVal objForm As Object, ByVal strName As String, ByVal strFilter As String)
        frmProcesName = strName
        Try

            Using F As New OpenFileDialog()

            F.FileName = ""
            F.InitialDirectory = G_TssStr_FolderPosition_FlsFile
            F.Filter = strFilter
            F.FilterIndex = 0
            F.Title = "ファイルを選択してください"
            F.Multiselect = False
            If F.ShowDialog() = DialogResult.OK Then
                ' With Multiselect off, FileNames holds exactly one entry after OK.
                objForm.Text = F.FileNames(0)
            End If
            End Using

        Catch ex As System.Exception
            Call mdlMain_Error(Me, ex, frmProcesName)
        End Try
    End Sub
#End Region
#Region "オンラインヘルプへ"
    Private Sub TssBar_ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TssBar_ButtonHelp.Click
        Call mdlMain_OnlineHelp(Me, "https://textss.example/onlinehelp6-basic1.html")
    End Sub
#End Region

#Region "TextSS.netの素晴らしいサイト"

    Private Sub LinkLabelTextSS_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelTextSS.LinkClicked
        Call UrlJump("https://textss.example/", LinkLabelTextSS.Text)
    End Sub

    Private Sub LinkLabelSupport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSupport.LinkClicked
        Call UrlJump("https://textss.example/support.html", LinkLabelSupport.Text)
    End Sub

    Private Sub LinkLabelVector_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelVector.LinkClicked
        Call UrlJump("https://www.vector.co.jp/soft/winnt/util/se493374.html", LinkLabelVector.Text)
    End Sub

    Private Sub LinkLabelDobon_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDobon.LinkClicked
        Call UrlJump("https://vbsite1.example/vb/index.html", LinkLabelDobon.Text)
    End Sub

    Private Sub LinkLabelNyumon_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelNyumon.LinkClicked
        Call UrlJump("http://vbsite2.example/", LinkLabelNyumon.Text)
    End Sub

    Private Sub LinkLabelToki_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelToki.LinkClicked
        Call UrlJump("http://blog.example/author1/", LinkLabelToki.Text)
    End Sub

    Private Sub LinkLabelQiita_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelQiita.LinkClicked
        Call UrlJump("https://qiita.com/", LinkLabelQiita.Text)
    End Sub

    Private Sub LinkLabelNonSoft_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelNonSoft.LinkClicked
        Call UrlJump("http://freeware.example/index.html", LinkLabelNonSoft.Text)
    End Sub

    Private Sub LinkLabelMinnano_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelMinnano.LinkClicked
        Call UrlJump("https://kanjitools.example/moji_conv/14-kanji_koukibusyucheck/", LinkLabelMinnano.Text)
    End Sub

    ''' <summary>
    ''' Opens the address with the shell's default handler through Process.Start. The link label's
    ''' text becomes the caption, so a failed launch is reported under the name of the link that was
    ''' clicked.
    ''' </summary>
    Private Sub UrlJump(ByRef strUrl As String, ByRef strProcesName As String)

        frmProcesName = strProcesName
        Try
            Diagnostics.Process.Start(strUrl)
        Catch ex As System.Exception
            Call mdlMain_Error(Me, ex, frmProcesName)
        End Try
    End Sub
#End Region

#Region "WorkingSetをTSS.netから取得する"
    ''' <summary>
    ''' Refreshes the working-set label whenever the tab strip is clicked. The label is reset to the
    ''' unknown marker first, so it keeps that text when no process matches or when an exception is
    ''' swallowed by the empty Catch.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Try
            Me.LabelWorkingSet64.Text = "不明"
            For Each obj As Process In System.Diagnostics.Process.GetProcesses
                Dim strPos As String = IO.Path.GetFileName(Application.ExecutablePath)
                ' ProcessName carries no extension, so the last four characters (".exe") are cut
                ' from the executable's file name. The first process with that name wins, which
                ' may be another running instance.
                If (obj.ProcessName = strPos.Substring(0, strPos.Length - 4)) Then
                    ' Integer division gives whole kilobytes; for example, 52,430,000 bytes \ 1024
                    ' = 51,201, shown as 51,201Kb.
                    Me.LabelWorkingSet64.Text = (obj.WorkingSet64 \ 1024).ToString("#,##0") & "Kb"
                    Exit For
                End If
            Next obj
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Sizes the exclusion-folder group to the space above the splitter and the exclusion-file
    ''' group to the space below it. Each list view is inset at (4,40), and the delete and add
    ''' buttons are right-aligned along the top of their group. On Error Resume Next means a failing
    ''' step is skipped and the remaining ones still run.
    ''' </summary>
    Public Sub AllSplitterResize()
        On Error Resume Next
        Dim g As Graphics = Me.CreateGraphics()
        Dim sx As Single = 96.0! / g.DpiX
        ' These are ratios of 96 DPI to the screen DPI, used to scale the 13-pixel button top. For
        ' example, at 144 DPI, 13 * 0.667 rounds to 9.
        Dim sy As Single = 96.0! / g.DpiY
        g.Dispose()
        With Me.GroupBox5
            .Location = New Point(5, 3)
            ' Width leaves 5 pixels on each side. Height is SplitterDistance minus the 3-pixel top
            ' minus 5, so a split at 200 gives 192.
            .Size = New Point(Me.SplitContainer1.Width - (.Left * 2), Me.SplitContainer1.SplitterDistance - .Top - 5)

            Me.ListViewExclusionFolder.Location = New Point(4, 40)
            Me.ListViewExclusionFolder.Size = New Size(.Width - (Me.ListViewExclusionFolder.Left * 2), .Height - (Me.ListViewExclusionFolder.Top) - 5)

            Me.ButtonExclusionFolderDel.Location = New Point(.Width - Me.ButtonExclusionFolderDel.Width - 5, CShort(13 * sy))
            ' The add button sits 5 pixels left of the delete button: its x is the group width
            ' minus both button widths minus 10.
            Me.ButtonExclusionFolderIns.Location = New Point(.Width - Me.ButtonExclusionFolderDel.Width - Me.ButtonExclusionFolderIns.Width - 10, CShort(13 * sy))
        End With

        With Me.GroupBox6
            .Location = New Point(5, 3)
            ' Height is the container height minus the split minus 3 minus 10; for example, 500 -
            ' 200 - 13 = 287.
            .Size = New Point(Me.SplitContainer1.Width - (.Left * 2), Me.SplitContainer1.Height - Me.SplitContainer1.SplitterDistance - (.Top) - 10)

            Me.ListViewExclusionFile.Location = New Point(4, 40)
            Me.ListViewExclusionFile.Size = New Size(.Width - (Me.ListViewExclusionFile.Left * 2), .Height - (Me.ListViewExclusionFile.Top) - 5)

            Me.ButtonExclusionFileDel.Location = New Point(.Width - Me.ButtonExclusionFileDel.Width - 5, CShort(13 * sy))
            Me.ButtonExclusionFileIns.Location = New Point(.Width - Me.ButtonExclusionFileDel.Width - Me.ButtonExclusionFileIns.Width - 10, CShort(13 * sy))
        End With
    End Sub
    ''' <summary>
    ''' The layout is rerun after each splitter move so both groups follow the new split.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        Call AllSplitterResize()
    End Sub
#End Region

#Region "エンコーディング一覧をクリップボードにコピーする"

    ''' <summary>
    ''' Builds one line per encoding row from the first three subitems, each followed by a tab, and
    ''' ends the line with CRLF. A row with fewer than three subitems throws. An empty list leaves
    ''' strOutput empty, which Clipboard.SetText rejects; both errors are reported through
    ''' mdlMain_Error.
    ''' </summary>
    Private Sub ButtonClipCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClipCopy.Click
        Dim strOutput As String = ""
        frmProcesName = "エンコーディング一覧をクリックボードにコピー"
        Try
            For I As Integer = 0 To Me.ListViewEncoding.Items.Count() - 1
                strOutput &= Me.ListViewEncoding.Items(I).SubItems(0).Text & vbTab _
                     & Me.ListViewEncoding.Items(I).SubItems(1).Text & vbTab _
                     & Me.ListViewEncoding.Items(I).SubItems(2).Text & vbTab & vbCrLf
            Next
            Clipboard.Clear()
            Clipboard.SetText(strOutput)

        Catch ex As System.Exception
            Call mdlMain_Error(Me, ex, frmProcesName)
        End Try
    End Sub

#End Region
#Region "簡単コーピングボタン"
    ''' <summary>
    ''' Shows the frmKantan dialog modally and then disposes it. When G_TssBle_Kantan is true
    ''' afterwards, the handler selects the first code-judgment option, ticks the meta-mode box
    ''' exactly when G_TssInt_EncodingMode1_MetaMode is nonzero, and selects meta option 0.
    ''' Option_LoadtoScreen runs whether or not the flag is set, and any exception is ignored.
    ''' </summary>
    Private Sub ButtonKantan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKantan.Click
        Try
            Call frmKantan.ShowDialog(Me)
            frmKantan.Dispose()
            If G_TssBle_Kantan Then
                Me.RadioButtonCodeJudgment1.Checked = True
                If G_TssInt_EncodingMode1_MetaMode = 0 Then
                    Me.CheckBoxMetaMode.Checked = False
                Else
                    Me.CheckBoxMetaMode.Checked = True
                End If
                Me.RadioButtonMetaOption0.Checked = True
            End If
            Call Option_LoadtoScreen()
        Catch ex As Exception

        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Owner-draws each tab. A rectangle inset 3 pixels on every side is filled with the highlight
    ''' colour for the selected tab or the control colour otherwise. The caption comes from a fixed
    ''' six-entry list indexed by e.Index.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        Try
            Dim patchX As Integer = e.Bounds.X + 3
            Dim patchY As Integer = e.Bounds.Y + 3
            Dim patchWidth As Integer = e.Bounds.Width - 6
            Dim patchHeight As Integer = e.Bounds.Height - 6
            Dim rect As New Rectangle(patchX, patchY, patchWidth, patchHeight)
            Dim b As SolidBrush
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                b = New SolidBrush(SystemColors.Highlight)
            Else
                b = New SolidBrush(SystemColors.Control)
            End If
            e.Graphics.FillRectangle(b, rect)
            Dim strName() As String = {"動作設定１", "動作設定２", "除外フォルダとファイル", _
                   "コードページ判定設定", "コードページ一覧", "バージョン"}
            Dim fnt As Font = CType(sender, TabControl).Font
            Dim sb As SolidBrush
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                sb = New SolidBrush(SystemColors.HighlightText)
            Else
                sb = New SolidBrush(SystemColors.ControlText)
            End If
            ' Caption positions are fixed at 120-pixel steps from x = 6 rather than taken from
            ' e.Bounds, so tab 3 always draws at (366, 4). An index of 6 or more throws on these
            ' arrays, and the empty Catch leaves that tab with only its filled rectangle.
            Dim point() As PointF = {New PointF(6, 4), New PointF(126, 4), New PointF(246, 4), _
                New PointF(366, 4), New PointF(486, 4), New PointF(606, 4)}
            e.Graphics.DrawString(strName(e.Index), fnt, sb, point(e.Index))
            b.Dispose()
            sb.Dispose()
        Catch ex As Exception

        End Try

    End Sub
#Region "プレビュー文字設定チェック"
    Private Sub ComboBoxBaseFontName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxBaseFontName.SelectedIndexChanged
        ' A font-name change is previewed with the preview size combo, not with the search or
        ' pattern-list size.
        Call ComboBoxBaseFontNameChanged(CType(sender, ComboBox), Me.ComboBoxPreviewFontSize)
    End Sub

    ''' <summary>
    ''' All three size combos share this handler; whichever one changed supplies the size, paired
    ''' with the current base font.
    ''' </summary>
    Private Sub ComboBoxPreviewFontSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSearchFontSize.SelectedIndexChanged, _
        ComboBoxPatternListFontSize.SelectedIndexChanged, ComboBoxPreviewFontSize.SelectedIndexChanged
        Call ComboBoxBaseFontNameChanged(Me.ComboBoxBaseFontName, CType(sender, ComboBox))
    End Sub
    ''' <summary>
    ''' Rebuilds the preview box with the selected font and size, and does nothing while either
    ''' combo has no selection (-1). The size item's text is parsed with CSng, so "10.5" gives 10.5
    ''' points. Non-numeric text throws here, and this method has no Catch of its own.
    ''' </summary>
    Private Sub ComboBoxBaseFontNameChanged(ByVal cmbFont As ComboBox, ByVal cmbSize As ComboBox)
        With cmbFont
            If .SelectedIndex = -1 OrElse cmbSize.SelectedIndex = -1 Then Exit Sub
            Dim strFontName As String = .Items(.SelectedIndex).ToString
            Dim FtSize As Single = CSng(cmbSize.Items.Item(cmbSize.SelectedIndex).ToString)
            TextBoxFontTest.Font = New Font(strFontName, FtSize)
            ' The first line shows the font name followed by the size in brackets, such as [10.5].
            ' The sample lines show half- and full-width letters and kana, plus ordinary kanji
            ' beside their Kangxi radical forms, so the user can see whether the font renders each
            ' set.
            Me.TextBoxFontTest.Text = strFontName & "　[" & CStr(FtSize) & "]" & Environment.NewLine _
               & "半角英数字：1234567890 ABcdEF" & Environment.NewLine _
               & "全角英数字：１２３４５　ＡＢｃｄ" & Environment.NewLine _
               & "半角ｶﾅ　　：ｱｲｳｴｵﾊﾞﾋﾞﾌﾞﾍﾞﾎﾞ" & Environment.NewLine _
               & "全角カナ　：アイウエオバビブベボ" & Environment.NewLine _
               & "通常字形　：大女殳禸黃疒" & Environment.NewLine _
               & "康煕部首　：⼤⼥⽎⽱⿈⽧"
        End With
    End Sub
#End Region
End Class
