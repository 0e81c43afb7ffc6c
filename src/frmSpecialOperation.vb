' Lets the user list backup files from a chosen folder and then delete them or send them to the
' recycle bin, and also passes an extension-replace job to frm1Files. AddFolder fills ListViewDir
' with one row per accepted file, using the columns No, file path and status. ButtonRun_1_Click
' then walks those rows, either in order on the UI thread or with Parallel.For on a background
' task, and ButtonRun_1_Delete reads each path and writes back its result through the two
' delegates. Progress and cancel state are shared through G_WaitMT_Value, G_WaitMT_Max and
' Gble_WaitBarCansel. Option Compare Text makes every plain = or <> string comparison in this file
' case-insensitive.
Option Compare Text

Imports System.IO
Public Class frmSpecialOperation

#Region "変数定義"
    ''' <summary>
    ''' Holds the label of the running operation; each handler overwrites it first, and it then
    ''' feeds error reporting, message box titles and the error log.
    ''' </summary>
    Public PfrmProcesName As String = ""
    ''' <summary>
    ''' Psrt_OldColNo is the last column sorted, and Psrt_OldSort is the toggle for the next sort on
    ''' that column: 0 means ascending next, 1 means descending next.
    ''' </summary>
    Public Psrt_OldColNo As Integer = 0
    Public Psrt_OldSort As Integer = 0

    Private Delegate Function Delegate_Dir_Filename(intRow As Integer, intCol As Integer) As String
    Private Delegate Sub Delegate_DirUpdate_FileState(intRow As Integer, strFile As String, clrFile As Color, strState As String, clrState As Color)

    ''' <summary>
    ''' Both delegates let worker threads touch ListViewDir on the UI thread: the first is run with
    ''' BeginInvoke/EndInvoke to read a cell, and the second with Invoke to write a row.
    ''' </summary>
    Private BeginInvoke_Dir_Filename As New Delegate_Dir_Filename(AddressOf Direct_Dir_Filename)
    Private Invoke_DirUpdate_FileState As New Delegate_DirUpdate_FileState(AddressOf Direct_DirUpdate_FileState)

#End Region

#Region "Threadデリゲイト"

    ''' <summary>
    ''' Reads one cell with CR/LF pairs removed. It must run on the UI thread, so worker threads
    ''' reach it only through BeginInvoke_Dir_Filename.
    ''' </summary>
    Private Function Direct_Dir_Filename(intRow As Integer, intCol As Integer) As String

        Return ListViewDir.Items(intRow).SubItems(intCol).Text.Replace(vbCrLf, "")

    End Function

    ''' <summary>
    ''' Sets the file and status columns of one row. UseItemStyleForSubItems must be False, or
    ''' WinForms ignores the per-subitem ForeColor and draws the whole row in the item's color.
    ''' </summary>
    Private Sub Direct_DirUpdate_FileState(intRow As Integer, strFile As String, clrFile As Color, strState As String, clrState As Color)

        With ListViewDir
            .Items(intRow).UseItemStyleForSubItems = False

            .Items(intRow).SubItems(1).Text = strFile
            .Items(intRow).SubItems(1).ForeColor = clrFile
            .Items(intRow).SubItems(2).Text = strState
            .Items(intRow).SubItems(2).ForeColor = clrState
        End With

    End Sub

#End Region

#Region "フォームロード"

    ''' <summary>
    ''' Sets the title, the owner-drawn tabs and the three list columns, and restores the extension
    ''' text boxes from globals that FormClosing saves back.
    ''' </summary>
    Private Sub frmSpecialOperation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        PfrmProcesName = "特殊操作"

        Try
            Me.Text = TextSSnet_FormTitle() & " - " & PfrmProcesName

            TabControlSpecialOperation.DrawMode = TabDrawMode.OwnerDrawFixed

            mdlToolTip_FormSet(12)
            mdlMain_IconSet(Me)

            With Me.ClientSize
                ' Stretches the tab control and list to the client width plus 2 pixels, while
                ' their heights stay as designed.
                TabControlSpecialOperation.Size = New Point(.Width + 2, TabControlSpecialOperation.Height) 'ウィンドウ幅にフォーム幅を設定
                ListViewDir.Size = New Point(.Width + 2, ListViewDir.Height) 'ウィンドウ幅にフォーム幅を設定

            End With

            ListViewDir.Items.Clear() '再検索なので見出し以外をクリア
            ListViewDir.View = View.Details '表示モード

            G_Head_SO_No.Text = "No"
            G_Head_SO_No.Width = 50
            G_Head_SO_File.Text = "対処ファイル"
            G_Head_SO_File.Width = 410
            G_Head_SO_State.Text = "ステータス"
            G_Head_SO_State.Width = 100

            Dim Pheader() As ColumnHeader
            Pheader = {G_Head_SO_No, G_Head_SO_File, G_Head_SO_State}

            ' Columns are appended, so the header setup relies on Load running once per form
            ' instance.
            ListViewDir.Columns.AddRange(Pheader)


            ' Called directly so that the list's visibility matches the starting tab; the handler
            ' never reads sender or e, so Nothing is accepted.
            TabControl1_SelectedIndexChanged(Nothing, Nothing)

            TextBox3_ExtSrc.Text = G_TssStr_SpecialOP_ExtensionSrc
            TextBox3_ExtSub.Text = G_TssStr_SpecialOP_ExtensionSub


        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        End Try

    End Sub

    Private Sub frmSpecialOperation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        G_TssStr_SpecialOP_ExtensionSrc = TextBox3_ExtSrc.Text
        G_TssStr_SpecialOP_ExtensionSub = TextBox3_ExtSub.Text

    End Sub

#End Region

#Region "タブで使用するファイルとフォルダ"

    ''' <summary>
    ''' Fills ListViewDir with files matching strExtFile from a chosen folder. FolderPosition_SP is
    ''' ByRef so the chosen folder is written back to the caller's global and becomes the starting
    ''' folder next time.
    ''' </summary>
    Private Sub AddFolder(ByRef strExtFile As String, ByRef FolderPosition_SP As String)

        Dim intI As Integer
        Dim Pfolder_Dialog As FolderBrowserDialog

        PfrmProcesName = "フォルダを選択"

        Try
            ' Existing rows are replaced, not merged, so the user must confirm before they are
            ' cleared; answering No leaves the list untouched.
            If (0 <> ListViewDir.Items.Count) Then
                If (MsgBoxResult.No = MsgBox("既に登録されている対象ファイルをクリアしてから登録しますがよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & PfrmProcesName)) Then
                    Exit Sub
                End If
            End If

            ' intI counts accepted files and is also the next free slot in PItem, which keeps the
            ' No column contiguous.
            intI = 0
            Pfolder_Dialog = New FolderBrowserDialog

            ' Each new item gets these strings as extra sub items, so SubItems(1) and SubItems(2)
            ' exist for the file and status columns.
            Dim PstrNew(6) As String
            For intA As Integer = 0 To 2
                PstrNew(intA) = ""
            Next

            'ルートフォルダを指定できます。
            Pfolder_Dialog.Description = "フォルダを選択してください。"
            Pfolder_Dialog.RootFolder = Environment.SpecialFolder.Desktop

            ' Option Compare Text has no effect on an empty test; an empty remembered path falls
            ' back to the shared folder global.
            If (FolderPosition_SP = "") Then FolderPosition_SP = G_TssStr_FolderPosition_FlsFolder

            Pfolder_Dialog.SelectedPath = FolderPosition_SP

            '[新しいフォルダを作成する]ボタンを表示しない
            Pfolder_Dialog.ShowNewFolderButton = False

            ' Nothing happens unless the dialog returns OK.
            If (Pfolder_Dialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Call mdlMain_ScreenWaitTimer(Me, "フォルダを追加中", True, 2)

                Call mdlMain_MessageAndCancel("リストをクリアしています。", False)

                ListViewDir.BeginUpdate()

                ListViewDir.Items.Clear()

                Call mdlMain_MessageAndCancel("フォルダ情報を取得しています。", False)

                FolderPosition_SP = Pfolder_Dialog.SelectedPath

                Cursor.Current = Cursors.WaitCursor

                Dim PstrFilename As Object
                PstrFilename = Nothing

                'サブフォルダを対象にするか判定
                If (CheckBox1_1.Checked = True) Then
                    ' The checkbox chooses between the helper (used when subfolders are included)
                    ' and a top-level-only Directory.GetFiles.
                    PstrFilename = mdlFileIO_GetFilesSkipDenied(Pfolder_Dialog.SelectedPath, strExtFile)
                Else
                    PstrFilename = System.IO.Directory.GetFiles(Pfolder_Dialog.SelectedPath, strExtFile, System.IO.SearchOption.TopDirectoryOnly)
                End If

                Dim PItem(0) As ListViewItem
                ' Sized to the file count plus one spare. For example, 5 found files give UBound
                ' 4, so PItem(0 To 5) holds six items, and the array is trimmed to the accepted
                ' count afterwards.
                ReDim PItem(UBound(PstrFilename) + 1)

                For ii As Integer = 0 To UBound(PstrFilename) + 1
                    PItem(ii) = New ListViewItem
                    PItem(ii).SubItems.AddRange(PstrNew)
                Next

                Call mdlMain_MessageAndCancel("ファイルを登録しています。", True)

                'ファイル一行ごとの処理
                For Each PstrFiles As String In PstrFilename     '配列から1つずつ順番に取り出し、filesに格納する
                    ' Only the directory part, ending in a backslash, is tested against enabled
                    ' exclusion folder names, as a case-insensitive substring under the current
                    ' culture.
                    Dim PstrFilesSTR As String = Path.GetDirectoryName(PstrFiles) & "\"
                    For ii As Integer = 0 To G_TssStr_ExclusionFolderRun.Count - 1
                        If (G_TssStr_ExclusionFolderRun(ii) = G_TssStr_True) Then
                            If (PstrFilesSTR.IndexOf(G_TssStr_ExclusionFolderName(ii).ToString, StringComparison.CurrentCultureIgnoreCase) <> -1) Then
                                PstrFiles = ""
                                Exit For

                            End If
                        End If
                    Next

                    '条件設定
                    Dim PstrFilesSTR2 As String = PstrFiles & vbCrLf
                    ' Because both the path and the exclusion name end in vbCrLf, the ordinal
                    ' case-insensitive test only matches at the end of the path. For example,
                    ' "old.bak" drops both C:\a\old.bak and C:\a\bold.bak, but not C:\a\old.bak2.
                    For ii As Integer = 0 To G_TssStr_ExclusionFileRun.Count - 1
                        If (G_TssStr_ExclusionFileRun(ii) = G_TssStr_True) Then
                            If (PstrFilesSTR2.IndexOf(G_TssStr_ExclusionFileName(ii).ToString.Replace(vbCrLf, ".bak") & vbCrLf, StringComparison.OrdinalIgnoreCase) <> -1) Then
                                PstrFiles = ""
                                Exit For

                            End If
                        End If
                    Next

                    ' Compares the real extension with the pattern's extension. A path already
                    ' blanked by an exclusion has an empty extension and stays blank.
                    If (Not Path.GetExtension(PstrFiles).Equals(Path.GetExtension(strExtFile), StringComparison.OrdinalIgnoreCase)) Then PstrFiles = ""

                    G_WaitMT_Value = intI
                    ' The maximum is the number of files found, while the value is the number
                    ' accepted, so the bar stops short when files are excluded.
                    G_WaitMT_Max = PstrFilename.Length

                    My.Application.DoEvents()

                    If (PstrFiles <> "") Then
                        PItem(intI).SubItems(0).Text = (intI + 1).ToString
                        PItem(intI).SubItems(1).Text = PstrFiles
                        intI += 1
                    End If

                    ' Cancelling stops the scan, but the rows already accepted are still added
                    ' below.
                    If (Gble_WaitBarCansel = True) Then
                        Exit For
                    End If
                Next

                Call mdlMain_MessageAndCancel("画面を更新しています。", False)

                ' Trims the array to the accepted rows. When intI is 0, ReDim Preserve to -1 gives
                ' an empty array and no rows are added.
                ReDim Preserve PItem(intI - 1)
                ListViewDir.Items.AddRange(PItem)

            End If
        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            ' Pairs with BeginUpdate and restores the screen whether the scan finished, was
            ' cancelled or failed.
            ListViewDir.EndUpdate()
            Call mdlMain_Screen_Default(Me)
        End Try

    End Sub

#End Region

#Region "フォルダの登録"

    Private Sub ListViewDir_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewDir.ColumnClick

        Dim pcolum As Integer = 0


        PfrmProcesName = "ソート"

        Try
            Cursor.Current = Cursors.WaitCursor

            ' A click on a different column resets the toggle, so its first sort is ascending.
            If (Psrt_OldColNo <> e.Column) Then
                Psrt_OldSort = 0
            End If

            Psrt_OldColNo = e.Column
            pcolum = e.Column

            ListViewDir.BeginUpdate()

            ' The No column holds numbers as text, so it is padded to eight digits to sort
            ' numerically: "9" and "10" become "00000009" and "00000010". Setting the toggle to 1
            ' here sends column 0 into the descending branch.
            If (e.Column = 0) Then
                For ii As Integer = 0 To (ListViewDir.Items.Count - 1)
                    ListViewDir.Items(ii).SubItems(e.Column).Text = ListViewDir.Items(ii).SubItems(e.Column).Text.PadLeft(8, "0"c)
                Next
                Psrt_OldSort = 1
            End If

            ' Cleared first so that assigning a new sorter sorts again; in WinForms, setting
            ' ListViewItemSorter triggers Sort on the list.
            ListViewDir.ListViewItemSorter = Nothing
            'ListViewItemSorter プロパティを渡されたオブジェクトの Sort メソッドが実行されます。

            If Psrt_OldSort = 0 Then
                ListViewDir.ListViewItemSorter = New AUXclsSrt(pcolum, 0)   '昇順
                Psrt_OldSort = 1
            Else
                ListViewDir.ListViewItemSorter = New AUXclsSrt(pcolum, 1)    '降順
                Psrt_OldSort = 0
            End If

            ' The sorter is removed after sorting so that renumbering and later status updates do
            ' not sort the rows again.
            ListViewDir.ListViewItemSorter = Nothing
            ' Renumbers the rows 1..n in their new order, which also removes the zero padding from
            ' column 0.
            For ii As Integer = 0 To ListViewDir.Items.Count - 1
                ListViewDir.Items(ii).SubItems(0).Text = ii + 1
            Next

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        Finally
            ListViewDir.EndUpdate()

            Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region

#Region "機能を分類するタブ制御"

    ''' <summary>
    ''' Rows are cleared on every tab change. TabPage3 hides the list and shows the label because
    ''' its operation works on frm1Files' list, not this one.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlSpecialOperation.SelectedIndexChanged

        PfrmProcesName = "ファイルをクリア"

        Try
            Cursor.Current = Cursors.WaitCursor
            ListViewDir.BeginUpdate()
            ListViewDir.Items.Clear()

            If (TabControlSpecialOperation.SelectedTab.Name = "TabPage3") Then
                ListViewDir.Visible = False
                LabelHideMes.Visible = True
            Else

                ListViewDir.Visible = True
                LabelHideMes.Visible = False
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)

        Finally
            ListViewDir.EndUpdate()
            Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region

#Region "特殊操作1"

    ''' <summary>
    ''' Called at the end of each Parallel.For iteration. It spins on DoEvents while
    ''' Gble_WaitMessageBox is True, which holds the worker while a message box is shown, and then
    ''' calls Stop on cancel so that no new iterations start.
    ''' </summary>
    Public Sub WaitMessageBox_Multithread(ByRef plsParallelForState As ParallelLoopState)

        My.Application.DoEvents()

        If (Gble_WaitMessageBox = True) Then
            Do While (Gble_WaitMessageBox = True)
                My.Application.DoEvents()
            Loop

        End If

        If (Gble_WaitBarCansel = True) Then
            plsParallelForState.Stop()
        End If

    End Sub

    Private Sub ButtonHelp_1_Click(sender As Object, e As EventArgs) Handles ButtonHelp_1.Click

        Call mdlMain_OnlineHelp(Me, "https://docs.example/onlinehelp3-upperspecial2.html")

    End Sub

    Private Sub ButtonFolder_1_Click(sender As Object, e As EventArgs) Handles ButtonFolder_1.Click

        ' A three-character extension pattern in Directory.GetFiles also matches longer extensions
        ' that start with it, such as .bakx; AddFolder keeps only the files whose extension is .bak.
        Call AddFolder("*.bak", G_TssStr_FolderPosition_SP1)

    End Sub

    Private Sub ButtonRun_1_Click(sender As Object, e As EventArgs) Handles ButtonRun_1.Click

        PfrmProcesName = "バックアップ削除の実行"

        Dim bleGomibako As Boolean

        Try

            If (0 = ListViewDir.Items.Count) Then
                MsgBox("対象ファイルを登録してください。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Sub
            End If

            ' The checkbox decides between sending files to the recycle bin and deleting them
            ' outright; it also selects the matching prompt and progress text.
            bleGomibako = CheckBox1_2.Checked

            If (bleGomibako = False) Then
                If (MsgBoxResult.No = MsgBox("バックアップを削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & PfrmProcesName)) Then
                    Exit Sub
                End If
            Else
                If (MsgBoxResult.No = MsgBox("バックアップをゴミ箱に移動してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & PfrmProcesName)) Then
                    Exit Sub
                End If
            End If

            If (bleGomibako = False) Then
                Call mdlMain_ScreenWaitTimer(Me, "バックアップを削除中", True, 2)
                Call mdlMain_MessageAndCancel("バックアップを削除しています。", True)
            Else
                Call mdlMain_ScreenWaitTimer(Me, "バックアップをゴミ箱に移動", True, 2)
                Call mdlMain_MessageAndCancel("バックアップをゴミ箱に移動しています。", True)

            End If

            ListViewDir.BeginUpdate()

            ' Rows are processed by index from 0 to G_WaitMT_Max - 1, so the list must not change
            ' while this runs.
            G_WaitMT_Max = ListViewDir.Items.Count

            If (mdlMain_Files_GetMultiThreadingMode() = False) Then
                For intF As Integer = 0 To (G_WaitMT_Max - 1)
                    Call ButtonRun_1_Delete(intF, bleGomibako, False)
                    ' In serial mode the value is the index just finished, so the last value is
                    ' Max - 1.
                    G_WaitMT_Value = intF

                    My.Application.DoEvents()

                    If (Gble_WaitBarCansel = True) Then
                        Exit For
                    End If
                Next
            Else
                'マルチスレッド有効
                Dim Ptask As Task

                ' Parallel.For runs inside a Task so that the UI thread stays free. Each iteration
                ' calls BeginInvoke/Invoke on this form, which needs the UI thread to process
                ' messages, so the UI thread pumps messages with DoEvents instead of blocking.
                Ptask = Task.Factory.StartNew(
                    Sub()
                        Parallel.For(0, G_WaitMT_Max,
                            Sub(intF As Integer, plsParallelForState As ParallelLoopState)
                                Call ButtonRun_1_Delete(intF, bleGomibako, True)
                                ' Iterations run at the same time, so the shared progress counter
                                ' is increased atomically.
                                System.Threading.Interlocked.Increment(G_WaitMT_Value)
                                My.Application.DoEvents()
                                Call WaitMessageBox_Multithread(plsParallelForState)
                            End Sub)
                    End Sub
                    )

                Do While Not (Ptask.IsCompleted)
                    My.Application.DoEvents()
                Loop

                Call mdlMain_MultiThread_Mark(False, False)

            End If

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        Finally
            ListViewDir.EndUpdate()

            Call mdlMain_Screen_Default(Me)
        End Try

    End Sub

    ''' <summary>
    ''' Reads a row's path, deletes it or sends it to the recycle bin, and writes the status back in
    ''' blue on success or red on failure. When threaded, it reads through BeginInvoke followed by
    ''' EndInvoke, which blocks until the UI thread returns the text.
    ''' </summary>
    Private Sub ButtonRun_1_Delete(ByRef intF As Integer, ByRef bleGomibako As Boolean, ByRef bleMultiThreading As Boolean)

        Dim strFileName As String = ""
        Dim strAddMes As String = ""
        Dim clrMes As Color

        If (bleMultiThreading = False) Then
            strFileName = Direct_Dir_Filename(intF, 1)
        Else
            Dim Presult As IAsyncResult
            Presult = BeginInvoke(BeginInvoke_Dir_Filename, intF, 1)
            strFileName = EndInvoke(Presult)
        End If

        Try
            If (bleGomibako = True) Then
                ' The VB FileIO helper sends the file to the recycle bin and shows only error
                ' dialogs; any exception it throws is turned into a failure status.
                FileIO.FileSystem.DeleteFile(strFileName, FileIO.UIOption.OnlyErrorDialogs, _
                    FileIO.RecycleOption.SendToRecycleBin)
                strAddMes = "ゴミ箱に移動"
                clrMes = Color.Blue

            Else
                File.Delete(strFileName)
                strAddMes = "削除成功"
                clrMes = Color.Blue

            End If

        Catch ex As Exception
            ' Failures are written to the error log only in serial mode; in threaded mode the
            ' exception message appears only in the row's status.
            If (bleMultiThreading = False) Then
                Call mdlFileIO_ErrorLogSave(ex, PfrmProcesName, strFileName)
            End If

            strAddMes = "削除失敗(" & ex.Message.ToString & ")"
            clrMes = Color.Red

        End Try

        If (bleMultiThreading = False) Then
            Call Direct_DirUpdate_FileState(intF, strFileName, SystemColors.WindowText, strAddMes, clrMes)
        Else
            ' If this already runs on the UI thread, calling directly avoids Invoke.
            If (Me.InvokeRequired) Then
                Me.Invoke(Invoke_DirUpdate_FileState, intF, strFileName, SystemColors.WindowText, strAddMes, clrMes)
            Else
                Call Direct_DirUpdate_FileState(intF, strFileName, SystemColors.WindowText, strAddMes, clrMes)
            End If
        End If

    End Sub

#End Region

#Region "フォルダ内のファイル名に使用する文字列を置き換え"

    Private Sub ButtonHelp_3_Click(sender As Object, e As EventArgs) Handles ButtonHelp_3.Click

        Call mdlMain_OnlineHelp(Me, "https://docs.example/onlinehelp3-upperspecial1.html")

    End Sub

    ''' <summary>
    ''' Checks the two extensions and then hands the replacement to frm1Files. Any failed check
    ''' shows a message and stops before any file is touched.
    ''' </summary>
    Private Sub ButtonRun_3_Click(sender As Object, e As EventArgs) Handles ButtonRun_3.Click

        Dim strFilename As String

        PfrmProcesName = "拡張子置換"

        Call mdlFileIO_CannotDeletefileToKill() 'インストール直後などの場合に消えないファイルを消しておく

        ' Spaces are trimmed into the boxes and the run is stopped, so the user reruns with the
        ' cleaned values.
        If (TextBox3_ExtSrc.Text <> Trim(TextBox3_ExtSrc.Text)) Or (TextBox3_ExtSub.Text <> Trim(TextBox3_ExtSub.Text)) Then
            TextBox3_ExtSrc.Text = Trim(TextBox3_ExtSrc.Text)
            TextBox3_ExtSub.Text = Trim(TextBox3_ExtSub.Text)
            MsgBox("拡張子にスペースが含まれていたので除去しました。再度、置換の開始を実行してください。", MsgBoxStyle.Information, G_Title & PfrmProcesName)
            Exit Sub

        End If

        If (mdlFileIO_FileNameProhibition(TextBox3_ExtSrc.Text) Or mdlFileIO_FileNameProhibition(TextBox3_ExtSub.Text)) Then
            MsgBox("拡張子に使用できない文字が含まれています。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
            Exit Sub

        End If

        ' Under Option Compare Text, ".TXT" and ".txt" count as equal here and are refused.
        If (TextBox3_ExtSrc.Text = TextBox3_ExtSub.Text) Then
            MsgBox("拡張子が指定されています。", MsgBoxStyle.Critical, G_Title & PfrmProcesName)
            Exit Sub

        End If

        If (frm1Files.ListViewFiles.Items.Count = 0) Then
            MsgBox(PfrmTssBarComment5, MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
            Exit Sub

        End If

        strFilename = ""

        ' Creates an empty file with each extension in the work folder, so an extension that
        ' cannot form a file name fails before any renaming starts. Each path is registered in
        ' G_TssStr_CannotDeletefile so that the call below removes these files.
        strFilename = mdlFileIO_GetAppPath_Work() + "\" + "$$$TextSS.net 拡張作成テスト1" + TextBox3_ExtSrc.Text
        Call G_TssStr_CannotDeletefile.Add(strFilename)
        Using sw As New StreamWriter(strFilename)
        End Using

        strFilename = mdlFileIO_GetAppPath_Work() + "\" + "$$$TextSS.net 拡張作成テスト2" + TextBox3_ExtSub.Text
        Call G_TssStr_CannotDeletefile.Add(strFilename)
        Using sw As New StreamWriter(strFilename)
        End Using

        Call mdlFileIO_CannotDeletefileToKill() 'インストール直後などの場合に消えないファイルを消しておく

        ' Parameters pass to frm1Files through its public fields: mode 0, with index 0 as the
        ' source extension and index 1 as the replacement. SpecialOperation_ReplaceStart does the
        ' actual work.
        frm1Files.Pint_SpecialOperationMode = 0
        ReDim frm1Files.Pstr_SpecialOperationSpecialOperation(2)
        frm1Files.Pstr_SpecialOperationSpecialOperation(0) = TextBox3_ExtSrc.Text
        frm1Files.Pstr_SpecialOperationSpecialOperation(1) = TextBox3_ExtSub.Text
        frm1Files.SpecialOperation_ReplaceStart("拡張子置換")

    End Sub

#End Region

#Region "タブ描写"

    ''' <summary>
    ''' Runs because Load set DrawMode to OwnerDrawFixed. It fills each tab inset 3 pixels on every
    ''' side, using highlight colors for the selected tab, and draws a fixed label at a fixed point.
    ''' </summary>
    Private Sub TabControlSpecialOperation_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles TabControlSpecialOperation.DrawItem

        Try
            ' タブの位置の設定
            Dim Px As Integer = e.Bounds.X + 3
            Dim Py As Integer = e.Bounds.Y + 3
            Dim Pw As Integer = e.Bounds.Width - 6
            Dim Ph As Integer = e.Bounds.Height - 6
            Dim Rct As New Rectangle(Px, Py, Pw, Ph)

            Dim BrushBack As SolidBrush
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                ' タブが選択された状態
                BrushBack = New SolidBrush(SystemColors.Highlight)
            Else
                '通常
                BrushBack = New SolidBrush(SystemColors.Control)
            End If
            e.Graphics.FillRectangle(BrushBack, Rct)
            BrushBack.Dispose()

            '文字の表示
            Dim PstringData() As String = {"拡張子の置換", "バックアップの削除"}


            Dim PdrawFont As Font = CType(sender, TabControl).Font
            Dim BrushText As SolidBrush
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                ' タブが選択された状態
                BrushText = New SolidBrush(SystemColors.HighlightText)
            Else
                '通常
                BrushText = New SolidBrush(SystemColors.ControlText)
            End If
            ' Labels and text points are listed in tab order, so entries exist for tab indexes 0
            ' and 1.
            Dim PpointData() As PointF = {New PointF(6.0F, 4.0F), New PointF(126.0F, 4.0F)}

            ' テキストの表示
            e.Graphics.DrawString(PstringData(e.Index), PdrawFont, BrushText, PpointData(e.Index))
            BrushText.Dispose()
        Catch ex As Exception
            'デザイナでの表示中にエラーになるため
        End Try


    End Sub

#End Region

End Class
