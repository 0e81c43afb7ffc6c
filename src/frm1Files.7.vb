' Handles the file list's context menu. Each item handler sets the shared PfrmProcesName label,
' reads column 2 of the selected ListViewFiles row through
' mdlListView_Files_GetSelectItemColFileName, passes it to a ModulePopup_ routine, and sends any
' exception to mdlMain_Error with that label. PreviewKeyDown maps single keys, with or without
' Shift, to these items by queuing their PerformClick. Also copies option checkboxes into global
' setting strings, sizes the file column, and offers backup and restore helpers that copy between
' a path and the same path with ".bak" appended. Option Compare Text makes string comparisons
' here, such as the Tag tests and the ="" checks, ignore case.
Option Compare Text

Imports System.IO

Partial Public Class frm1Files
    Inherits System.Windows.Forms.Form

    '//プロセス名

    Private Sub ConMenu_FileRelationOpen_Click(sender As Object, e As EventArgs) Handles ConMenu_FileRelationOpen.Click
        ' The label is set before the Try, so mdlMain_Error and the message box titles name this
        ' action. The empty second argument is what separates this call from the user-application
        ' variants below, which pass a configured path in that position.
        PfrmProcesName = "ファイルを関連アプリケーションで開く"

        Try
            ' The selected row's column 2 value is the file name handed to the popup routine.
            Call ModulePopup_FileRelationOpen(mdlListView_Files_GetSelectItemColFileName(ListViewFiles, 2), "")

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    ''' <summary>
    ''' Both checks run before anything is read from the list. An unset or missing application shows
    ''' a warning and returns without calling the popup routine.
    ''' </summary>
    Private Sub ConMenu_FileUserApp1Open_Click(sender As Object, e As EventArgs) Handles ConMenu_FileUserApp1Open.Click
        PfrmProcesName = "ファイルをユーザー指定のアプリケーション１で開く"

        Try
            ' The empty setting is tested first so that "not set" gets its own message.
            ' File.Exists would also return False for an empty string and show the "does not
            ' exist" text.
            If G_TssStr_RclickUserApp1 = "" Then
                MsgBox("ユーザー指定のアプリケーション１が設定されていません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Sub
            End If

            ' File.Exists returns False for a folder path, an invalid path or a path the caller
            ' cannot access, so all of these take this branch.
            If File.Exists(G_TssStr_RclickUserApp1) = False Then
                MsgBox("ユーザー指定のアプリケーション１が存在しません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Sub
            End If

            Call ModulePopup_FileRelationOpen(mdlListView_Files_GetSelectItemColFileName(ListViewFiles, 2), G_TssStr_RclickUserApp1)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the application 1 handler, but it tests and passes G_TssStr_RclickUserApp2.
    ''' </summary>
    Private Sub ConMenu_FileUserApp2Open_Click(sender As Object, e As EventArgs) Handles ConMenu_FileUserApp2Open.Click
        PfrmProcesName = "ファイルをユーザー指定のアプリケーション２で開く"

        Try
            If G_TssStr_RclickUserApp2 = "" Then
                MsgBox("ユーザー指定のアプリケーション２が設定されていません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Sub
            End If

            If File.Exists(G_TssStr_RclickUserApp2) = False Then
                MsgBox("ユーザー指定のアプリケーション２が存在しません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Sub
            End If

            Call ModulePopup_FileRelationOpen(mdlListView_Files_GetSelectItemColFileName(ListViewFiles, 2), G_TssStr_RclickUserApp2)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ConMenu_FolderOpen_Click(sender As Object, e As EventArgs) Handles ConMenu_FolderOpen.Click
        PfrmProcesName = "フォルダを開く"

        Try
            ' Only the selected file name is passed; no application path is involved.
            Call ModulePopup_FolderOpen(mdlListView_Files_GetSelectItemColFileName(ListViewFiles, 2))

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ConMenu_BakFileTssOpen_Click(sender As Object, e As EventArgs) Handles ConMenu_BakFileTssOpen.Click
        PfrmProcesName = "バックアップをTextSS.netで開く"

        Try
            ' Backup variant of the TextSS.net action. It passes the selected file name, not a
            ' ".bak" path.
            Call ModulePopup_BakFileTssOpen(mdlListView_Files_GetSelectItemColFileName(ListViewFiles, 2))

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ConMenu_BakFileNotePadOpen_Click(sender As Object, e As EventArgs) Handles ConMenu_BakFileNotePadOpen.Click
        PfrmProcesName = "バックアップをメモ帳で開く"

        Try
            Call ModulePopup_BakFileNotePadOpen(mdlListView_Files_GetSelectItemColFileName(ListViewFiles, 2))

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ConMenu_BakFileRelationOpen_Click(sender As Object, e As EventArgs) Handles ConMenu_BakFileRelationOpen.Click
        PfrmProcesName = "バックアップを関連アプリケーションで開く"

        Try
            ' Backup counterpart of the associated-application handler, again with an empty second
            ' argument.
            Call ModulePopup_BakFileRelationOpen(mdlListView_Files_GetSelectItemColFileName(ListViewFiles, 2), "")

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    ''' <summary>
    ''' Same setting checks as the file variant, then the backup routine gets the application 1
    ''' path.
    ''' </summary>
    Private Sub ConMenu_BakFileUserApp1Open_Click(sender As Object, e As EventArgs) Handles ConMenu_BakFileUserApp1Open.Click
        PfrmProcesName = "バックアップをユーザー指定のアプリケーション１で開く"

        Try
            If G_TssStr_RclickUserApp1 = "" Then
                MsgBox("ユーザー指定のアプリケーション１が設定されていません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Sub
            End If

            If File.Exists(G_TssStr_RclickUserApp1) = False Then
                MsgBox("ユーザー指定のアプリケーション１が存在しません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Sub
            End If

            Call ModulePopup_BakFileRelationOpen(mdlListView_Files_GetSelectItemColFileName(ListViewFiles, 2), G_TssStr_RclickUserApp1)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    ''' <summary>
    ''' Same as the backup application 1 handler, using setting 2.
    ''' </summary>
    Private Sub ConMenu_BakFileUserApp2Open_Click(sender As Object, e As EventArgs) Handles ConMenu_BakFileUserApp2Open.Click
        PfrmProcesName = "バックアップをユーザー指定のアプリケーション２で開く"

        Try
            If G_TssStr_RclickUserApp2 = "" Then
                MsgBox("ユーザー指定のアプリケーション２が設定されていません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Sub
            End If

            If File.Exists(G_TssStr_RclickUserApp2) = False Then
                MsgBox("ユーザー指定のアプリケーション２が存在しません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Sub
            End If

            Call ModulePopup_BakFileRelationOpen(mdlListView_Files_GetSelectItemColFileName(ListViewFiles, 2), G_TssStr_RclickUserApp2)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ConMenu_WinMerge_Click(sender As Object, e As EventArgs) Handles ConMenu_WinMerge.Click
        PfrmProcesName = "ファイルとバックアップをWinMergeで比較する"

        Try
            ' No path is passed from here, unlike the other open actions.
            Call ModulePopup_WinMerge()

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ConMenu_AllBackup_Click(sender As Object, e As EventArgs) Handles ConMenu_AllBackup.Click
        ' Reuses the toolbar button handler with the same sender and e, so this menu item behaves
        ' exactly like that button.
        Call ButtonBackup_Click(sender, e)
    End Sub


    Private Sub ConMenu_SelectBackup_Click(sender As Object, e As EventArgs) Handles ConMenu_SelectBackup.Click
        PfrmProcesName = "選択しているファイルをバックアップする"

        Try
            Call ModulePopup_SelectBackup()

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            ' EndUpdate sits in Finally, so it runs whether or not ModulePopup_SelectBackup
            ' throws.
            ListViewFiles.EndUpdate()
        End Try

    End Sub

    Private Sub ConMenu_AllRestoration_Click(sender As Object, e As EventArgs) Handles ConMenu_AllRestoration.Click
        Call ButtonRestoration_Click(sender, e)
    End Sub

    Private Sub ConMenu_SelectRestoration_Click(sender As Object, e As EventArgs) Handles ConMenu_SelectRestoration.Click
        PfrmProcesName = "選択しているファイルを復元する"

        Try
            Call ModulePopup_SelectRestoration()

            ' The preview reloads only after a restore that did not throw; an exception skips it.
            Call LoadPreview()

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ConMenu_Export_Click(sender As Object, e As EventArgs) Handles ConMenu_Export.Click
        PfrmProcesName = "ファイルリストをエクスポート"

        Try
            ' Errors from the export routine skip mdlMain_Error and go to the write-failure
            ' message below.
            Call ModulePopup_Export()

            ' Errors while restoring the screen are swallowed here, so they cannot show up as the
            ' "cannot write" message after an export that succeeded.
            Try
                Call mdlMain_Screen_Default(Me)
            Catch ex As Exception
            End Try


        Catch ex As Exception
            MsgBox("ファイルに書き込みできません。", MsgBoxStyle.Critical, G_Title & PfrmProcesName)
        End Try


    End Sub

    Private Sub ConMenu_Inport_Click(sender As Object, e As EventArgs) Handles ConMenu_Inport.Click
        PfrmProcesName = "ファイルリストにインポート"

        Try
            ' Both arrays start with one element and are read by the same index below. ReadOnlys
            ' must be at least as long as FileName after the call.
            Dim ReadOnlys(0) As Boolean
            Dim FileName(0) As String
            Call ModulePopup_Inport(ReadOnlys, FileName)

            ' The wait display with cancel is shown before the loop, which updates it and polls
            ' Gble_WaitBarCansel.
            Call mdlMain_MessageAndCancel("ファイルを登録しています。", True)

            ' Batches list changes; the matching EndUpdate is in Finally so painting resumes after
            ' an error or a cancel.
            ListViewFiles.BeginUpdate()

            Dim ListViewlists As New ArrayList
            ' One timestamp is taken for the whole import, so every file added in this run gets
            ' the same time.
            Dim L_dtmNow As DateTime = Date.Now

            ' Progress is set on every pass. For 5 names, Value goes 0 to 4 while Max stays 4.
            ' DoEvents lets the bar repaint and a cancel click be handled.
            For iCnt As Integer = 0 To FileName.Length - 1
                G_WaitMT_Value = iCnt
                G_WaitMT_Max = FileName.Length - 1
                Call My.Application.DoEvents()
                ' Empty names are skipped but still count toward progress.
                If FileName(iCnt) <> "" Then
                    Try
                        ' Only files that exist keep their imported read-only flag; missing files
                        ' are added with False.
                        If File.Exists(FileName(iCnt)) = True Then
                            Call ButtonFile_Add(FileName(iCnt), L_dtmNow, ReadOnlys(iCnt))
                        Else
                            Call ButtonFile_Add(FileName(iCnt), L_dtmNow, False)
                        End If
                    Catch ex As Exception
                        ' If the existence check or the first add throws, including a ReadOnlys
                        ' index out of range, the file is added once more with False. An exception
                        ' from this second add goes to the outer Catch.
                        Call ButtonFile_Add(FileName(iCnt), L_dtmNow, False)
                    End Try
                End If
                ' Cancel is tested after each name, so the current file is finished before the
                ' loop stops.
                If Gble_WaitBarCansel = True Then
                    Exit For
                End If
            Next

        Catch ex As Exception
            MsgBox("ファイルを読み込みません。", MsgBoxStyle.Critical, G_Title & PfrmProcesName)
        Finally
            ' Runs after success, failure or cancel, so the status bar, list painting, count label
            ' and screen state are always restored.
            Call TssBar_PutMessageFileList()
            ListViewFiles.EndUpdate()

            Call PutFilesCount()

            Call mdlMain_Screen_Default(Me)
        End Try


    End Sub

    Private Sub ConMenu_SelectListClear_Click(sender As Object, e As EventArgs) Handles ConMenu_SelectListClear.Click
        PfrmProcesName = "選択しているファイルをファイルリストから削除する"

        Try
            ' The removal runs between SelectRow(False) and SelectRow(True), and the preview is
            ' cleared afterwards because the row it showed may be gone.
            Call SelectRow(False)
            Call ModulePopup_SelectListClear()
            Call SelectRow(True)

            Call LoadPreviewClear()

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ConMenu_ChkAllOn_Click(sender As Object, e As EventArgs) Handles ConMenu_ChkAllOn.Click
        PfrmProcesName = "すべてのチェックボックスをONにする"

        Try
            ' Mode 0 turns every checkbox on; the handlers below pass 1 for off and 2 for invert.
            ' The label is passed along as well.
            Call ModulePopup_ChkAllOnOff(0, PfrmProcesName)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ConMenu_ChkAllOff_Click(sender As Object, e As EventArgs) Handles ConMenu_ChkAllOff.Click
        PfrmProcesName = "すべてのチェックボックスをOFFにする"

        Try
            Call ModulePopup_ChkAllOnOff(1, PfrmProcesName)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ConMenu_ChkAllOnXor_Click(sender As Object, e As EventArgs) Handles ConMenu_ChkAllOnXor.Click
        PfrmProcesName = "すべてのチェックボックスのON/OFFを反転させる"

        Try
            Call ModulePopup_ChkAllOnOff(2, PfrmProcesName)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub ContextMenuStripFile_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles ContextMenuStripFile.PreviewKeyDown
        ' Each test is independent, and KeyCode is one key, so at most one item is queued per
        ' press. Shift+B queues the selected-file backup while B alone queues backup of all files.
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.T Then
            ' The item's own click runs after the key is handled and closes the menu, so any message
            ' box or dialog it opens has the keyboard. Only Shift is tested, so Ctrl or Alt with the
            ' same letter triggers the same action. Shift selects the backup or selected-files variant
            ' of each letter.
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_FileTssOpen.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.N Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_FileNotePadOpen.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.A Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_FileRelationOpen.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.P Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_FileUserApp1Open.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.R Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_FileUserApp2Open.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.F Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_FolderOpen.PerformClick))
        End If

        ' With Shift, T, N, A, P and R switch from the file to its backup.
        If e.Shift = True And e.KeyCode = System.Windows.Forms.Keys.T Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_BakFileTssOpen.PerformClick))
        End If
        If e.Shift = True And e.KeyCode = System.Windows.Forms.Keys.N Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_BakFileNotePadOpen.PerformClick))
        End If
        If e.Shift = True And e.KeyCode = System.Windows.Forms.Keys.A Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_BakFileRelationOpen.PerformClick))
        End If
        If e.Shift = True And e.KeyCode = System.Windows.Forms.Keys.P Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_BakFileUserApp1Open.PerformClick))
        End If
        If e.Shift = True And e.KeyCode = System.Windows.Forms.Keys.R Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_BakFileUserApp2Open.PerformClick))
        End If

        ' W, E, I, Delete, O, Z and X are tested only without Shift, so Shift with these keys
        ' queues nothing.
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.W Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_WinMerge.PerformClick))
        End If

        ' B and U each have an all-files form without Shift and a selected-files form with Shift.
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.B Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_AllBackup.PerformClick))
        End If
        If e.Shift = True And e.KeyCode = System.Windows.Forms.Keys.B Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_SelectBackup.PerformClick))
        End If

        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.U Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_AllRestoration.PerformClick))
        End If
        If e.Shift = True And e.KeyCode = System.Windows.Forms.Keys.U Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_SelectRestoration.PerformClick))
        End If

        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.E Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_Export.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.I Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_Inport.PerformClick))
        End If
        ' Delete removes the selected entries from the list only; it does not touch files on disk.
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.Delete Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_SelectListClear.PerformClick))
        End If

        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.O Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_ChkAllOn.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.Z Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_ChkAllOff.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.X Then
            BeginInvoke(New MethodInvoker(AddressOf ConMenu_ChkAllOnXor.PerformClick))
        End If

    End Sub

    Private Sub SetOption()
        ' Tag is indexed by item position, so its entries must stay in the same order as the
        ' items. A tag missing from the list leaves its global setting unchanged.
        For iCnt As Integer = 0 To CheckedListBoxOption.Items.Count - 1
            ' Each recognized tag writes G_TssStr_True or G_TssStr_False, never a raw Boolean,
            ' because the settings are kept as strings.
            If CheckedListBoxOption.Tag(iCnt) = "[ColAuto]" Then
                If CheckedListBoxOption.GetItemChecked(iCnt) = True Then
                    G_TssStr_FilesOption_ColumnAuto = G_TssStr_True
                Else
                    G_TssStr_FilesOption_ColumnAuto = G_TssStr_False
                End If
            End If
            If CheckedListBoxOption.Tag(iCnt) = "[SubFldAdd]" Then
                If CheckedListBoxOption.GetItemChecked(iCnt) = True Then
                    G_TssStr_FilesOption_SubFolderAdd = G_TssStr_True
                Else
                    G_TssStr_FilesOption_SubFolderAdd = G_TssStr_False
                End If
            End If
            If CheckedListBoxOption.Tag(iCnt) = "[Exclusion]" Then
                If CheckedListBoxOption.GetItemChecked(iCnt) = True Then
                    G_TssStr_FilesOption_Exclusion = G_TssStr_True
                Else
                    G_TssStr_FilesOption_Exclusion = G_TssStr_False
                End If
            End If
            If CheckedListBoxOption.Tag(iCnt) = "[Preview]" Then
                If CheckedListBoxOption.GetItemChecked(iCnt) = True Then
                    G_TssStr_FilesOption_Preview = G_TssStr_True
                Else
                    G_TssStr_FilesOption_Preview = G_TssStr_False
                End If
            End If
        Next

        ' The extension filter is taken as the combo box text, so typed text is stored as well as
        ' a picked item.
        G_TssStr_FileExtensionSelect = ComboBoxExtension.Text

    End Sub

    Private Sub CalcFileCol_ListViewFiles()
        ' Resizing happens only when the auto-width option is on and exactly 7 columns exist. With
        ' a list 800 wide and the other six columns totalling 500, the File column becomes 800 -
        ' 500 - 30 = 270.
        If G_TssStr_FilesOption_ColumnAuto = G_TssStr_True And ListViewFiles.Columns.Count = 7 Then
            G_Head_Files_File.Width = ListViewFiles.Width -
                (G_Head_Files_Run.Width +
                G_Head_Files_No.Width +
                G_Head_Files_State.Width +
                G_Head_Files_Backup.Width +
                G_Head_Files_CodePage.Width +
                G_Head_Files_CrLf.Width) - 30
        End If
    End Sub

    'バックアップ---------------------------------------------------------------------------------------------
    Public Function FileBackup(strFile As String, dtmNow As DateTime, ByRef strError As String) As String
        ' Copies strFile over any existing strFile.bak, clears the copy's attributes, and stamps
        ' its creation, write and access times with dtmNow. Callers can give a batch one shared
        ' time. On success it returns dtmNow formatted as "yyyy/MM/dd HH:mm:ss", where "/" and ":"
        ' follow the current culture's separators.
        Try
            'バックアップ
            File.Copy(strFile, strFile & ".bak", True)

            ' The attributes are reset before the times are set, so a read-only attribute copied
            ' from the source does not stay on the backup.
            File.SetAttributes(strFile & ".bak", FileAttributes.Normal)
            File.SetCreationTime(strFile & ".bak", dtmNow)
            File.SetLastWriteTime(strFile & ".bak", dtmNow)
            File.SetLastAccessTime(strFile & ".bak", dtmNow)

            FileBackup = dtmNow.ToString("yyyy/MM/dd HH:mm:ss")

        Catch ex As Exception
            ' On any failure the error is logged, strError gets the message and the result is "".
            ' Callers detect failure by the empty string.
            Call mdlFileIO_ErrorLogSave(ex, "バックアップ", strFile)
            strError = ex.Message.ToString
            FileBackup = ""
        End Try

    End Function
    '復元---------------------------------------------------------------------------------------------
    Public Function FileRestoration(ByRef strFile As String, ByRef strError As String) As Boolean
        ' Copies strFile.bak back over strFile, overwriting it. strFile is ByRef but never
        ' changed. A missing backup or locked target throws, is logged, fills strError and returns
        ' False.
        Try
            'ファイルコピー（復元）
            File.Copy(strFile & ".bak", strFile, True)
            FileRestoration = True
        Catch ex As Exception
            Call mdlFileIO_ErrorLogSave(ex, "ファイル復元", strFile)
            strError = ex.Message.ToString
            FileRestoration = False
        End Try

    End Function

    Public Sub PutFilesCount()
        ' This overwrites the shared PfrmProcesName. A caller that reports an error after calling
        ' it shows this label instead of its own.
        PfrmProcesName = "ファイル数の表示／ＷＥＢフォームの表示"

        Try
            ' The "#,##0" format groups thousands, so 1234 items show as "1,234" with the
            ' culture's group separator, and zero shows as "0".
            LabelFileCount.Text = ListViewFiles.Items.Count.ToString("#,##0")

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try


    End Sub

End Class
