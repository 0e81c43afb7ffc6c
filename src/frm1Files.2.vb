' Keeps the rows of the file list and the status bar of the file-selection form up to date as
' files are processed and as the user acts. Three row helpers write state, code page, line-ending
' and backup text, each with its own color, into fixed subitem columns of ListViewFiles. The
' toolbar handlers either open the option dialog and save settings, or validate the extension box
' and pass this window's position and size to frm2StringSet. All status text goes through
' TssBar_PutMessage, which TssBar_PutMessageDef and TssBar_PutMessageFileList feed with a default
' message or a count-based message and color.
Option Compare Text

#Region " TextSS.net" '/// TextSS.net ///

Partial Public Class frm1Files
    Inherits System.Windows.Forms.Form

#Region " Private Sub"  '/// Private Sub ///

    ''' <summary>
    ''' Writes columns 3, 5 and 6 of row intRow and leaves every other column as it is. intRow must
    ''' be a valid item index and the row must already hold at least seven subitems, or the indexing
    ''' throws.
    ''' </summary>
    Private Sub Direct_FilesUpdate_StateCodepage(ByVal intRow As Integer, ByVal strState As String, ByVal clrState As Color, ByVal strCodePage As String, ByVal clrCodePage As Color, ByVal strCrLf As String, ByVal clrCrLf As Color)
        With ListViewFiles
            ' Subitem colors are ignored while this stays True, so it has to be turned off for the
            ' ForeColor assignments below to show.
            .Items(intRow).UseItemStyleForSubItems = False
            .Items(intRow).SubItems(3).Text = strState          '"Codepage判定"
            .Items(intRow).SubItems(3).ForeColor = clrState

            .Items(intRow).SubItems(5).Text = strCodePage       'strCodePage
            .Items(intRow).SubItems(5).ForeColor = clrCodePage  'clrCodePage

            .Items(intRow).SubItems(6).Text = strCrLf           'strCrLf
            .Items(intRow).SubItems(6).ForeColor = clrCrLf      'clrCrLf
        End With
    End Sub

    ''' <summary>
    ''' Does the same writes as Direct_FilesUpdate_StateCodepage, then blanks every column from 7
    ''' onward and resets its color. This keeps results from an earlier run from sitting beside the
    ''' new code page values.
    ''' </summary>
    Private Sub Direct_FilesUClear_ResultCodePage(ByVal intRow As Integer, ByVal strState As String, ByVal clrState As Color, ByVal strCodePage As String, ByVal clrCodePage As Color, ByVal strCrLf As String, ByVal clrCrLf As Color)
        With ListViewFiles
            .Items(intRow).UseItemStyleForSubItems = False
            .Items(intRow).SubItems(3).Text = strState 'State
            .Items(intRow).SubItems(3).ForeColor = clrState

            .Items(intRow).SubItems(5).Text = strCodePage 'CodePage
            .Items(intRow).SubItems(5).ForeColor = clrCodePage

            .Items(intRow).SubItems(6).Text = strCrLf 'CLCR
            .Items(intRow).SubItems(6).ForeColor = clrCrLf

            ' With seven or fewer subitems the range is empty and nothing is cleared.
            For intLoop1 As Integer = 7 To .Items(intRow).SubItems.Count - 1
                .Items(intRow).SubItems(intLoop1).Text = ""
                .Items(intRow).SubItems(intLoop1).ForeColor = SystemColors.WindowText
            Next
        End With
    End Sub

    ''' <summary>
    ''' Writes the state to column 3 and the backup text to column 4, leaving the code page and
    ''' later columns untouched.
    ''' </summary>
    Private Sub Direct_FilesUpdate_StateBackup(ByVal intRow As Integer, ByVal strState As String, ByVal clrState As Color, ByVal strBackup As String, ByVal clrBackup As Color)
        With ListViewFiles
            .Items(intRow).UseItemStyleForSubItems = False
            .Items(intRow).SubItems(3).Text = strState      '"Backup"
            .Items(intRow).SubItems(3).ForeColor = clrState

            .Items(intRow).SubItems(4).Text = strBackup
            .Items(intRow).SubItems(4).ForeColor = clrBackup
        End With
    End Sub

    Private Sub mdlTssBar_Initialize()
        PfrmProcesName = "ツールバーの初期化"
        Try
            '戻る・次へボタンの表示/非表示
            TssBar_ButtonBack.Visible = IIf(TssBar_ButtonBack.Text = "", False, True)
            TssBar_ButtonNext.Visible = IIf(TssBar_ButtonNext.Text = "", False, True)
            TssBar_PutMessageDef()

            '文字コードの表示
            mdlMain_TssBar_TextEncodingPut(TssBar_LabelTextEnc.Text, TssBar_LabelEncMode.Text)

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

#End Region

#Region " Button Click"  '/// Button Click ///

    Private Sub TssBar_ButtonSetting_Click(sender As Object, e As EventArgs) Handles TssBar_ButtonSetting.Click
        PfrmProcesName = "ツールバーの設定"
        TssBar_PutMessageDef()

        Try
            ' Holding Shift while clicking skips the dialog entirely. After a Yes answer, the
            ' settings file path is added to G_TssStr_CannotDeletefile and G_EndSettingClear is
            ' set. Either way the handler returns without saving.
            If (ModifierKeys And Keys.Shift) = Keys.Shift Then
                If MsgBox("次回起動に設定を初期化してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & PfrmProcesName) = MsgBoxResult.Yes Then
                    G_TssStr_CannotDeletefile.Add(mdlFileIO_GetAppPath_Setting() & "\" & "設定情報.tss")
                    G_EndSettingClear = True
                End If
                Exit Sub
            End If

            '// 設定開始
            '-------------------------------------------------------------------
            Dim intEncodingMode As Integer = G_TssInt_EncodingMode
            ' The three encoding values are captured before the dialog, so a change to any of them
            ' can be detected afterwards and trigger LoadPreviewClear.
            Dim intEncodingMode1_MetaMode As Integer = G_TssInt_EncodingMode1_MetaMode
            Dim intEncodingMode1_MetaOption As Integer = G_TssInt_EncodingMode1_MetaOption
            SetOption()

            ' Snapshot of the screen-swap setting; if the dialog changes it, the splitter of
            ' frm2StringSet is mirrored below.
            Dim strStringSetScreenSwap As String = G_TssStr_StringSetScreenSwap

            Me.Visible = False
            frmOption.ShowDialog(Me)
            ' The dialog is disposed as soon as it closes, so each click works with a fresh
            ' instance of the default form.
            frmOption.Dispose()
            My.Application.DoEvents()
            Me.Visible = True
            Me.Focus()

            If G_TssStr_StringSetScreenSwap <> strStringSetScreenSwap Then
                ' Mirrors the splitter. For example, a client width of 1000 with a distance of 300
                ' gives 700, so the left pane takes roughly the width the right pane had.
                G_TssInt_ScreenStringSplit4 = frm2StringSet.ClientSize.Width - frm2StringSet.SplitContainerMain.SplitterDistance
                frm2StringSet.SplitContainerMain.SplitterDistance = G_TssInt_ScreenStringSplit4
            End If

            '-------------------------------------------------------------------
            '// 設定終了

            '設定ファイル書込
            mdlFileIO_UserSetting_Save(Me)

            '文字コードの表示
            mdlMain_TssBar_TextEncodingPut(TssBar_LabelTextEnc.Text, TssBar_LabelEncMode.Text)

            'フォント、配置の再表示
            SetFontNameSize()

            '置換のプレビューをクリア
            If intEncodingMode <> G_TssInt_EncodingMode Or _
               intEncodingMode1_MetaMode <> G_TssInt_EncodingMode1_MetaMode Or _
               intEncodingMode1_MetaOption <> G_TssInt_EncodingMode1_MetaOption Then
                LoadPreviewClear()
            End If

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub TssBar_ButtonHelp_Click(sender As Object, e As EventArgs) Handles TssBar_ButtonHelp.Click
        TssBar_PutMessageDef()

        mdlMain_OnlineHelp(Me, "https://docs.example/onlinehelp3.html")
    End Sub

    Private Sub TssBar_ButtonBack_Click(sender As Object, e As EventArgs) Handles TssBar_ButtonBack.Click
        PfrmProcesName = "ツールバーの戻る"

        Try
            '//Nothing...

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    Private Sub TssBar_ButtonNext_Click(sender As Object, e As EventArgs) Handles TssBar_ButtonNext.Click
        PfrmProcesName = "ツールバーの次へ"
        TssBar_PutMessageDef()
        ' Disabled during the switch to block repeat clicks. It is re-enabled on an extension
        ' error and at the end of the handler, including after a caught exception.
        TssBar_ButtonNext.Enabled = False

        Try
            ' The extension text is stored and the settings saved before validation, so even a
            ' rejected entry is written.
            G_TssStr_FileExtensionSelect = ComboBoxExtension.Text
            mdlFileIO_UserSetting_Save(Me)

            '//変換する・しないファイル拡張子の入力をチェックし検知リストを作成する。
            Dim arr As New ArrayList
            If mdlMain_ExtensionCheck(ComboBoxExtension, ComboBoxExtension.Text, True, arr) = False Then
                TssBar_ButtonNext.Enabled = True
                Exit Sub
            End If

            ' Only a window in normal state has its bounds recorded. When it is minimized or
            ' maximized, the previously stored PfrmLocation and PfrmSize are passed on instead.
            If Me.WindowState = FormWindowState.Normal Then
                PfrmLocation = Me.Location
                PfrmSize = Me.Size
            End If

            mdlMain_Screen_Change(Me, frm2StringSet, PfrmLocation, PfrmSize, 1)
            '-------------------------------------------------------------------
            frm2StringSet.PfrmLocation = PfrmLocation
            frm2StringSet.PfrmSize = PfrmSize

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

        frm2StringSet.TopMost = False
        TssBar_ButtonNext.Enabled = True
    End Sub

#End Region

    ''' <summary>
    ''' Color is a structure, so Nothing is its empty value. A caller passing New Color, as
    ''' TssBar_PutMessageDef does, also gets the HighlightText default.
    ''' </summary>
    Public Sub TssBar_PutMessage(ByRef strText As String, Optional ByRef clrColor As Color = Nothing)
        Try
            If clrColor = Nothing Then
                TssBar_LabelComment1.ForeColor = System.Drawing.SystemColors.HighlightText
            Else
                TssBar_LabelComment1.ForeColor = clrColor
            End If
            TssBar_LabelComment1.Text = strText
            ' While Gble_WaitBarCansel is set, every message gets the user-cancelled suffix.
            If Gble_WaitBarCansel = True Then
                TssBar_LabelComment1.Text &= "(ユーザーによりキャンセル)"
            End If
        Catch ex As Exception
            '//Nothing...
        End Try
    End Sub

    Public Sub TssBar_PutMessageDef()
        ' An empty G_TssBle_ReplaceBarMes selects the built-in instruction text; otherwise that
        ' string is shown in the default color.
        If G_TssBle_ReplaceBarMes = "" Then
            Dim strText As String = "左上の「拡張子」を選択または入力し、「フォルダ追加」または「ファイル追加」で置換するファイルを登録してください。"
            Dim clrColor As New Color
            TssBar_PutMessage(strText, clrColor)
        Else
            TssBar_PutMessage(G_TssBle_ReplaceBarMes)
        End If

    End Sub

    Sub TssBar_PutMessageFileList()
        ' Computed as the item count minus one minus G_Wait_FilesCount. The message uses the
        ' absolute value, so 10 items with G_Wait_FilesCount at 12 gives -3 and reports 3.
        Dim intAddFileCount As Integer = ListViewFiles.Items.Count - 1 - G_Wait_FilesCount
        Dim strText As String
        Dim clrColor As New Color

        '結果をツールバーに表示
        strText = "ファイルリストに " & Math.Abs(intAddFileCount).ToString & " 個のファイルを登録しました。"
        If G_Wait_CPwarning > 0 Or G_Wait_CPerror > 0 Then
            strText &= "コードページ判定の警告が " & G_Wait_CPwarning.ToString & " 個、失敗が " & G_Wait_CPerror.ToString & " 個あります。"
            ' Failures take precedence: with both warnings and failures the color ends up red.
            ' With neither, it stays empty and falls back to HighlightText.
            If G_Wait_CPwarning > 0 Then clrColor = Color.Orange
            If G_Wait_CPerror > 0 Then clrColor = Color.Red
        End If

        TssBar_PutMessage(strText, clrColor)
    End Sub
End Class
#End Region
