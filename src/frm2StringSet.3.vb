' Drives the toolbar of a form that edits a list of search-and-replace patterns. It sets up the
' toolbar buttons and encoding labels, opens an options dialog, shows help, and moves back to the
' file-list form or on to the next form. Back and Next share one sequence: store the current
' pattern name and index in globals, save the pattern list and user settings, optionally store
' splitter positions, and remember the window bounds, which are then handed to the target form.
' Next also validates the pattern list after saving, and if a check fails it stops and re-enables
' its button.
Option Compare Text
Option Explicit On

Partial Public Class frm2StringSet
    Inherits System.Windows.Forms.Form



#Region "ツールバーの初期化"
    ''' <summary>
    ''' Back or Next is hidden when its caption is empty, so a form with no previous or next step
    ''' shows no such button. The two encoding label texts are copied into locals, passed to
    ''' mdlMain_TssBar_TextEncodingPut and written back, so whatever that call leaves in them
    ''' becomes the shown text.
    ''' </summary>
    Private Sub mdlTssBar_Initialize()
        Dim WorkString As String
        Dim WorkString2 As String
        PfrmProcesName = "ツールバーの初期化"
        Try
            TssBar_ButtonBack.Visible = IIf(TssBar_ButtonBack.Text = "", False, True)
            TssBar_ButtonNext.Visible = IIf(TssBar_ButtonNext.Text = "", False, True)

            Call TssBar_PutMessageDef()

            WorkString = TssBar_LabelTextEnc.Text
            WorkString2 = TssBar_LabelEncMode.Text
            Call mdlMain_TssBar_TextEncodingPut(WorkString, WorkString2)
            TssBar_LabelEncMode.Text = WorkString2
            TssBar_LabelTextEnc.Text = WorkString
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
#End Region

#Region "ツールバーの設定"
    Private Sub TssBar_ButtonSetting_Click(sender As Object, e As EventArgs) Handles TssBar_ButtonSetting.Click
        Dim WorkScreenStringSwap As String
        PfrmProcesName = "ツールバーの設定"
        Call TssBar_PutMessageDef()
        Try
            ' With Shift held, no dialog opens. A Yes answer adds the settings file path to
            ' G_TssStr_CannotDeletefile and sets G_EndSettingClear, and the handler returns
            ' whatever the answer.
            If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then
                If MsgBox("次回起動に設定を初期化してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title + PfrmProcesName) = MsgBoxResult.Yes Then
                    G_TssStr_CannotDeletefile.Add(mdlFileIO_GetAppPath_Setting() + "\設定情報.tss")
                    G_EndSettingClear = True
                End If
                Exit Sub
            End If
            ' Snapshot of the swap setting taken before the dialog, so a change made inside it can
            ' be detected afterwards.
            WorkScreenStringSwap = G_TssStr_StringSetScreenSwap

            ' The form is hidden while the modal dialog runs, and DoEvents lets pending window
            ' messages finish before it is shown and focused again.
            Me.Visible = False
            Call frmOption.ShowDialog(Me)
            Call frmOption.Dispose()
            My.Application.DoEvents()
            Me.Visible = True
            Me.Focus()

            If G_TssStr_StringSetScreenSwap = WorkScreenStringSwap Then
            Else
                ' When the swap setting changed, the splitter is mirrored: with a client width of
                ' 1000 and a distance of 300, the new distance is 700, so the two panes trade
                ' sides at roughly their old widths.
                Me.SplitContainerMain.SplitterDistance = Me.ClientSize.Width - Me.SplitContainerMain.SplitterDistance
            End If

            Call SetFontNameSize()

            ' Settings are saved after the fonts are applied, so the saved state matches the
            ' options just chosen.
            Call mdlFileIO_UserSetting_Save(Me)

            Dim WorkString As String
            Dim WorkString2 As String
            WorkString = TssBar_LabelTextEnc.Text
            WorkString2 = TssBar_LabelEncMode.Text
            Call mdlMain_TssBar_TextEncodingPut(WorkString, WorkString2)
            TssBar_LabelEncMode.Text = WorkString2
            TssBar_LabelTextEnc.Text = WorkString
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
#End Region

#Region "ヘルプを表示"
    Private Sub TssBar_ButtonHelp_Click(sender As Object, e As EventArgs) Handles TssBar_ButtonHelp.Click
        Call TssBar_PutMessageDef()
        Call mdlMain_OnlineHelp(Me, "https://help.example/onlinehelp4.html")
    End Sub
#End Region

#Region "ツールバーの戻る"
    Private Sub TssBar_ButtonBack_Click(sender As Object, e As EventArgs) Handles TssBar_ButtonBack.Click
        PfrmProcesName = "ツールバーの戻る"
        Call TssBar_PutMessageDef()

        ' Back stays disabled while saving and switching so repeated clicks are ignored. It is
        ' re-enabled after the Try block, even when an error was reported.
        TssBar_ButtonBack.Enabled = False

        Try
            G_TssStr_EditStringPatternName = ComboBoxTextList.Text
            G_TssInt_EditStringPatternIndex = PintUser_PatternSelectIndex
            Call mdlFileIO_UserStringList_Save(ComboBoxTextList.Text, ListViewPattern, TextBoxTest.Text, PstrUser_SrcFolder, PstrUser_SubFolder, PstrUser_TesFolder, Me, PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3,
                                               ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex))

            Call mdlMain_EndAssist()

            '前回エラーファイル
            Call mdlFileIO_CannotDeletefileToKill()

            Call mdlFileIO_UserSetting_Save(Me)

            ' Splitter positions are recorded only when the screen-size-save setting equals
            ' G_TssStr_True.
            If G_TssStr_ScreenSizeSave = G_TssStr_True Then
                G_TssInt_ScreenStringSplit1 = SplitContainerRightUpDown.SplitterDistance
                G_TssInt_ScreenStringSplit2 = SplitContainerRight.SplitterDistance
                G_TssInt_ScreenStringSplit3 = SplitContainer1.SplitterDistance
                G_TssInt_ScreenStringSplit4 = SplitContainerMain.SplitterDistance
            End If

            ' Bounds are captured only in the Normal state, so a maximized or minimized window
            ' keeps the last normal location and size.
            If WindowState = FormWindowState.Normal Then
                PfrmLocation = Location
                PfrmSize = Size
            End If

            '画面確認用
            Const bytPageIndex As Byte = 0
            ' Page index 0 selects the file-list form, and the saved bounds are copied onto it so
            ' it opens where this form was.
            Call mdlMain_Screen_Change(Me, frm1Files, PfrmLocation, PfrmSize, bytPageIndex)
            frm1Files.PfrmLocation = PfrmLocation
            frm1Files.PfrmSize = PfrmSize

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
        TssBar_ButtonBack.Enabled = True
        ' The target form's TopMost is cleared once the switch is done.
        frm1Files.TopMost = False
    End Sub
#End Region

#Region "ツールバーの次へ"
    Private Sub TssBar_ButtonNext_Click(sender As Object, e As EventArgs) Handles TssBar_ButtonNext.Click
        Dim WorkErrMsg As String                '文字列置換のエラーメッセージ

        PfrmProcesName = "ツールバーの次へ"

        Call TssBar_PutMessageDef()

        ' Next is disabled the same way as Back and re-enabled on every exit path, including each
        ' early return.
        TssBar_ButtonNext.Enabled = False

        Try
            '置換し確認
            G_TssRep_ReplaceMode = False

            G_TssStr_EditStringPatternName = ComboBoxTextList.Text
            G_TssInt_EditStringPatternIndex = PintUser_PatternSelectIndex
            Call mdlFileIO_UserStringList_Save(ComboBoxTextList.Text, ListViewPattern, TextBoxTest.Text, PstrUser_SrcFolder, PstrUser_SubFolder, PstrUser_TesFolder, Me, PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3,
                                ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex))

            Call mdlMain_EndAssist()

            '前回エラーファイル
            Call mdlFileIO_CannotDeletefileToKill()

            Call mdlFileIO_UserSetting_Save(Me)

            If G_TssStr_ScreenSizeSave = G_TssStr_True Then
                G_TssInt_ScreenStringSplit1 = SplitContainerRightUpDown.SplitterDistance
                G_TssInt_ScreenStringSplit2 = SplitContainerRight.SplitterDistance
                G_TssInt_ScreenStringSplit3 = SplitContainer1.SplitterDistance
                G_TssInt_ScreenStringSplit4 = SplitContainerMain.SplitterDistance
            End If

            'フォルダはチェックしない
            WorkErrMsg = ""
            ' Validates every row, from -1 through the last index, without checking folders. On
            ' failure the text left in WorkErrMsg is appended to the message and the handler
            ' returns.
            If PatternTestAndSet(-1, ListViewPattern.Items.Count - 1, False, WorkErrMsg) = False Then
                PfrmProcesName = "検索と置換のパターンリストの基本チェック"
                ' The wait cursor is reset before each message box so the user is not left with a
                ' busy pointer.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default        '処理待ちカーソルマウスポインタをもとに戻す
                My.Application.DoEvents()
                MsgBox("検索と置換のパターンリストにエラーがあり置換できません。検索する文字列と置換する文字列を確認してください。" & vbCrLf & WorkErrMsg, MsgBoxStyle.Exclamation, G_Title + PfrmProcesName)
                TssBar_ButtonNext.Enabled = True
                Exit Sub
            End If

            'バイナリ置換のみ作成
            WorkErrMsg = ""

            ' Binary replacements must come last: if the last entry of
            ' TRstr_StringPatternList1_Index is greater than the first of
            ' TRstr_StringPatternList2_Index (for example 5 against 3), the move is refused.
            If TRstr_StringPatternList2_Index.Count > 0 And TRstr_StringPatternList1_Index.Count > 0 Then
                If Integer.Parse(TRstr_StringPatternList1_Index(TRstr_StringPatternList1_Index.Count - 1).ToString) > Integer.Parse(TRstr_StringPatternList2_Index(0).ToString) Then
                    PfrmProcesName = "バイナリ置換の位置チェック"
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default        '処理待ちカーソルマウスポインタをもとに戻す
                    My.Application.DoEvents()
                    MsgBox("バイナリー置換は検索と置換のパターンリストの一番最後に登録してください。", MsgBoxStyle.Exclamation, G_Title + PfrmProcesName)
                    TssBar_ButtonNext.Enabled = True
                    Exit Sub
                End If
            End If


            ' This check needs a selected row in ListViewPattern. With none, it is skipped and
            ' the whole-list check above stands.
            If ListViewPattern.SelectedItems.Count > 0 AndAlso PatternTestAndSet(ListViewPattern.SelectedItems(0).Index, ListViewPattern.SelectedItems(0).Index, False, WorkErrMsg) = False Then
                PfrmProcesName = "検索と置換のパターンリストの基本チェック"
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default        '処理待ちカーソルマウスポインタをもとに戻す
                My.Application.DoEvents()
                MsgBox("検索と置換のパターンリストにエラーがあり置換できません。検索する文字列と置換する文字列を確認してください。" & vbCrLf & WorkErrMsg, MsgBoxStyle.Exclamation, G_Title + PfrmProcesName)
                TssBar_ButtonNext.Enabled = True
                Exit Sub
            End If

            ' The same ordering rule is checked again against the index lists as they stand after
            ' the selected-row test.
            If TRstr_StringPatternList2_Index.Count > 0 And TRstr_StringPatternList1_Index.Count > 0 Then
                If Integer.Parse(TRstr_StringPatternList1_Index(TRstr_StringPatternList1_Index.Count - 1).ToString) > Integer.Parse(TRstr_StringPatternList2_Index(0).ToString) Then
                    PfrmProcesName = "バイナリ置換の位置チェック"
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default        '処理待ちカーソルマウスポインタをもとに戻す
                    My.Application.DoEvents()
                    MsgBox("バイナリー置換は検索と置換のパターンリストの一番最後に登録してください。", MsgBoxStyle.Exclamation, G_Title + PfrmProcesName)
                    TssBar_ButtonNext.Enabled = True
                    Exit Sub
                End If
            End If


            PfrmProcesName = "ツールバーの次へ"

            ' The next step needs at least one entry in the file list of frm1Files. Otherwise
            ' PfrmTssBarComment5 is shown both in a message box and, in orange, on the toolbar.
            If frm1Files.ListViewFiles.Items.Count = 0 Then
                MsgBox(PfrmTssBarComment5, MsgBoxStyle.Exclamation, G_Title + PfrmProcesName)
                Call TssBar_PutMessage(PfrmTssBarComment5, System.Drawing.Color.Orange)
                TssBar_ButtonNext.Enabled = True
                Exit Sub
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default        '処理待ちカーソルマウスポインタをもとに戻す
            My.Application.DoEvents()

            If WindowState = FormWindowState.Normal Then
                PfrmLocation = Location
                PfrmSize = Size
            End If

            ' Page index 2 selects frm3Beginning, which receives this form's last normal bounds.
            Const bytPageIndex As Byte = 2
            Call mdlMain_Screen_Change(Me, frm3Beginning, PfrmLocation, PfrmSize, bytPageIndex)

            frm3Beginning.PfrmLocation = PfrmLocation
            frm3Beginning.PfrmSize = PfrmSize
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
        TssBar_ButtonNext.Enabled = True
        frm3Beginning.TopMost = False
    End Sub
#End Region

#Region "ツールバーにメッセージの印字"
    ''' <summary>
    ''' An omitted color arrives as Nothing, and that case uses SystemColors.HighlightText. When
    ''' Gble_WaitBarCansel is set, a user-cancel suffix is appended. Any exception is swallowed, so
    ''' writing status text never interrupts the caller.
    ''' </summary>
    Public Sub TssBar_PutMessage(ByRef strText As String, Optional ByRef clrColor As Color = Nothing)
        Try
            If clrColor = Nothing Then
                Me.TssBar_LabelComment2.ForeColor = SystemColors.HighlightText
            Else
                Me.TssBar_LabelComment2.ForeColor = clrColor
            End If

            Me.TssBar_LabelComment2.Text = strText

            If Gble_WaitBarCansel = True Then
                Me.TssBar_LabelComment2.Text += "(ユーザーによりキャンセル)"
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "ツールバーにデフォルトメッセージの印字"
    ''' <summary>
    ''' Restores the default status text PfrmTssBarComment in the default color. Each handler calls
    ''' it first to clear the previous message.
    ''' </summary>
    Public Sub TssBar_PutMessageDef()
        Call TssBar_PutMessage(PfrmTssBarComment)
    End Sub
#End Region

End Class
