' Right-click menu actions for the file list form: opening a listed file or its ".bak" backup in
' the text form, the associated app, notepad.exe or Explorer, comparing a file with its backup,
' backing up, restoring or removing the selected row, toggling checkboxes, and exporting or
' importing the list as CSV. Most actions read the first selected ListViewFiles row, where column
' 2 holds the path (possibly with a trailing CRLF that is stripped), column 3 the status text and
' column 4 a value whose non-empty text marks that a backup was made. Export and import share a
' layout: a header line, then quoted fields whose first holds ON/OFF and whose third holds the
' path.
Option Compare Text
Option Explicit On
Option Infer Off

Imports System.IO
Imports System.Text

Module mdlPopup


    ''' <summary>
    ''' 右クリック処理：ファイルを開く（フォルダー）
    ''' </summary>
    ''' <param name="strFile"></param>
    Public Sub ModulePopup_FileTssOpen(strFile As String)
        ' An empty path means nothing was picked, so the action does nothing.
        If strFile = "" Then
            Return
        End If

        ' The path goes into the shared field before the text form is shown, and the text form is
        ' placed over the file list form with the same bounds and window state.
        G_TssTssOpen_FileName = strFile
        frmText.Location = New Point(frm1Files.Location.X, frm1Files.Location.Y)
        frmText.Size = New Point(frm1Files.Size.Width, frm1Files.Size.Height)
        frmText.WindowState = frm1Files.WindowState
        frmText.Show()
        frmText.Focus()

    End Sub
    ''' <summary>
    ''' 右クリック処理：ファイルを関連アプリケーションで開く
    ''' </summary>
    ''' <param name="strFile"></param>
    ''' <param name="strAppPath"></param>
    Public Sub ModulePopup_FileRelationOpen(strFile As String, strAppPath As String)
        If strFile = "" Then
            Return
        End If

        ' With no application path, the quoted file is handed to the shell, which opens it with
        ' its associated program; otherwise the given program gets the quoted path as its only
        ' argument.
        If strAppPath = "" Then
            ' The quotes keep paths containing spaces as one argument.
            System.Diagnostics.Process.Start("""" & strFile & """")
        Else
            System.Diagnostics.Process.Start(strAppPath, """" & strFile & """")
        End If

    End Sub
    ''' <summary>
    ''' 右クリック処理：ファイルをメモ帳で開く
    ''' </summary>
    ''' <param name="strFile"></param>
    Public Sub ModulePopup_FileNotePadOpen(strFile As String)
        If strFile = "" Then
            Return
        End If

        System.Diagnostics.Process.Start("notepad.exe", """" & strFile & """")

    End Sub
    ''' <summary>
    ''' 右クリック処理：フォルダーで開く
    ''' </summary>
    ''' <param name="strFile"></param>
    Public Sub ModulePopup_FolderOpen(strFile As String)
        If strFile = "" Then
            Return
        End If

        ' "/e,/select," makes Explorer open the containing folder with the file highlighted,
        ' instead of opening the file itself.
        System.Diagnostics.Process.Start("EXPLORER.EXE", "/e,/select, """ & strFile & """")

    End Sub
    ''' <summary>
    ''' 右クリック処理：バックアップファイルを開く（フォルダー）
    ''' </summary>
    ''' <param name="strFile"></param>
    Public Sub ModulePopup_BakFileTssOpen(strFile As String)

        Dim cTitle As String = "バックアップをTextSS.netで開く"

        If strFile = "" Then
            Return
        End If

        ' The backup always sits beside the file as the same name plus ".bak", e.g. C:\d\a.txt
        ' backs up to C:\d\a.txt.bak.
        If File.Exists(strFile & ".bak") = True Then

            ' Unlike the other backup actions, the ".bak" file itself is opened here, with no
            ' temporary copy.
            G_TssTssOpen_FileName = strFile & ".bak"
            frmText.Location = New Point(frm1Files.Location.X, frm1Files.Location.Y)
            frmText.Size = New Point(frm1Files.Size.Width, frm1Files.Size.Height)
            frmText.WindowState = frm1Files.WindowState
            frmText.Show()
            frmText.Focus()

        Else

            MsgBox("バックアップが存在しないので開けません", MsgBoxStyle.Exclamation, G_Title & cTitle)

        End If

    End Sub
    ''' <summary>
    ''' 右クリック処理：バックアップファイルを関連アプリケーションで開く
    ''' </summary>
    ''' <param name="strFile"></param>
    ''' <param name="strAppPath"></param>
    Public Sub ModulePopup_BakFileRelationOpen(strFile As String, strAppPath As String)

        Dim cTitle As String = "バックアップを関連アプリケーションで開く"

        If strFile = "" Then
            Return
        End If

        ' The external program gets a copy instead of the ".bak" file, so whatever it does to the
        ' copy leaves the backup untouched.
        If File.Exists(strFile & ".bak") = True Then

            Dim strTempPath As String

            ' The copy goes in the file's own folder under a fixed prefix, a 14-digit timestamp
            ' down to the second and the original name, so it keeps the original extension and the
            ' association still applies. Two calls within the same second produce the same name.
            strTempPath = Path.GetDirectoryName(strFile) & "\TextSS.net ﾊﾞｯｸｱｯﾌﾟ(" & DateTime.Now.ToString("yyyyMMddHHmmss") & ") - " & Path.GetFileName(strFile)
            ' The overwrite flag lets a same-second repeat replace the earlier copy instead of
            ' throwing.
            File.Copy(strFile & ".bak", strTempPath, True)
            ' Attributes copied from the backup, such as read-only, are reset to Normal so the
            ' copy can be edited and later deleted.
            File.SetAttributes(strTempPath, FileAttributes.Normal)

            If strAppPath = "" Then
                System.Diagnostics.Process.Start("""" & strTempPath & """")
            Else
                System.Diagnostics.Process.Start(strAppPath, """" & strTempPath & """")
            End If

            ' The copy is recorded in the shared list of temporary files that may still be open in
            ' another process, because it cannot be removed while the launched program holds it.
            G_TssStr_CannotDeletefile.Add(strTempPath)  '*** 開いてるかもしれない一時ファイル ***

        Else

            MsgBox("バックアップが存在しないので開けません", MsgBoxStyle.Exclamation, G_Title & cTitle)

        End If

    End Sub
    ''' <summary>
    ''' 右クリック処理：バックアップファイルをメモ帳で開く
    ''' </summary>
    ''' <param name="strFile"></param>
    Public Sub ModulePopup_BakFileNotePadOpen(strFile As String)

        Dim cTitle As String = "バックアップをメモ帳で開く"

        If strFile = "" Then
            Return
        End If

        If File.Exists(strFile & ".bak") = True Then

            Dim strTempPath As String

            ' The same timestamped copy as in the associated-app action, so notepad.exe never
            ' edits the backup directly.
            strTempPath = Path.GetDirectoryName(strFile) & "\TextSS.net ﾊﾞｯｸｱｯﾌﾟ(" & DateTime.Now.ToString("yyyyMMddHHmmss") & ") - " & Path.GetFileName(strFile)
            File.Copy(strFile & ".bak", strTempPath, True)
            File.SetAttributes(strTempPath, FileAttributes.Normal)
            System.Diagnostics.Process.Start("notepad.exe", """" & strTempPath & """")

            G_TssStr_CannotDeletefile.Add(strTempPath)  '*** 開いてるかもしれない一時ファイル ***

        Else

            MsgBox("バックアップが存在しないので開けません", MsgBoxStyle.Exclamation, G_Title & cTitle)

        End If

    End Sub
    ''' <summary>
    ''' 右クリック処理：WinMerge
    ''' </summary>
    Public Sub ModulePopup_WinMerge()

        Dim cTitle As String = "ファイルとバックアップをWinMergeで比較する"
        Dim strFileName As String = ""

        ' The checks run in this order: an empty list, then no selection, then a missing backup,
        ' then a missing compare tool. Each shows a message and stops.
        If frm1Files.ListViewFiles.Items.Count = 0 Then

            MsgBox("ファイルが存在しません。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Return

        End If

        If mdlListView.mdlListView_Files_GetSelectItemColFileName(frm1Files.ListViewFiles, 2) = "" Then

            MsgBox("ファイルを選択してください。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Return

        End If
        ' SelectedItems(0) is safe to read here because the check above already refused an empty
        ' selection.
        Dim idxTemp As Integer = frm1Files.ListViewFiles.SelectedItems(0).Index

        strFileName = frm1Files.ListViewFiles.Items(idxTemp).SubItems(2).Text.Replace(vbCrLf, "")

        ' Both the ".bak" file on disk and a non-empty column 4 are required, so a stray ".bak"
        ' that the list did not create is not compared.
        If File.Exists(strFileName & ".bak") = False Or mdlListView.mdlListView_Files_GetSelectItemColFileName(frm1Files.ListViewFiles, 4) = "" Then
            MsgBox("バックアップが存在しません。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Return
        End If
        If File.Exists(G_TssStr_WinMerge) = False Then
            MsgBox("WinMerge 又は WinMergePortableが存在しません。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Return
        End If

        ' The arguments are the current file first and its backup second, each in quotes.
        System.Diagnostics.Process.Start(G_TssStr_WinMerge, """" & strFileName & """" & " """ & strFileName & ".bak" & """")

    End Sub
    ''' <summary>
    ''' 右クリック処理：選択しているファイルをバックアップ
    ''' </summary>
    Public Sub ModulePopup_SelectBackup()

        Dim cTitle As String = "選択しているファイルをバックアップする"
        Dim strFileName As String = ""
        ' One timestamp is taken up front and passed to the backup routine.
        Dim strBackupTime As Date = Date.Now

        If frm1Files.ListViewFiles.Items.Count = 0 Then

            MsgBox("ファイルが存在しません。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Return

        End If

        If mdlListView.mdlListView_Files_GetSelectItemColFileName(frm1Files.ListViewFiles, 2) = "" Then

            MsgBox("ファイルを選択してください。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Return

        End If

        ' AndAlso means the Yes/No question is only asked when the confirmation setting is on;
        ' answering No cancels.
        If G_TssStr_BackupConfirmation = G_TssStr_True AndAlso
           MsgBox("選択しているファイルをバックアップしてよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & cTitle) = MsgBoxResult.No Then
            Return
        End If
        Dim strMsg As String = ""
        Dim idxTemp As Integer = frm1Files.ListViewFiles.SelectedItems(0).Index
        strFileName = frm1Files.ListViewFiles.Items(idxTemp).SubItems(2).Text.Replace(vbCrLf, "")

        '*** バックアップＣpde ***
        frm1Files.ListViewFiles.Items(idxTemp).SubItems(4).Text = frm1Files.FileBackup(strFileName, strBackupTime, strMsg)
        If strMsg <> "" Then
            ' Turning off UseItemStyleForSubItems lets column 3 take its own color, red on
            ' failure, without recoloring the whole row.
            frm1Files.ListViewFiles.Items(idxTemp).UseItemStyleForSubItems = False
            frm1Files.ListViewFiles.Items(idxTemp).SubItems(3).Text = ("ﾊﾞｯｸｱｯﾌﾟ失敗(" & strMsg & ")")
            frm1Files.ListViewFiles.Items(idxTemp).SubItems(3).ForeColor = Color.Red
            frm1Files.TssBar_PutMessage("バックアップに失敗しました。", Color.Red)
        Else
            frm1Files.ListViewFiles.Items(idxTemp).UseItemStyleForSubItems = False
            frm1Files.ListViewFiles.Items(idxTemp).SubItems(3).Text = "ﾊﾞｯｸｱｯﾌﾟ成功"
            frm1Files.ListViewFiles.Items(idxTemp).SubItems(3).ForeColor = SystemColors.WindowText
            frm1Files.TssBar_PutMessage("ファイルリストの 1 個のファイルをバックアップしました。", Nothing)
        End If

    End Sub
    ''' <summary>
    ''' 右クリック処理：選択しているファイルを復元
    ''' </summary>
    Public Sub ModulePopup_SelectRestoration()

        Dim cTitle As String = "選択しているファイルを復元する"

        ' This runs before any check; the summary at the end of this method reads the shared
        ' G_Wait_ counters.
        mdlMain__ScreenWaitTimerVariableInit()

        If frm1Files.ListViewFiles.Items.Count = 0 Then
            MsgBox("ファイルが存在しません。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Return
        End If

        If mdlListView.mdlListView_Files_GetSelectItemColFileName(frm1Files.ListViewFiles, 2) = "" Then
            MsgBox("ファイルを選択してください。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Return
        End If

        If G_TssStr_RestorationConfirmation = G_TssStr_True AndAlso
           MsgBox("選択しているファイルを復元してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & cTitle) = MsgBoxResult.No Then
            Return
        End If

        Dim strMsg As String
        Dim intI As Integer = frm1Files.ListViewFiles.SelectedItems(0).Index
        Dim strFileName As String = frm1Files.ListViewFiles.Items(intI).SubItems(2).Text.Replace(vbCrLf, "")

        ' Restoring needs both the column 4 marker and the ".bak" file; if either is missing, the
        ' row is marked as having no backup and counted as an error.
        If frm1Files.ListViewFiles.Items(intI).SubItems(4).Text <> "" Then
            If File.Exists(strFileName & ".bak") = True Then
                strMsg = ""
                ' FileRestoration returns True on success; on failure strMsg carries the reason
                ' shown in column 3.
                If frm1Files.FileRestoration(strFileName, strMsg) = True Then
                    frm1Files.ListViewFiles.Items(intI).UseItemStyleForSubItems = False
                    frm1Files.ListViewFiles.Items(intI).SubItems(3).Text = "復元成功"
                    frm1Files.ListViewFiles.Items(intI).SubItems(3).ForeColor = SystemColors.WindowText
                    frm1Files.TssBar_PutMessage("ファイルリストの 1 個のファイルを復元しました。", Nothing)

                    '*** バックアップ関連属性クリア ***

                    For intJ As Integer = 7 To frm1Files.ListViewFiles.Items(intI).SubItems.Count - 1
                        ' Columns from index 7 onward are cleared and recolored after a restore.
                        frm1Files.ListViewFiles.Items(intI).SubItems(intJ).Text = ""
                        frm1Files.ListViewFiles.Items(intI).SubItems(intJ).ForeColor = SystemColors.WindowText
                    Next

                    ' When code page display is on, the code page is detected again for the
                    ' restored file. A result of 0 turns column 5 red, a raised bleHori flag turns
                    ' it orange, and column 6 receives the line ending only when that display is
                    ' also on. When the setting is off, column 5 is blanked instead.
                    If G_TssStr_FileCodePagePut = G_TssStr_True Then
                        Dim strGetFileType As String = ""
                        Dim bleHori As Boolean = False
                        Dim GetCodePage As Integer = mdlTssEngine.mdlTssEngine_GetFileCodePage(strFileName, frm1Files.ListViewFiles.Items(intI).SubItems(5).Text, strGetFileType, bleHori)
                        Dim cForeColor As Color = SystemColors.WindowText
                        If GetCodePage = 0 Then
                            cForeColor = Color.Red
                        Else
                            If G_TssStr_FileCrLfPut = G_TssStr_True Then
                                mdlTssEngine.mdlTssEngine_GetFileCrLf(strFileName, Nothing, GetCodePage, strGetFileType, frm1Files.ListViewFiles.Items(intI).SubItems(6).Text)
                            End If
                            If bleHori = True Then
                                cForeColor = Color.Orange
                            End If
                        End If
                        frm1Files.ListViewFiles.Items(intI).SubItems(5).ForeColor = cForeColor
                    Else
                        frm1Files.ListViewFiles.Items(intI).SubItems(5).Text = ""
                        frm1Files.ListViewFiles.Items(intI).SubItems(5).ForeColor = SystemColors.WindowText
                    End If

                    ' Interlocked is used because the G_Wait_ counters are shared fields; exactly
                    ' one of OK or error is raised by one here for the single selected item.
                    Threading.Interlocked.Increment(G_Wait_OrgOK)
                Else
                    frm1Files.ListViewFiles.Items(intI).UseItemStyleForSubItems = False
                    frm1Files.ListViewFiles.Items(intI).SubItems(3).Text = "復元失敗(" & strMsg & ")"
                    frm1Files.ListViewFiles.Items(intI).SubItems(3).ForeColor = Color.Red
                    frm1Files.TssBar_PutMessage("復元に失敗しました。", Color.Red)
                    Threading.Interlocked.Increment(G_Wait_OrgError)
                End If
            Else
                frm1Files.ListViewFiles.Items(intI).UseItemStyleForSubItems = False
                frm1Files.ListViewFiles.Items(intI).SubItems(3).Text = "ﾊﾞｯｸｱｯﾌﾟ無し"
                frm1Files.ListViewFiles.Items(intI).SubItems(3).ForeColor = Color.Red
                frm1Files.TssBar_PutMessage("復元に失敗しました。（バックアップファイルがありません）", Color.Red)
                Threading.Interlocked.Increment(G_Wait_OrgError)
            End If
        Else
            frm1Files.ListViewFiles.Items(intI).UseItemStyleForSubItems = False
            frm1Files.ListViewFiles.Items(intI).SubItems(3).Text = "ﾊﾞｯｸｱｯﾌﾟ無し"
            frm1Files.ListViewFiles.Items(intI).SubItems(3).ForeColor = Color.Red
            frm1Files.TssBar_PutMessage("復元に失敗しました。（バックアップファイルがありません）", Color.Red)
            Threading.Interlocked.Increment(G_Wait_OrgError)
        End If

        Dim cColor As Color = Nothing
        ' The summary overwrites the status bar message set above. Error count > 0 gives red,
        ' skips alone give orange, a code page warning gives orange unless already red, and a code
        ' page failure always forces red. For example, OK = 1 with every other counter 0 leaves
        ' cColor as Nothing.
        Dim strVal1 As String = "ファイルリストの " & Math.Abs(G_Wait_OrgOK).ToString & " 個のファイルを復元しました。"
        If G_Wait_FLskip > 0 Or G_Wait_OrgError > 0 Then
            strVal1 &= "無視したファイル " & G_Wait_FLskip.ToString & " 個、失敗したファイル " & G_Wait_OrgError.ToString & " 個です。"
            If G_Wait_OrgError > 0 Then
                cColor = Color.Red
            Else
                cColor = Color.Orange
            End If
        End If
        If G_Wait_CPwarning > 0 Or G_Wait_CPerror > 0 Then
            strVal1 &= "コードページ判定の警告が " & G_Wait_CPwarning.ToString & " 個、失敗が " & G_Wait_CPerror.ToString & " 個あります。"
            If G_Wait_CPwarning > 0 AndAlso cColor <> Color.Red Then
                cColor = Color.Orange
            End If
            If G_Wait_CPerror > 0 Then
                cColor = Color.Red
            End If
        End If
        frm1Files.TssBar_PutMessage(strVal1, cColor)

    End Sub
    ''' <summary>
    ''' 右クリック処理：ファイルリストをエクスポート
    ''' </summary>
    Public Sub ModulePopup_Export()

        Dim cTitle As String = "ファイルリストをエクスポート"

        If frm1Files.ListViewFiles.Items.Count = 0 Then

            ' As with the other actions, a selection is required before exporting, even though
            ' every row is written.
            MsgBox("ファイルリストにファイルが存在しません。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Return

        End If

        If mdlListView.mdlListView_Files_GetSelectItemColFileName(frm1Files.ListViewFiles, 2) = "" Then

            MsgBox("ファイルを選択してください。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Return

        End If

        Dim sfd As New SaveFileDialog()

        'はじめのファイル名を指定する
        'はじめに「ファイル名」で表示される文字列を指定する
        sfd.FileName = "新しいファイル.csv"
        'はじめに表示されるフォルダを指定する
        sfd.InitialDirectory = G_TssStr_FolderPosition_CsvPath
        'Filterプロパティの例
        sfd.Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        '[ファイルの種類]ではじめに選択されるものを指定する
        sfd.FilterIndex = 0
        'タイトルを設定する
        sfd.Title = "エクスポートファイル名を入力してください"

        ' Cancelling the dialog writes nothing and leaves the remembered CSV folder unchanged.
        If sfd.ShowDialog() = DialogResult.OK Then

            Dim sb As New StringBuilder() ' コンテンツをここに一度入れる。 
            Dim intCountI As Integer = 0

            ' The chosen folder is remembered, so the next export or import dialog starts there.
            G_TssStr_FolderPosition_CsvPath = System.IO.Path.GetDirectoryName(sfd.FileName)
            ' The same encoding helper and code page setting are used by the import below, so an
            ' exported list reads back with matching encoding.
            Using sw As StreamWriter = New StreamWriter(sfd.FileName, False, mdlTssEngineOption.mdlTssEngineOption_UtfBom_GetEncoding(G_TssInt_CsvLogCodePage, ""))

                ' A wait screen with a cancel option is shown; the DoEvents call in the loop lets
                ' its cancel flag be set while rows are written.
                mdlMain_ScreenWaitTimer(frm1Files, "ファイルリストエクスポート中", True, 0)
                mdlMain_MessageAndCancel("ファイルリストをエクスポートしています。", True)

                Try

                    '*** 
                    '*** ファイル書き込み 
                    '*** 
                    For intI As Integer = -1 To frm1Files.ListViewFiles.Items.Count - 1

                        sb.Length = 0

                        If intI = -1 Then
                            For intJ As Integer = 0 To frm1Files.ListViewFiles.Columns.Count - 1
                                ' Every field is wrapped in double quotes and joined with commas.
                                ' Quotes inside a value are not doubled, and the import splitter
                                ' relies on quote toggling.
                                sb.Append(ControlChars.Quote)
                                sb.Append(frm1Files.ListViewFiles.Columns(intJ).Text)
                                sb.Append(ControlChars.Quote)
                                If intJ <> frm1Files.ListViewFiles.Columns.Count - 1 Then
                                    sb.Append(",")
                                End If
                            Next
                        Else
                            For intJ As Integer = 0 To frm1Files.ListViewFiles.Items(intI).SubItems.Count - 1
                                If intJ = 0 Then
                                    ' Column 0 of the row itself is overwritten with ON or OFF
                                    ' from the checkbox before being written, and the import reads
                                    ' that field back as the check state.
                                    If frm1Files.ListViewFiles.Items(intI).Checked = True Then
                                        frm1Files.ListViewFiles.Items(intI).SubItems(intJ).Text = "ON"
                                    Else
                                        frm1Files.ListViewFiles.Items(intI).SubItems(intJ).Text = "OFF"
                                    End If
                                End If
                                sb.Append(ControlChars.Quote)
                                sb.Append(frm1Files.ListViewFiles.Items(intI).SubItems(intJ).Text)
                                sb.Append(ControlChars.Quote)
                                If intJ <> frm1Files.ListViewFiles.Items(intI).SubItems.Count - 1 Then
                                    sb.Append(",")
                                End If
                            Next

                            '*** プログレスバーメッセージ表示MAX値 ***
                            G_WaitMT_Value = intI
                            G_WaitMT_Max = frm1Files.ListViewFiles.Items.Count - 1

                            '*** フォーム操作反映 ***
                            My.Application.DoEvents()
                            '*** キャンセルされた場合処理終了 ***
                            If Gble_WaitBarCansel = True Then
                                ' On cancel the loop ends before the row just built is written, so
                                ' intCountI equals the number of data rows actually written.
                                Exit For
                            End If

                            intCountI += 1

                        End If

                        ' CRLF is stripped from the built line, so the trailing CRLF kept in the
                        ' path column cannot break a row into two lines.
                        sw.WriteLine(sb.Replace(vbCrLf, ""))

                    Next

                    '*** 保存実行（重要） ***
                    sw.Flush()
                    sw.Close()
                    sw.Dispose()

                    ' The reported count covers data rows only, not the header.
                    frm1Files.TssBar_PutMessage("ファイルリストから " & intCountI.ToString & " 行をエクスポートしました。", Nothing)

                Catch ex As Exception
                    ' Any exception during writing is reported, and the screen is still reset by
                    ' the line after the Try block.
                    mdlMain_Error(frm1Files, ex, cTitle)
                End Try
                Call mdlMain_Screen_Default(frm1Files)

            End Using
        End If
    End Sub

    ''' <summary>
    ''' 右クリック処理：ファイルリストをインポート
    ''' </summary>
    Public Sub ModulePopup_Inport(ByRef bleInportChecks() As Boolean, ByRef bleInportFiles() As String)

        Dim cTitle As String = "ファイルリストをインポート"

        Dim ofd As New OpenFileDialog()

        ofd.FileName = ""
        ofd.InitialDirectory = G_TssStr_FolderPosition_CsvPath
        ofd.Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        ofd.FilterIndex = 0
        ofd.Title = "インポートファイルを選択してください"

        Try
            If ofd.ShowDialog() = DialogResult.OK Then

                mdlMain_ScreenWaitTimer(frm1Files, "ファイルリストインポート中", True, 0)

                Dim intCountI As Integer = 0
                Dim intArrI As Integer = -1
                G_TssStr_FolderPosition_CsvPath = System.IO.Path.GetDirectoryName(ofd.FileName)

                '*** ファイル読み込み ***
                Dim line As String = ""
                ' Lines are read one at a time until ReadLine returns Nothing at end of file.
                Using reader As StreamReader = New StreamReader(ofd.FileName, mdlTssEngineOption.mdlTssEngineOption_UtfBom_GetEncoding(G_TssInt_CsvLogCodePage, ""))
                    line = reader.ReadLine()
                    Do While line IsNot Nothing

                        intCountI += 1

                        ' The first line is the header that export writes, so it is skipped.
                        If intCountI >= 2 Then

                            ' Fields come back with their surrounding quotes, which is why each
                            ' use below strips them.
                            Dim strFileTemp() As String = ModulePopup_SplitCsvLine(line)
                            ' At least three fields are needed because the path is field index 2.
                            ' The first shorter line stops the import with a message, and the rows
                            ' already added to the arrays remain.
                            If strFileTemp.Length >= 3 Then

                                intArrI += 1

                                ' The arrays are sized to intArrI + 1, one slot past the entry
                                ' being filled, so after the loop each array ends with one
                                ' unfilled trailing element.
                                ReDim Preserve bleInportChecks(intArrI + 1)
                                ReDim Preserve bleInportFiles(intArrI + 1)

                                bleInportChecks(intArrI) = True
                                ' Only a first field reading OFF (case-insensitive, trimmed)
                                ' leaves the row unchecked; anything else, including an empty
                                ' field, counts as checked.
                                If strFileTemp(0).Replace("""", "").ToUpper.Trim = "OFF" Then
                                    bleInportChecks(intArrI) = False
                                End If
                                bleInportFiles(intArrI) = strFileTemp(2).Replace("""", "")

                            Else
                                MsgBox("TextSS.net がインポートできるファイル形式ではありません。", MsgBoxStyle.Exclamation, G_Title & cTitle)
                                Return
                            End If
                        End If

                        '*** 次の行へ ***
                        line = reader.ReadLine()

                    Loop

                End Using

            End If

        Catch ex As Exception
            mdlMain_Error(frm1Files, ex, cTitle)
        End Try

    End Sub
    ''' <summary>
    ''' CSV行を分割（引用符内のカンマは区切りとしない）
    ''' </summary>
    Private Function ModulePopup_SplitCsvLine(strLine As String) As String()
        ' Splits one CSV line into fields while keeping the quote characters in the text. A comma
        ' only ends a field while outside quotes. For example, "ON","1","C:\a,b.txt" gives three
        ' fields, the last being "C:\a,b.txt" with its quotes. An empty line yields one empty
        ' field.
        Dim lstFields As New List(Of String)
        Dim sbField As New StringBuilder()
        Dim bleInQuote As Boolean = False
        For Each c As Char In strLine
            If c = """"c Then
                ' Each quote flips the state, so a doubled quote "" opens and closes again and
                ' does not protect commas.
                bleInQuote = Not bleInQuote
                sbField.Append(c)
            ElseIf c = ","c AndAlso Not bleInQuote Then
                lstFields.Add(sbField.ToString)
                sbField.Length = 0
            Else
                sbField.Append(c)
            End If
        Next
        ' The text after the last comma is always added, so n unquoted commas always give n + 1
        ' fields.
        lstFields.Add(sbField.ToString)
        Return lstFields.ToArray()
    End Function
    ''' <summary>
    ''' 右クリック処理：選択しているファイルをファイルリストから削除
    ''' </summary>
    Public Sub ModulePopup_SelectListClear()

        Dim cTitle As String = "選択しているファイルをファイルリストから削除する"
        Dim strFileName As String = ""

        If frm1Files.ListViewFiles.Items.Count = 0 Then

            MsgBox("ファイルが存在しません。", MsgBoxStyle.Exclamation, G_Title & cTitle)

        Else

            strFileName = mdlListView.mdlListView_Files_GetSelectItemColFileName(frm1Files.ListViewFiles, 2)
            If strFileName = "" Then
                MsgBox("ファイルを選択してください。", MsgBoxStyle.Exclamation, G_Title & cTitle)
            Else
                If G_TssStr_DelCleConfirmation = G_TssStr_True AndAlso
                    MsgBox("選択しているファイルをファイルリストから削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & cTitle) = MsgBoxResult.No Then
                    Return
                End If

                Dim idxTemp As Integer = frm1Files.ListViewFiles.SelectedItems(0).Index
                ' A backup made through the list (column 4 set) is deleted from disk along with
                ' the row; a ".bak" file without the marker is left alone.
                If frm1Files.ListViewFiles.Items(idxTemp).SubItems(4).Text <> "" Then
                    If File.Exists(strFileName & ".bak") = True Then
                        File.Delete(strFileName & ".bak")
                    End If
                End If

                ' Entries in the shared name list carry a trailing CRLF, so the lookup appends one
                ' to find the matching entry.
                G_lvfFileName.RemoveAt(G_lvfFileName.IndexOf(strFileName & vbCrLf))

                ' The row is removed only after the shared name list entry is gone, so the two
                ' stay in step.
                frm1Files.ListViewFiles.SelectedItems(0).Remove()

                frm1Files.ListViewFiles.BeginUpdate()
                ' Column 1 holds the 1-based position, so the rows are renumbered after the
                ' removal; dropping row 2 of 4 leaves the rest numbered 1, 2, 3. BeginUpdate and
                ' EndUpdate hold back redrawing during the loop.
                For intI As Integer = 0 To frm1Files.ListViewFiles.Items.Count - 1
                    frm1Files.ListViewFiles.Items(intI).SubItems(1).Text = CStr(intI + 1)
                Next
                frm1Files.ListViewFiles.EndUpdate()

                frm1Files.PutFilesCount()
                frm1Files.TssBar_PutMessage("ファイルリストからファイルを削除しました。" & strFileName, Nothing)
            End If
        End If

    End Sub
    ''' <summary>
    ''' 右クリック処理：FLリストチェックボックス設定
    ''' </summary>
    Public Sub ModulePopup_ChkAllOnOff(ByRef intMode As Integer, ByRef strMsgTitle As String)

        Dim strFileName As String = ""

        If frm1Files.ListViewFiles.Items.Count = 0 Then
            MsgBox("ファイルが存在しません。", MsgBoxStyle.Exclamation, G_Title & strMsgTitle)
            Return
        End If
        strFileName = mdlListView.mdlListView_Files_GetSelectItemColFileName(frm1Files.ListViewFiles, 2)
        If strFileName = "" Then
            MsgBox("ファイルを選択してください。", MsgBoxStyle.Exclamation, G_Title & strMsgTitle)
            Return
        End If

        Cursor.Current = Cursors.WaitCursor
        For idxI As Integer = 0 To frm1Files.ListViewFiles.Items.Count - 1
            Select Case intMode
                Case 0
                    frm1Files.ListViewFiles.Items(idxI).Checked = True
                Case 1
                    frm1Files.ListViewFiles.Items(idxI).Checked = False
                Case 2
                    If frm1Files.ListViewFiles.Items(idxI).Checked = True Then
                        frm1Files.ListViewFiles.Items(idxI).Checked = False
                    Else
                        frm1Files.ListViewFiles.Items(idxI).Checked = True
                    End If
            End Select
        Next
        Select Case intMode
            Case 0
                frm1Files.TssBar_PutMessage("ファイルリストのすべてのチェックボックスをONにしました。", Nothing)
            Case 1
                frm1Files.TssBar_PutMessage("ファイルリストのすべてのチェックボックスをOFFにしました。", Nothing)
            Case 2
                frm1Files.TssBar_PutMessage("ファイルリストのすべてのチェックボックスをON/OFFを反転させました。", Nothing)
        End Select


    End Sub


End Module
