' Adds entries to the form's file list view, either every file in a chosen folder that matches the
' extension patterns or files picked one by one, and sets how the preview text box scrolls. A
' folder add collects the matching paths for each pattern, merges them and removes duplicates, and
' builds one blank row per path. It then fills those rows either one at a time on the UI thread or
' in parallel, and appends only the filled rows. Each candidate must pass the exclusion-folder,
' exclusion-file and .bak filters, and must not already be in G_lvfFileName, the shared list of
' path-plus-CRLF lines. Only then are the optional code page, line ending and backup columns
' filled. Rows use subitems 1 to 6 for number, path line, backup status, backup return value, code
' page and line ending, and Option Compare Text makes Like and = comparisons here
' case-insensitive.
Option Compare Text

Imports System.IO

Partial Public Class frm1Files
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで生成されたコード "

#End Region

#Region "宣言"

#End Region

#Region "プレビュー領域"
    ''' <summary>
    ''' Applies the preview scrolling option to TextBoxPreview, so it has to be called again
    ''' whenever G_TssStr_FilesOption_PreviewTextScrolling changes.
    ''' </summary>
    Public Sub Preview_ScrollBars()
        If G_TssStr_FilesOption_PreviewTextScrolling = G_TssStr_True Then
            ' With both scroll bars and no wrapping, long lines scroll sideways instead of folding
            ' at the box edge.
            TextBoxPreview.ScrollBars = ScrollBars.Both
            TextBoxPreview.WordWrap = False 'False:右端ではなく最大文字まで折り返し、True:右端で折り返す
        Else
            TextBoxPreview.ScrollBars = ScrollBars.Vertical
            TextBoxPreview.WordWrap = True   'False:右端ではなく最大文字まで折り返し、True:右端で折り返す
        End If
    End Sub

    ''' <summary>
    ''' Keeps G_TssInt_ScreenFilesSplit1 in step with the user's splitter position.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' A splitter move made while the second panel is hidden is not saved, so collapsing the
        ' preview does not overwrite the remembered width.
        If (SplitContainer1.Panel2.Visible = True) Then
            G_TssInt_ScreenFilesSplit1 = SplitContainer1.SplitterDistance
        End If
    End Sub
#End Region

#Region "ファイルリストフォルダを追加ボタンクリック"
    ''' <summary>
    ''' Asks for a folder and adds its matching files to the list, with the wait screen shown and
    ''' list repainting suspended during the add.
    ''' </summary>
    Private Sub ButtonFolder_Click(sender As Object, e As EventArgs) Handles ButtonFolder.Click
        Dim FileNameList As ArrayList
        Dim Dialog1 As FolderBrowserDialog
        Dim AddStartTime As DateTime

        PfrmProcesName = "ファイルリストにフォルダを追加"
        TssBar_PutMessageDef()
        Try
            FileNameList = New ArrayList
            Dialog1 = New FolderBrowserDialog
            ' Taken once before the dialog, so every backup made in this batch receives the same
            ' timestamp through dtmNow.
            AddStartTime = Date.Now()

            mdlFileIO_CannotDeletefileToKill()

            ' Fills FileNameList with the extension patterns from the combo box; if the check
            ' fails the add stops here, and the Finally block still runs.
            If mdlMain_ExtensionCheck(ComboBoxExtension, ComboBoxExtension.Text, True, FileNameList) = False Then Exit Sub

            Dialog1.Description = "フォルダを選択してください。"
            Dialog1.RootFolder = System.Environment.SpecialFolder.Desktop
            Dialog1.SelectedPath = G_TssStr_FolderPosition_FlsFolder
            Dialog1.ShowNewFolderButton = False
            If (Dialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                ' The chosen folder is remembered and becomes the start folder the next time the
                ' dialog opens.
                G_TssStr_FolderPosition_FlsFolder = Dialog1.SelectedPath
                Call mdlMain_ScreenWaitTimer(Me, "フォルダを追加中", True, 0)
                Call ListViewFiles.BeginUpdate()
                ' The final True turns on progress messages and progress values while the add
                ' runs.
                Call Me.ButtonFolder_Add(Dialog1.SelectedPath, FileNameList, PfrmProcesName, True, AddStartTime)
                G_TssBle_ReplaceBarMes = ""
                Call TssBar_PutMessageFileList()
            End If
        Catch ex As Exception
            Call mdlMain_Screen_Default(Me)
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            ' Runs on success, on error and on the early Exit Sub, so the list view is always
            ' redrawn, the count refreshed and the normal screen restored.
            Call ListViewFiles.EndUpdate()
            Call PutFilesCount()
            Call mdlMain_Screen_Default(Me)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the paths, builds the rows and sends them to the single-thread or parallel fill.
    ''' strFile here is the folder path and arrExtension holds the wildcard patterns.
    ''' </summary>
    Private Sub ButtonFolder_Add(ByRef strFile As String, ByVal arrExtension As ArrayList, ByVal strTitle As String, ByVal bleProgressBar As Boolean, ByVal dtmNow As DateTime)
        Dim bleChkBakExtension As Boolean
        Dim strRowItem(5) As String
        Dim arrFolderFiles As String()
        Dim arrAllPath As String()
        Dim intAllExtCnt As Integer
        Dim arrAllExt As String()
        Dim arrRowItem As ListViewItem()

        If bleProgressBar = True Then
            Call mdlMain_MessageAndCancel("フォルダ情報を取得しています。", False)
        End If

        For i As Integer = 0 To 5
            strRowItem(i) = ""
        Next

        ' Flags whether any pattern would also match a backup name, for example "*.bak", "*.*" or
        ' "*"; only then are files ending in .bak filtered out later.
        bleChkBakExtension = False
        For i As Integer = 0 To arrExtension.Count - 1
            If "index.bak" Like arrExtension(i) Then
                bleChkBakExtension = True
            End If
        Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        arrFolderFiles = Nothing
        For intEx As Integer = 0 To arrExtension.Count - 1
            arrAllPath = Nothing
            If G_TssStr_FilesOption_SubFolderAdd = G_TssStr_True Then
                ' When the subfolder option is on, the module helper does the recursive search;
                ' otherwise only the top folder is searched.
                arrAllPath = mdlFileIO_GetFilesSkipDenied(strFile, arrExtension(intEx).ToString)
            Else
                arrAllPath = Directory.GetFiles(strFile, arrExtension(intEx).ToString, SearchOption.TopDirectoryOnly)
            End If

            ' An empty result has UBound -1 and is skipped. Example: arrFolderFiles holds 3 paths
            ' (UBound 2) and 2 new ones arrive, so the copy starts at 3 and the array grows to
            ' UBound 4.
            If UBound(arrAllPath) >= 0 Then
                Dim intCopyPosition As Integer = 0
                If Not IsNothing(arrFolderFiles) Then
                    intCopyPosition = UBound(arrFolderFiles) + 1
                End If
                ReDim Preserve arrFolderFiles(intCopyPosition + UBound(arrAllPath))
                arrAllPath.CopyTo(arrFolderFiles, intCopyPosition)
            End If
        Next

        ' No pattern matched anything, so no rows are built.
        If IsNothing(arrFolderFiles) Then Exit Sub

        ' Removes paths found by more than one pattern, for example a .txt file matched by both
        ' "*.txt" and "*.*". The comparison is case-sensitive.
        arrAllExt = arrFolderFiles.Distinct.ToArray

        ReDim arrRowItem(0)
        ' One row per unique path is made in advance, so the parallel workers can fill their own
        ' index without creating items concurrently.
        ReDim arrRowItem(arrAllExt.Count - 1)
        For i As Integer = 0 To arrAllExt.Count - 1
            arrRowItem(i) = New ListViewItem()
            ' A new ListViewItem already has subitem 0, so adding six empty strings gives subitems
            ' 0 to 6, which the fill methods index into.
            arrRowItem(i).SubItems.AddRange(strRowItem)
        Next

        If bleProgressBar = True Then
            Call mdlMain_MessageAndCancel("ファイルを登録しています。", True)
        End If

        intAllExtCnt = arrAllExt.Count
        If mdlMain_Files_GetMultiThreadingMode() = False Then
            Call ButtonFolder_AddSingle(bleChkBakExtension, arrAllExt, arrRowItem, dtmNow, strTitle, bleProgressBar)
        Else
            If bleProgressBar = True Then
                G_WaitMT_Value = 0
                G_WaitMT_Max = intAllExtCnt
            End If
            ' Worker i fills only arrRowItem(i) for arrAllExt(i). A row that is skipped keeps an
            ' empty path subitem, and the loop below uses that to leave it out.
            Parallel.For(0, intAllExtCnt, Sub(i As Integer, state As ParallelLoopState)
                                              Call ButtonFolder_AddThreading(bleChkBakExtension, i, arrAllExt, arrRowItem, dtmNow)
                                          End Sub)
            Dim intAllCount As Integer
            Dim blePercent As Boolean = False
            Dim bleCancel As Boolean = False
            Call mdlMain_MultiThread_Mark(blePercent, bleCancel)

            If G_WaitTaskbarProgress And bleProgressBar Then
                Try
                    Call mdlWindows7API_TaskbarSetProgressState_Indeterminate(Me.Handle)
                Catch ex As Exception
                End Try
            End If

            Call mdlMain_MessageAndCancel("画面を更新しています。", False)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Numbers continue after the existing rows. Example: with 10 rows listed and new rows
            ' A, skipped B and C, A gets 11 and C gets 12.
            intAllCount = ListViewFiles.Items.Count + 1
            For intNewCount As Integer = 0 To UBound(arrRowItem)
                If arrRowItem(intNewCount).SubItems(2).Text <> "" Then
                    arrRowItem(intNewCount).SubItems(1).Text = CStr(intAllCount)
                    intAllCount += 1
                    ListViewFiles.Items.Add(arrRowItem(intNewCount))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The parallel counterpart of the per-file work in ButtonFolder_AddSingle. It fills
    ''' arrRowItem(ParaVal) only if the file passes the filters and is not already listed, and
    ''' leaves the number column to the caller.
    ''' </summary>
    Private Sub ButtonFolder_AddThreading(ByRef bleChkBakExtension As Boolean, _
                                          ByRef ParaVal As Integer, _
                                          ByRef arrAllExt As String(), _
                                          ByRef arrRowItem As ListViewItem(), _
                                          ByRef dtmNow As DateTime)
        Dim strFile As String
        Dim strFileLine As String
        Dim strFolderName As String
        Dim bleFileChecked As Boolean

        strFile = arrAllExt(ParaVal)
        ' The stored form of a path has CRLF appended; it is used for the duplicate check, the
        ' file exclusions and the path column.
        strFileLine = arrAllExt(ParaVal) + vbCrLf
        bleFileChecked = True
        strFolderName = ""

        If G_TssStr_FilesOption_Exclusion = G_TssStr_True Then
            ' The directory gets a trailing separator, so "C:\a\b\c.txt" is tested as "C:\a\b\",
            ' and an exclusion entry such as "\b\" then matches whole folder names.
            strFolderName = Path.GetDirectoryName(strFile) + "\"
            '除外フォルダ
            For intExclusion As Integer = 0 To G_TssStr_ExclusionFolderRun.Count - 1
                If G_TssStr_ExclusionFolderRun(intExclusion) = G_TssStr_True Then
                    ' Slashes are normalised on both sides and the test is a case-insensitive
                    ' substring search, so an entry can match anywhere in the folder path.
                    If strFolderName.Replace("/", "\").IndexOf(G_TssStr_ExclusionFolderName(intExclusion).ToString.Replace("/", "\"), StringComparison.OrdinalIgnoreCase) <> -1 Then
                        ' An excluded file keeps strFileLine but an empty strFile, so the checks
                        ' below drop it.
                        strFile = ""
                        Exit For
                    End If
                End If
            Next
            '除外ファイル
            For intExclusion As Integer = 0 To G_TssStr_ExclusionFileRun.Count - 1
                If G_TssStr_ExclusionFileRun(intExclusion) = G_TssStr_True Then
                    ' The test runs against the full path line, so an entry such as "log" also
                    ' excludes files whose folder names contain it.
                    If strFileLine.IndexOf(G_TssStr_ExclusionFileName(intExclusion).ToString, StringComparison.OrdinalIgnoreCase) <> -1 Then
                        strFile = ""
                        Exit For
                    End If
                End If
            Next
        End If

        If bleChkBakExtension = True Then
            If strFile.Length >= 4 Then
                ' The last four characters are compared, so "data.BAK" is dropped and "data.bak1"
                ' is kept.
                If strFile.Substring(strFile.Length - 4, 4).IndexOf(".bak", StringComparison.OrdinalIgnoreCase) <> -1 Then
                    strFile = ""
                End If
            End If
        End If

        ' Skips paths already in the list from an earlier add.
        If G_lvfFileName.IndexOf(strFileLine) = -1 Then
            If strFile <> "" Then
                G_lvfFileNameSynchronized.Add(strFileLine)
                My.Application.DoEvents()

                If G_TssStr_FileCodePagePut = G_TssStr_True Then
                    Dim intRet As Integer = 0
                    Dim strBOM As String = ""
                    Dim bleFileAttributeIsHidenChecked As Boolean = False
                    ' The detected code page is written straight into subitem 5. A return of 0
                    ' marks it red, and the hidden-attribute flag marks it orange.
                    intRet = mdlTssEngine_GetFileCodePage(strFile, arrRowItem(ParaVal).SubItems(5).Text, strBOM, bleFileAttributeIsHidenChecked)
                    If bleFileAttributeIsHidenChecked = True Then
                        arrRowItem(ParaVal).SubItems(5).ForeColor = Color.Orange
                    End If
                    If intRet = 0 Then arrRowItem(ParaVal).SubItems(5).ForeColor = Color.Red

                    If G_TssStr_FileCrLfPut = G_TssStr_True Then
                        If intRet > 0 Then
                            ' Line ending detection reuses the code page result and BOM from the
                            ' call above, so it only runs when that call returned a positive
                            ' value.
                            Call mdlTssEngine_GetFileCrLf(strFile, Nothing, intRet, strBOM, arrRowItem(ParaVal).SubItems(6).Text)
                        End If
                    End If
                End If

                arrRowItem(ParaVal).Checked = bleFileChecked '除外フォルダ除外ファイルを判断後 CheckBox.Checked = bleFileChecked
                ' A non-empty path column is what marks this row to be added by ButtonFolder_Add.
                arrRowItem(ParaVal).SubItems(2).Text = strFileLine

                Dim strCreateBackupErr As String = ""
                If G_TssStr_FilesOption_AddBackup = G_TssStr_True Then
                    ' FileBackup's return goes to subitem 4, and any error text comes back through
                    ' strCreateBackupErr, which sets the status column below.
                    arrRowItem(ParaVal).SubItems(4).Text = FileBackup(strFile, dtmNow, strCreateBackupErr)
                    My.Application.DoEvents()
                End If

                If G_TssStr_FilesOption_AddBackup = G_TssStr_True Then
                    If strCreateBackupErr <> "" Then
                        arrRowItem(ParaVal).UseItemStyleForSubItems = False
                        arrRowItem(ParaVal).SubItems(3).Text = "ﾊﾞｯｸｱｯﾌﾟ失敗(" + strCreateBackupErr + ")"
                        arrRowItem(ParaVal).SubItems(3).ForeColor = Color.Red
                    Else
                        If G_TssStr_FilesOption_AddBackup = G_TssStr_True Then
                            arrRowItem(ParaVal).UseItemStyleForSubItems = False
                            arrRowItem(ParaVal).SubItems(3).Text = "ﾊﾞｯｸｱｯﾌﾟ成功"
                            arrRowItem(ParaVal).SubItems(3).ForeColor = SystemColors.WindowText
                        End If
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills rows one by one on the UI thread with the same filters as the parallel version. Rows
    ''' are packed from index 0, progress is reported, and the method stops early on cancel.
    ''' </summary>
    Private Sub ButtonFolder_AddSingle(ByRef bleChkBakExtension As Boolean, _
                                       ByRef arrAllExt As String(), _
                                       ByRef arrRowItem As ListViewItem(), _
                                       ByRef dtmNow As DateTime, _
                                       ByRef strTitle As String, _
                                       ByRef bleProgressBar As Boolean)
        Dim intAllReady As Integer
        Dim i As Integer
        Dim strFile As String
        Dim strFileLine As String
        Dim strFolderName As String
        Dim strErrMsg As String
        Dim bleFileChecked As Boolean
        Dim intListCount As Integer

        i = 0
        intAllReady = 0

        strFile = ""
        strFileLine = ""
        strFolderName = ""
        strErrMsg = ""
        bleFileChecked = True
        ' Existing row count, used as the base for numbering the new rows.
        intListCount = ListViewFiles.Items.Count
        '非Nothing
        For Each strAddFile As String In arrAllExt
            Try
                strFile = strAddFile
                strFileLine = strAddFile + vbCrLf
                bleFileChecked = True
                strFolderName = ""

                If G_TssStr_FilesOption_Exclusion = G_TssStr_True Then
                    strFolderName = Path.GetDirectoryName(strFile) + "\"
                    '除外フォルダ
                    For intExclusion As Integer = 0 To G_TssStr_ExclusionFolderRun.Count - 1
                        If G_TssStr_ExclusionFolderRun(intExclusion) = G_TssStr_True Then
                            If strFolderName.Replace("/", "\").IndexOf(G_TssStr_ExclusionFolderName(intExclusion).ToString.Replace("/", "\"), StringComparison.OrdinalIgnoreCase) <> -1 Then
                                strFile = ""
                                Exit For
                            End If
                        End If
                    Next
                    '除外ファイル
                    For intExclusion As Integer = 0 To G_TssStr_ExclusionFileRun.Count - 1
                        If G_TssStr_ExclusionFileRun(intExclusion) = G_TssStr_True Then
                            If strFileLine.IndexOf(G_TssStr_ExclusionFileName(intExclusion).ToString, StringComparison.OrdinalIgnoreCase) <> -1 Then
                                strFile = ""
                                Exit For
                            End If
                        End If
                    Next
                End If

                If bleChkBakExtension = True Then
                    If strFile.Length >= 4 Then
                        If strFile.Substring(strFile.Length - 4, 4).IndexOf(".bak", StringComparison.OrdinalIgnoreCase) <> -1 Then
                            strFile = ""
                        End If
                    End If
                End If

                ' Paths added earlier in this loop are in G_lvfFileName too, so each path is
                ' registered once.
                If G_lvfFileName.IndexOf(strFileLine) = -1 Then
                    If strFile <> "" Then
                        If G_TssStr_FileCodePagePut = G_TssStr_True Then
                            Dim intRet As Integer = 0
                            Dim strBOM As String = ""
                            Dim bleFileAttributeIsHidenChecked As Boolean = False
                            intRet = mdlTssEngine_GetFileCodePage(strFile, arrRowItem(i).SubItems(5).Text, strBOM, bleFileAttributeIsHidenChecked)
                            If bleFileAttributeIsHidenChecked = True Then
                                arrRowItem(i).UseItemStyleForSubItems = False
                                arrRowItem(i).SubItems(5).ForeColor = Color.Orange
                            End If
                            If intRet = 0 Then
                                arrRowItem(i).UseItemStyleForSubItems = False
                                arrRowItem(i).SubItems(5).ForeColor = Color.Red
                            End If

                            If G_TssStr_FileCrLfPut = G_TssStr_True Then
                                If intRet > 0 Then
                                    Call mdlTssEngine_GetFileCrLf(strFile, Nothing, intRet, strBOM, arrRowItem(i).SubItems(6).Text)
                                End If
                            End If
                        End If

                        arrRowItem(i).Checked = bleFileChecked '除外フォルダ除外ファイルを判断後 CheckBox.Checked = bleFileChecked
                        ' Example: with 10 rows already listed, the first accepted file becomes
                        ' row 11.
                        arrRowItem(i).SubItems(1).Text = CStr(intListCount + i + 1)
                        arrRowItem(i).SubItems(2).Text = strFileLine
                        Dim strCreateBackupErr As String = ""
                        If G_TssStr_FilesOption_AddBackup = G_TssStr_True Then
                            arrRowItem(i).SubItems(4).Text = FileBackup(strFile, dtmNow, strCreateBackupErr)
                        End If

                        If G_TssStr_FilesOption_AddBackup = G_TssStr_True Then
                            If strCreateBackupErr <> "" Then
                                arrRowItem(i).UseItemStyleForSubItems = False
                                arrRowItem(i).SubItems(3).Text = "ﾊﾞｯｸｱｯﾌﾟ失敗(" + strCreateBackupErr + ")"
                                arrRowItem(i).SubItems(3).ForeColor = Color.Red
                            Else
                                If G_TssStr_FilesOption_AddBackup = G_TssStr_True Then
                                    arrRowItem(i).UseItemStyleForSubItems = False
                                    arrRowItem(i).SubItems(3).Text = "ﾊﾞｯｸｱｯﾌﾟ成功"
                                    arrRowItem(i).SubItems(3).ForeColor = SystemColors.WindowText
                                End If
                            End If
                        End If

                        ' i counts only accepted files, so accepted rows stay packed at the front
                        ' of arrRowItem while skipped paths use no slot.
                        i += 1
                        G_lvfFileName.Add(strFileLine)
                    End If
                End If
                ' intAllReady counts every path processed, accepted or not, so progress reaches
                ' the total even when files are skipped.
                intAllReady += 1
                If bleProgressBar = True Then
                    G_WaitMT_Value = intAllReady
                    G_WaitMT_Max = UBound(arrAllExt) + 1
                    My.Application.DoEvents()
                End If
                ' The cancel flag is checked after each file; rows filled before the cancel are
                ' still added below.
                If Gble_WaitBarCansel = True Then
                    Exit For
                End If
            Catch ex As Exception
                ' An error on one file is collected and the loop moves on to the next path.
                If strErrMsg <> "" Then strErrMsg += vbCrLf
                strErrMsg += ex.Message
            End Try
        Next

        Call mdlMain_MessageAndCancel("画面を更新しています。", False)

        If strErrMsg <> "" Then
            MessageBox.Show("下記のファイルの登録でエラーが発生しました。" + vbCrLf + strErrMsg, "ファイルリストにフォルダを追加", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Cuts the array down to the filled rows. Example: 5 paths with 3 accepted gives ReDim to
        ' index 2, so 3 rows are added.
        ReDim Preserve arrRowItem(i - 1)
        ListViewFiles.Items.AddRange(arrRowItem)
    End Sub
#End Region

#Region "ファイルリストファイルを追加ボタンクリック"
    Private Sub ButtonFile_Click(sender As Object, e As EventArgs) Handles ButtonFile.Click
        Dim Dialog1 As OpenFileDialog
        Dim FileName As String
        Dim FileNameList As ArrayList
        Dim AddStartTime As DateTime
        Dim bleAddCharEnable As Boolean

        PfrmProcesName = "ファイルリストにファイルを追加"
        TssBar_PutMessageDef()
        Try
            Dialog1 = New OpenFileDialog
            FileNameList = New ArrayList
            AddStartTime = Date.Now()

            Call mdlMain__ScreenWaitTimerVariableInit()
            Call mdlFileIO_CannotDeletefileToKill()
            If mdlMain_ExtensionCheck(ComboBoxExtension, ComboBoxExtension.Text, True, FileNameList) = False Then Exit Sub

            Dialog1.FileName = ""
            Dialog1.InitialDirectory = G_TssStr_FolderPosition_FlsFile
            Dim strFilterLine As String = ""
            ' Builds the dialog filter with the current combo text first, then every other combo
            ' entry, each as "pattern|pattern". Example: text "*.txt" with items "*.txt" and
            ' "*.csv" gives "*.txt|*.txt|*.csv|*.csv".
            For intExt As Integer = -1 To ComboBoxExtension.Items.Count - 1
                If intExt = -1 Then
                    strFilterLine = ComboBoxExtension.Text + "|" + ComboBoxExtension.Text
                Else
                    If ComboBoxExtension.Text <> ComboBoxExtension.Items(intExt).ToString Then
                        If strFilterLine <> "" Then strFilterLine += "|"
                        strFilterLine += ComboBoxExtension.Items(intExt).ToString + "|" + ComboBoxExtension.Items(intExt).ToString
                    End If
                End If
            Next
            Dialog1.Filter = strFilterLine
            Dialog1.FilterIndex = 0

            Dialog1.Title = "ファイルを選択してください"
            Dialog1.RestoreDirectory = True
            Dialog1.Multiselect = True
            If Dialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The folder of the first selected file becomes the next start folder.
                G_TssStr_FolderPosition_FlsFile = Path.GetDirectoryName(Dialog1.FileName)
                ListViewFiles.BeginUpdate()

                bleAddCharEnable = False

                For Each FileName In Dialog1.FileNames
                    bleAddCharEnable = False
                    If FileName.Length >= 4 Then
                        ' Selected files whose last four characters are ".bak" in any case are not
                        ' added.
                        If FileName.Substring(FileName.Length - 4, 4).IndexOf(".bak", StringComparison.OrdinalIgnoreCase) <> -1 Then
                            bleAddCharEnable = True
                        End If
                    End If
                    If bleAddCharEnable = False Then
                        ButtonFile_Add(FileName, AddStartTime, True)
                    End If
                Next

                G_TssBle_ReplaceBarMes = ""
                Call TssBar_PutMessageFileList()
            End If
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            ListViewFiles.EndUpdate()
            Call PutFilesCount()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one file as a checked or unchecked row unless its path line is already listed. The row
    ''' is appended to the list view first, and its code page colour, line ending and backup status
    ''' are then set on the new last item.
    ''' </summary>
    Private Sub ButtonFile_Add(ByRef strFile As String, ByRef dtmNow As DateTime, ByRef bleFileChecked As Boolean)
        ' Seven entries, indices 0 to 6: index 0 becomes the item text and 1 to 6 become its
        ' subitems.
        Dim strRowItem(6) As String
        Dim CrLfCharVal As String
        Dim item As ListViewItem
        Dim bleAddCharEnable As Boolean

        bleAddCharEnable = True

        If G_lvfFileName.IndexOf(strFile & vbCrLf) = -1 Then
            CrLfCharVal = ""
            bleAddCharEnable = False
            If G_TssStr_FilesOption_AddBackup = G_TssStr_True Then
                ' The backup error text comes back in CrLfCharVal and is checked below to choose
                ' the status message.
                strRowItem(4) = FileBackup(strFile, dtmNow, CrLfCharVal)
            End If

            Dim intRet As Integer = 0
            Dim strBOM As String = ""
            Dim bleFileAttributeIsHidenChecked As Boolean = False
            If G_TssStr_FileCodePagePut = G_TssStr_True Then
                intRet = mdlTssEngine_GetFileCodePage(strFile, strRowItem(5), strBOM, bleFileAttributeIsHidenChecked)
            End If
            ' The row number is one more than the current count, taken before the item is added.
            strRowItem(1) = CStr(ListViewFiles.Items.Count + 1)
            strRowItem(2) = strFile & vbCrLf
            item = New ListViewItem(strRowItem)
            ListViewFiles.Items.Add(item)
            ListViewFiles.Items(ListViewFiles.Items.Count - 1).Checked = bleFileChecked

            If G_TssStr_FileCodePagePut = G_TssStr_True Then
                If G_TssStr_FileCrLfPut = G_TssStr_True Then
                    If intRet > 0 Then
                        ' The line ending result is written directly into the row just added,
                        ' reusing the code page result and BOM.
                        Call mdlTssEngine_GetFileCrLf(strFile, Nothing, intRet, strBOM, ListViewFiles.Items(ListViewFiles.Items.Count - 1).SubItems(6).Text)
                    End If
                End If

                If bleFileAttributeIsHidenChecked = True Then
                    ListViewFiles.Items(ListViewFiles.Items.Count - 1).SubItems(5).ForeColor = Color.Orange
                End If
                If intRet = 0 Then ListViewFiles.Items(ListViewFiles.Items.Count - 1).SubItems(5).ForeColor = Color.Red
            End If

            If G_TssStr_FilesOption_AddBackup = G_TssStr_True Then
                If CrLfCharVal <> "" Then
                    ListViewFiles.Items(ListViewFiles.Items.Count - 1).UseItemStyleForSubItems = False
                    ListViewFiles.Items(ListViewFiles.Items.Count - 1).SubItems(3).Text = "ﾊﾞｯｸｱｯﾌﾟ失敗(" + CrLfCharVal + ")"
                    ListViewFiles.Items(ListViewFiles.Items.Count - 1).SubItems(3).ForeColor = Color.Red
                Else
                    If G_TssStr_FilesOption_AddBackup = G_TssStr_True Then
                        ListViewFiles.Items(ListViewFiles.Items.Count - 1).UseItemStyleForSubItems = False
                        ListViewFiles.Items(ListViewFiles.Items.Count - 1).SubItems(3).Text = "ﾊﾞｯｸｱｯﾌﾟ成功"
                        ListViewFiles.Items(ListViewFiles.Items.Count - 1).SubItems(3).ForeColor = SystemColors.WindowText
                    End If
                End If
            End If
            ' Registering the path line here makes later adds treat this file as a duplicate.
            G_lvfFileName.Add(strFile & vbCrLf)
        End If
    End Sub


#End Region

End Class
