Option Compare Text

Imports System.Threading
Imports System.Windows.Forms.ListView
Imports TextSS.net.mdlEnum
Imports TextSS.net.mdlTssEngine

Partial Public Class frm1Files
    Inherits System.Windows.Forms.Form

    'フォーム内プロセス名

    'ステータスバーのメッセージNo.

#Region "画面操作／イベント独自と共通 デリゲート宣言"

#End Region
#Region "画面上でのクリック操作"

    ''' <summary>
    ''' Clears the file list after an optional confirmation. It drops any columns beyond the first
    ''' seven, optionally deletes each row's .bak backup through ButtonClear_Sub, and then empties
    ''' the ListView, G_lvfFileName and the preview unless the wait bar was cancelled. The Finally
    ''' block restores list drawing, the default screen and the file count on every path, including
    ''' the early exit when the user answers No.
    ''' </summary>
    Private Sub ButtonClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonClear.Click

        ' PfrmProcesName is set first in every handler here so the dialog titles and mdlMain_Error
        ' name the operation in progress.
        PfrmProcesName = "ファイルリストをクリア"  'フォーム内のプロセス名を記録
        'ステータスバーのラベル初期化
        TssBar_PutMessageDef()

        Try

            Dim intFileCount As Integer

            'ファイルリストクリア有りの場合
            If G_TssStr_DelCleConfirmation = G_TssStr_True Then
                '確認ダイアログでOKの場合に実行
                Dim strMessage As String = "ファイルリストをクリアしてよろしいですか？"
                ' Asked only when the confirmation setting equals G_TssStr_True; answering No
                ' leaves through Exit Try before anything in the list has been changed.
                If MsgBox(strMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & PfrmProcesName) = vbNo Then
                    Exit Try
                End If
            End If

            G_TssBle_ReplaceBarMes = ""   '処理継続のフラグをリセット

            'ListViewを一時使用不可能にする（表示の更新を中止）
            ListViewFiles.BeginUpdate()

            '処理中表示の開始
            mdlMain_ScreenWaitTimer(Me, PfrmProcesName, True, 0)

            '置換結果他の初期化
            mdlMain_MessageAndCancel("置換結果をクリアしています。", False)

            'Resultカラムが表示されていれば
            Do
                ' Columns past the seventh are removed from the end one at a time until seven
                ' remain; with nine columns, two passes remove the ninth and then the eighth, and
                ' the third pass exits.
                If ListViewFiles.Columns.Count = 7 Then
                    Exit Do
                End If
                '列の最後にあるResultカラムを削除
                ListViewFiles.Columns.RemoveAt(ListViewFiles.Columns.Count - 1)
            Loop
            'UI優先
            My.Application.DoEvents()

            'バックアップも削除する場合
            If G_TssStr_EndBackupDelete = G_TssStr_True Then
                'ListViewを一時使用不可能にする（表示の更新を中止）
                ListViewFiles.BeginUpdate()

                'バックアップ削除をする場合
                If G_TssStr_EndBackupDelete = G_TssStr_True Then
                    'ファイルリストクリア中表示
                    mdlMain_MessageAndCancel("バックアップを削除しています。", True)

                    'バックアップ削除
                    ButtonClear_Sub()
                End If
                'ListViewを一時使用可能にして更新(表示の回復)
                ListViewFiles.EndUpdate()
            End If

            'キャンセルボタンが押されていない場合
            If Gble_WaitBarCansel = False Then

                'タスクバーを経過表示にする
                If G_WaitTaskbarProgress Then
                    ' The taskbar call has its own Try with an empty Catch, so failing to set the
                    ' indeterminate state never aborts the clear.
                    Try
                        Dim intP1 As IntPtr = Me.Handle    '運用時に有効とする
                        mdlWindows7API_TaskbarSetProgressState_Indeterminate(intP1)
                    Catch ex As Exception
                    End Try
                End If

                ' This block runs only when the wait bar was not cancelled during backup deletion;
                ' a cancel leaves the rows, G_lvfFileName and the preview untouched. Otherwise the
                ' ListView rows and G_lvfFileName are cleared together, so the displayed list and
                ' its stored entries stay in step.
                mdlMain_MessageAndCancel("画面を更新しています。", False)

                'カーソルを砂時計にする
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                'ListViewの項目(行)を削除
                ListViewFiles.Items.Clear()

                'ListViewの実体を保存する変数を初期化
                G_lvfFileName.Clear()

                'プレビューを初期化
                LoadPreviewClear()

            End If

            '削除されたファイル数をカウント
            intFileCount = ListViewFiles.Items.Count - 1 - G_Wait_FilesCount

            'ステータスバーにお知らせメッセージ
            TssBar_PutMessage("ファイルリストから " & Math.Abs(intFileCount).ToString & " 個のファイルを削除しました。", Nothing)


        Catch ex As Exception
            'エラー発生時の処理
            mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            'ListViewを一時使用可能にして更新(表示の回復)
            ListViewFiles.EndUpdate()

            'プログレスバーを非表示
            mdlMain_Screen_Default(Me)

            'ファイルリストにあるファイル数をステータスバーに表示
            PutFilesCount()

            'カーソルを砂時計から元に戻す
            mdlMain_Screen_Default(Me)

        End Try

    End Sub
    Private Sub ButtonClear_Sub()

        '更新できないファイルは破棄する
        mdlFileIO_CannotDeletefileToKill()

        'MultiThreading用にカウントを取得
        G_WaitMT_Max = ListViewFiles.Items.Count

        ' Chooses between the sequential loop and the Parallel.For version; both apply the same
        ' per-row rule.
        If Not mdlMain_Files_GetMultiThreadingMode() Then

            For intF As Integer = 0 To G_WaitMT_Max - 1

                'シングルスレッド
                Dim strSelectFileName As String = ""
                Dim strSelectFileNameBackup As String = ""
                Dim colFileStateColor As Drawing.Color = Drawing.SystemColors.WindowText

                Dim strUpdateBackup As String = ""
                Dim colPenBackup As System.Drawing.Color = Drawing.SystemColors.WindowText

                Dim strUpdateState As String = ""
                Dim colPenState As System.Drawing.Color = Drawing.SystemColors.WindowText

                ' The file deleted is not the text in the backup column but always the list file
                ' name plus ".bak"; the backup column only decides whether to try. For a row
                ' "a.txt" with a non-empty backup column, "a.txt.bak" is deleted if it exists.
                strSelectFileName = Direct_FilesSelect_Text(intF, G_lvCol.FileName)
                strSelectFileNameBackup = Direct_FilesSelect_Text(intF, G_lvCol.FileBackup)

                ' The DoEvents calls in this loop let the wait bar and its cancel button respond
                ' while the UI thread is busy deleting files.
                My.Application.DoEvents()

                'バックアップがあるなら
                If strSelectFileNameBackup <> "" Then

                    'バックアップあるかどうか
                    If System.IO.File.Exists(strSelectFileName & ".bak") Then

                        Try

                            My.Application.DoEvents()

                            'バックアップを削除
                            System.IO.File.Delete(strSelectFileName & ".bak")

                            My.Application.DoEvents()

                            ' Empty state text and an empty backup name clear both cells for this
                            ' row after a successful delete.
                            strSelectFileNameBackup = ""

                            '表示をクリア
                            Direct_FilesUpdate_StateBackup(intF, strUpdateBackup, colPenBackup, strSelectFileNameBackup, colFileStateColor)

                            My.Application.DoEvents()

                        Catch ex As Exception
                            'バックアップ削除失敗
                            strUpdateBackup = "削除失敗"
                            colPenBackup = Drawing.Color.Red

                            ' Only the state cell records the failure; the backup column keeps its
                            ' text, so a later clear with backup deletion tries this row again.
                            Direct_FilesUpdate_State(intF, strUpdateBackup, colPenBackup)
                        End Try
                    End If
                End If

                'どこまで更新したかをセット
                G_WaitMT_Value = intF

                My.Application.DoEvents()

                'キャンセルボタンが押されていれば
                If Gble_WaitBarCansel Then
                    ' The cancel flag is checked after each row, so a cancel stops before the next
                    ' row and leaves the remaining backups in place.
                    Exit For
                End If

            Next intF
        Else

            ' Running Parallel.For inside a Task keeps the UI thread free to execute the
            ' BeginInvoke and Invoke calls that every worker uses to touch the ListView.
            Dim tskHandle As System.Threading.Tasks.Task = Tasks.Task.Factory.StartNew(
                Sub()
                    Tasks.Parallel.For(0, G_WaitMT_Max,
                        Sub(intF As Integer, plsParallelForState As Tasks.ParallelLoopState)

                            ' These locals are declared inside the loop body, so each parallel
                            ' iteration has its own copies and no two iterations share them.
                            Dim strSelectFileName As String = ""
                            Dim strSelectFileNameBackup As String = ""
                            Dim colFileStateColor As Drawing.Color = Drawing.SystemColors.WindowText

                            Dim strUpdateBackup As String = ""
                            Dim colPenBackup As System.Drawing.Color = Drawing.SystemColors.WindowText

                            Dim strUpdateState As String = ""
                            Dim colPenState As System.Drawing.Color = Drawing.SystemColors.WindowText

                            'マルチスレッド
                            Dim asyResultf As IAsyncResult
                            ' BeginInvoke queues the read on the UI thread and EndInvoke blocks
                            ' this worker until the UI thread has run it, so column text is always
                            ' read on the UI thread.
                            asyResultf = BeginInvoke(BeginInvoke_FilesSelect_Text, intF, G_lvCol.FileName)
                            strSelectFileName = EndInvoke(asyResultf)
                            My.Application.DoEvents()

                            asyResultf = BeginInvoke(BeginInvoke_FilesSelect_Text, intF, G_lvCol.FileBackup)
                            strSelectFileNameBackup = EndInvoke(asyResultf)
                            My.Application.DoEvents()

                            'バックアップがあるなら
                            If strSelectFileNameBackup <> "" Then

                                'バックアップあるかどうか
                                If System.IO.File.Exists(strSelectFileName & ".bak") Then

                                    Try

                                        My.Application.DoEvents()

                                        'バックアップを削除
                                        System.IO.File.Delete(strSelectFileName & ".bak")

                                        My.Application.DoEvents()

                                        strSelectFileNameBackup = ""

                                        '表示をクリア
                                        If Me.InvokeRequired Then
                                            ' On a worker thread InvokeRequired is true, and the
                                            ' update runs synchronously on the UI thread; the
                                            ' direct call covers a body that happens to run on the
                                            ' UI thread.
                                            Me.Invoke(Invoke_FilesUpdate_StateBackup, intF, strUpdateBackup, colPenBackup, strSelectFileNameBackup, colFileStateColor)
                                        Else
                                            Direct_FilesUpdate_StateBackup(intF, strUpdateBackup, colPenBackup, strSelectFileNameBackup, colFileStateColor)
                                        End If

                                        My.Application.DoEvents()

                                    Catch ex As Exception
                                        'バックアップ削除失敗
                                        strUpdateBackup = "削除失敗"
                                        colPenBackup = Drawing.Color.Red

                                        If Me.InvokeRequired Then
                                            Me.Invoke(Invoke_FilesUpdate_State, intF, strUpdateBackup, colPenBackup)
                                        Else
                                            Direct_FilesUpdate_State(intF, strUpdateBackup, colPenBackup)
                                        End If

                                    End Try
                                End If
                            End If

                            'どこまで更新したかをセット
                            Interlocked.Increment(G_WaitMT_Value)

                            ' Each iteration has already bumped the shared progress with
                            ' Interlocked.Increment and then passes its ParallelLoopState to
                            ' WaitMessageBox_Multithread.
                            WaitMessageBox_Multithread(plsParallelForState)

                        End Sub)
                End Sub)
            ' The UI thread pumps messages with DoEvents until the task finishes instead of
            ' blocking on it. A blocking wait would keep the queued BeginInvoke and Invoke calls
            ' from running, and workers waiting in EndInvoke or Invoke would never return.
            Do Until tskHandle.IsCompleted
                My.Application.DoEvents()
            Loop

            Dim bleCanInvalidateVisual As Boolean = False
            Dim bleCanRefreshRowLoaded As Boolean = False
            ' Called only after the task has completed, with both flags passed as False.
            mdlMain_MultiThread_Mark(bleCanInvalidateVisual, bleCanRefreshRowLoaded)


        End If
    End Sub
    ''' <summary>
    ''' Registers the combo box text as a new file extension. It is rejected when blank, when
    ''' mdlMain_ExtensionCheck fails, or when it matches an existing item after trimming. Otherwise
    ''' it is appended to the combo box, G_TssStr_FileExtensionList is rebuilt from the combo items
    ''' in the same order, and the new text becomes G_TssStr_FileExtensionSelect.
    ''' </summary>
    Private Sub ButtonExtensionSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonExtensionSave.Click

        PfrmProcesName = "拡張子の登録"  'フォーム内のプロセス名を記録
        'ステータスバーのラベル初期化
        TssBar_PutMessageDef()

        Try

            Dim intX As Integer
            ' Assigning Nothing to an Integer gives 0.
            Dim intCount As Integer = Nothing

            '入力が空なら抜ける
            If Trim(ComboBoxExtension.Text) = "" Then
                Exit Try

            End If

            '禁止文字が含まれているなら抜ける
            Dim arrPattern As New ArrayList
            ' mdlMain_ExtensionCheck receives the combo box, its text and an empty ArrayList; a
            ' False result ends registration with no message from this handler.
            If Not mdlMain_ExtensionCheck(ComboBoxExtension, ComboBoxExtension.Text, False, arrPattern) Then
                Exit Try
            End If

            'リストにあるなら
            Dim bleList As Boolean = False

            For intX = 0 To ComboBoxExtension.Items.Count - 1
                ' Under Option Compare Text this match ignores case, so ".TXT" counts as a
                ' duplicate of ".txt". The loop keeps scanning after a hit, but the result is the
                ' same.
                If Trim(ComboBoxExtension.Text) = Trim(ComboBoxExtension.Items(intX).ToString) Then
                    bleList = True
                End If
            Next intX

            If bleList Then
                MsgBox("入力した拡張子は既に登録されています。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Try

            End If

            '追加入力された拡張子をリストに追加
            ComboBoxExtension.Items.Add(ComboBoxExtension.Text)
            ' The item just added is the untrimmed text, while the checks above compared trimmed
            ' values. Rebuilding the whole list, rather than appending one entry, keeps
            ' G_TssStr_FileExtensionList index-for-index with the combo items; the delete handler
            ' relies on this when it removes the same index from both.
            G_TssStr_FileExtensionList.Clear()
            For intCount = 0 To ComboBoxExtension.Items.Count - 1
                G_TssStr_FileExtensionList.Add(ComboBoxExtension.Items(intCount).ToString)
            Next intCount
            G_TssStr_FileExtensionSelect = ComboBoxExtension.Text

            '拡張子が登録されたことをステータスバーに表示
            TssBar_PutMessage("拡張子を登録しました。", Nothing)


        Catch ex As Exception
            'エラー発生時の処理
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the first extension whose trimmed text matches the combo box text,
    ''' case-insensitively. G_TssStr_FileExtensionList and the combo items both lose the entry at
    ''' the same index, so the two must already be aligned.
    ''' </summary>
    Private Sub ButtonExtensionLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonExtensionLoad.Click

        PfrmProcesName = "拡張子の削除"  'フォーム内のプロセス名を記録
        'ステータスバーのラベル初期化
        TssBar_PutMessageDef()

        Try

            '入力が空なら抜ける
            If Trim(ComboBoxExtension.Text) = "" Then
                Exit Try

            End If

            Dim bleList As Boolean = False
            For intCount As Integer = 0 To ComboBoxExtension.Items.Count - 1
                'リストにあるなら
                If Trim(ComboBoxExtension.Text) = Trim(ComboBoxExtension.Items(intCount).ToString) Then
                    '確認ダイアログでOKの場合に実行
                    If G_TssStr_DelCleConfirmation = G_TssStr_True Then
                        ' Answering No leaves without removing anything.
                        If MsgBox("入力した拡張子を削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & PfrmProcesName) = vbNo Then
                            Exit Try
                        End If
                    End If
                    G_TssStr_FileExtensionList.RemoveAt(intCount)   'リストから拡張子を削除
                    ComboBoxExtension.Items.RemoveAt(intCount)      'コンボボックスから拡張子を削除

                    ' After removal, the item that moved into the removed slot is selected first;
                    ' when the removed index was above 0, the next step overrides this with the
                    ' item before it. Removing index 2 of 5 leaves 4 items with index 1 selected.
                    ' Removing index 0 of 3 selects the new index 0. Removing the only item clears
                    ' the text.
                    If ComboBoxExtension.Items.Count > intCount Then
                        ComboBoxExtension.SelectedIndex = intCount
                    End If

                    If intCount > 0 Then
                        ComboBoxExtension.SelectedIndex = intCount - 1
                    End If

                    If intCount = 0 And ComboBoxExtension.Items.Count = 0 Then
                        ComboBoxExtension.Text = ""
                    End If

                    ' Stores whatever the combo shows after the selection change, which is empty
                    ' when the list became empty.
                    G_TssStr_FileExtensionSelect = ComboBoxExtension.Text

                    '拡張子が削除されたことをステータスバーに表示
                    TssBar_PutMessage("拡張子を削除しました。", Nothing)
                    Exit Try

                End If
            Next intCount

            ' Every match leaves the loop through Exit Try, so this message is reached only when
            ' no item matched.
            If Not bleList Then
                MsgBox("入力した拡張子は登録されていません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Exit Try

            End If

        Catch ex As Exception
            'エラー発生時の処理
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    ''' <summary>
    ''' Backs up every selected row. After the empty-list check and optional confirmation, it shows
    ''' the wait screen, freezes the list and runs ButtonBackupSub per row. The sequential path is a
    ''' cancellable loop that restores the screen itself. The parallel path stores a Parallel.For
    ''' task in G_TssMultithreadTask and returns with the list still under BeginUpdate, with
    ''' G_TssMultithreadMode and G_TssMultithreadFlag set.
    ''' </summary>
    Private Sub ButtonBackup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonBackup.Click

        PfrmProcesName = "バックアップ"  'フォーム内のプロセス名を記録
        'ステータスバーのラベル初期化
        TssBar_PutMessageDef()

        ' Taken once, so every backup made in this run passes the same time value to FileBackup.
        Dim dtmNow As Date = Date.Now

        'ファイルが存在しなければ抜ける
        If ListViewFiles.Items.Count = 0 Then

            ' These checks run before the Try, so they exit before any wait screen is shown.
            MsgBox("ファイルが存在しません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
            Exit Sub

        End If

        'バックアップ有りの場合は
        If G_TssStr_BackupConfirmation = G_TssStr_True Then
            '確認ダイアログでOKの場合に実行
            If MsgBox("すべてのファイル(チェックボックスがON)をバックアップしてよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & PfrmProcesName) = vbNo Then
                Exit Sub
            End If
        End If

        Try

            '処理中表示の開始
            mdlMain_ScreenWaitTimer(Me, "バックアップ中", True, 0)

            '更新できないファイルは破棄する
            mdlFileIO_CannotDeletefileToKill()

            'バックアップ中のメッセージをステータスバーに表示
            mdlMain_MessageAndCancel("ファイルをバックアップしています。", True)

            'ListViewを一時使用不可能にする（表示の更新を中止）
            ListViewFiles.BeginUpdate()

            'MultiThreading用にカウントを取得
            G_WaitMT_Max = ListViewFiles.Items.Count

            If Not mdlMain_Files_GetMultiThreadingMode() Then

                For intF As Integer = 0 To G_WaitMT_Max - 1

                    ' Passing False makes ButtonBackupSub read the row directly and use its check
                    ' box.
                    ButtonBackupSub(intF, dtmNow, False)

                    'どこまで更新したかをセット
                    G_WaitMT_Value = intF

                    My.Application.DoEvents()

                    'キャンセルボタンが押されていれば
                    If Gble_WaitBarCansel Then
                        Exit For
                    End If

                Next intF

                'マルチスレッドでない場合の終了処理
                intProgramMesPutNo = 0
                ' intProgramMesPutNo is set to 0 here and to 1 in the restore handler before the
                ' same summary call.
                TssBar_ProgramMesPut()

                'ListViewを一時使用可能にして更新(表示の回復)
                ListViewFiles.EndUpdate()
                mdlMain_Screen_Default(Me)

            Else
                ' The task is stored rather than waited on, so this handler returns at once and
                ' the UI thread stays free to service the workers' BeginInvoke and Invoke calls.
                G_TssMultithreadTask = System.Threading.Tasks.Task.Factory.StartNew(Sub()
                                                                                        Tasks.Parallel.For(0,
                                                                                                           G_WaitMT_Max,
                                                                                                           Sub(intF As Integer, plsParallelForState As Tasks.ParallelLoopState)
                                                                                                               ' dtmNow is captured by the lambda, so all parallel
                                                                                                               ' backups share the click's time value.
                                                                                                               ButtonBackupSub(intF, dtmNow, True)
                                                                                                               ' Interlocked keeps the progress count exact when
                                                                                                               ' several workers finish at the same time.
                                                                                                               Interlocked.Increment(G_WaitMT_Value)
                                                                                                               WaitMessageBox_Multithread(plsParallelForState)

                                                                                                           End Sub)
                                                                                    End Sub)
                'マルチスレッドの場合の終了処理
                '終了処理をTimerTssMultithreadに委託
                intProgramMesPutNo = 0
                G_TssMultithreadMode = TssMultithreadMode.lngMultithreadMode_Backup
                G_TssMultithreadFlag = True
            End If

        Catch ex As Exception
            'エラー発生時の処理
            mdlMain_Screen_Default(Me)
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    ''' <summary>
    ''' Backs up one row. It decides whether the row is selected, calls FileBackup with the shared
    ''' time, and writes the outcome and the returned backup path into the row. Each row is counted
    ''' as OK, error or skipped in the shared counters with Interlocked.
    ''' </summary>
    Private Sub ButtonBackupSub(ByRef intF As Integer, ByRef dtmNow As Date, ByRef bleMultiThreading As Boolean)

        Dim strSelectFileName As String = ""
        Dim strBackupFileName As String = ""
        Dim strErr As String = ""
        Dim strUpdateText As String = ""
        Dim colFileStateColor As Color = Nothing

        '処理対象ファイルならば
        Dim bleFileMustDoing As Boolean = False
        If Not bleMultiThreading Then
            ' In sequential mode the row is processed when its check box is ticked.
            strSelectFileName = Direct_FilesSelect_FilenameSwitchOn(intF, G_lvCol.FileName)

            'OLVの列チェックボックスがONか
            '処理対象列をチェックしていない場合にJump
            bleFileMustDoing = ListViewFiles.Items(intF).Checked

        Else
            Dim asyResultf As IAsyncResult
            ' In parallel mode the check box is not read; the row is processed when the name
            ' returned by the FilenameSwitchOn read is non-empty.
            asyResultf = BeginInvoke(BeginInvoke_FilesSelect_FilenameSwitchOn, intF, G_lvCol.FileName)
            strSelectFileName = EndInvoke(asyResultf)

            If strSelectFileName <> "" Then
                bleFileMustDoing = True
            End If
        End If

        If bleFileMustDoing Then
            'バックアップファイル編集
            strBackupFileName = FileBackup(strSelectFileName, dtmNow, strErr)

            'ﾊﾞｯｸｱｯﾌﾟ時の処理
            If strErr <> "" Then
                ' FileBackup reports failure only through strErr; any non-empty text marks the
                ' backup failed and is shown in brackets after ﾊﾞｯｸｱｯﾌﾟ失敗.
                strUpdateText = "ﾊﾞｯｸｱｯﾌﾟ失敗(" & strErr & ")"
                colFileStateColor = Drawing.Color.Red
                'エラー件数を加算
                Interlocked.Increment(G_Wait_OrgError)
            Else
                ' On success the row shows the success text together with the backup file name
                ' that FileBackup returned.
                strUpdateText = "ﾊﾞｯｸｱｯﾌﾟ成功*"
                colFileStateColor = Drawing.SystemColors.WindowText
                'ＯＫ件数を加算
                Interlocked.Increment(G_Wait_OrgOK)
            End If

            If Not bleMultiThreading Then
                'バックアップの状況とフルパスのバックアップファイル名をListViewに表示
                Direct_FilesUpdate_StateBackup(intF, strUpdateText, colFileStateColor, strBackupFileName, Drawing.SystemColors.WindowText)

            Else
                'バックアップの状況とフルパスのバックアップファイル名をListViewに表示
                If Me.InvokeRequired Then
                    ' Row updates from a worker run synchronously on the UI thread through Invoke.
                    Me.Invoke(Invoke_FilesUpdate_StateBackup, intF, strUpdateText, colFileStateColor, strBackupFileName, Drawing.SystemColors.WindowText)
                Else
                    Direct_FilesUpdate_StateBackup(intF, strUpdateText, colFileStateColor, strBackupFileName, Drawing.SystemColors.WindowText)
                End If

            End If
        Else
            'スキップ件数を加算
            Interlocked.Increment(G_Wait_FLskip)
        End If

    End Sub

    Private Sub ButtonRestoration_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonRestoration.Click

        PfrmProcesName = "ファイルの復元"  'フォーム内のプロセス名を記録
        'ステータスバーのラベル初期化
        TssBar_PutMessageDef()

        'ファイルが存在しなければ抜ける
        If ListViewFiles.Items.Count = 0 Then

            MsgBox("ファイルが存在しません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
            Exit Sub

        End If

        '復元有りの場合は
        If G_TssStr_RestorationConfirmation = G_TssStr_True Then
            '確認ダイアログでOKの場合に実行
            If MsgBox("すべてのファイル(チェックボックスがON)を復元してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & PfrmProcesName) = vbNo Then
                Exit Sub
            End If
        End If

        Try

            'マルチスレッドに渡すため
            Dim intMaxCol As Integer

            '処理中表示の開始
            mdlMain_ScreenWaitTimer(Me, "ファイル復元中", True, 0)

            '更新できないファイルは破棄する
            mdlFileIO_CannotDeletefileToKill()

            'ﾌｧｲﾙ復元処理中のメッセージをステータスバーに表示
            mdlMain_MessageAndCancel("ファイルを復元しています。", True)

            'ListViewを一時使用不可能にする（表示の更新を中止）
            ListViewFiles.BeginUpdate()

            ' The last column index is computed on the UI thread before any worker starts and is
            ' passed to each row call.
            intMaxCol = ListViewFiles.Columns.Count - 1

            'MultiThreading用にカウントを取得
            G_WaitMT_Max = ListViewFiles.Items.Count

            If Not mdlMain_Files_GetMultiThreadingMode() Then

                For intF As Integer = 0 To G_WaitMT_Max - 1

                    ' The final False selects the check-box rule rather than the replace-result
                    ' rule in ButtonRestoration_Sub.
                    ButtonRestoration_Sub(intF, intMaxCol, False, False)

                    'どこまで更新したかをセット
                    G_WaitMT_Value = intF

                    My.Application.DoEvents()

                    'キャンセルボタンが押されていれば
                    If Gble_WaitBarCansel Then
                        ' The cancel flag is checked after each row; rows not yet reached keep
                        ' their previous state.
                        Exit For
                    End If

                Next intF

                'マルチスレッドでない場合の終了処理
                intProgramMesPutNo = 1
                TssBar_ProgramMesPut()

                'ListViewを一時使用可能にして更新(表示の回復)
                ListViewFiles.EndUpdate()
                ' The screen is restored before LoadPreview, so the preview reload follows the
                ' redraw.
                mdlMain_Screen_Default(Me)

                '復元ファイル(_BAM)を読み込む
                LoadPreview()

            Else
                G_TssMultithreadTask = System.Threading.Tasks.Task.Factory.StartNew(Sub()
                                                                                        Tasks.Parallel.For(0,
                                                                                                           G_WaitMT_Max,
                                                                                                           Sub(intF As Integer, plsParallelForState As Tasks.ParallelLoopState)
                                                                                                               ' Workers call the same routine with the
                                                                                                               ' multithreading flag set, so all ListView access
                                                                                                               ' inside it goes through BeginInvoke or Invoke.
                                                                                                               ButtonRestoration_Sub(intF, intMaxCol, True, False)
                                                                                                               Interlocked.Increment(G_WaitMT_Value)
                                                                                                               WaitMessageBox_Multithread(plsParallelForState)
                                                                                                           End Sub)
                                                                                    End Sub)
                'マルチスレッドの場合の終了処理
                '終了処理をTimerTssMultithreadに委託
                intProgramMesPutNo = 1
                G_TssMultithreadMode = TssMultithreadMode.lngMultithreadMode_Backup
                G_TssMultithreadFlag = True
            End If

        Catch ex As Exception
            'エラー発生時の処理
            mdlMain_Screen_Default(Me)
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    ''' <summary>
    ''' Restores one row and reports it. With bleReplaceRestoration False, a row is taken when its
    ''' check box is ticked (sequential) or its FilenameSwitchOn read is non-empty (parallel). With
    ''' True, a row is taken only when its replace-result cell has text, and G_WaitMT_Value is
    ''' lowered by one for each such row. Every path ends at NextF3, where bleCanDo chooses between
    ''' a state-only update and a full result, code page and line-ending update.
    ''' </summary>
    Private Sub ButtonRestoration_Sub(ByRef intF As Integer, ByRef intMaxCol As Integer, ByRef bleMultiThreading As Boolean, ByRef bleReplaceRestoration As Boolean)

        Dim strSelectFileName As String = ""
        Dim strSelectFileNameBackup As String = ""
        Dim strErr As String = ""
        Dim bleCanDo As Boolean = False

        Dim strUpdateResult As String = ""
        Dim colPenResult As System.Drawing.Color = Nothing
        Dim ClolCP As System.Drawing.Color = Nothing
        Dim ClolCrLf As System.Drawing.Color = Nothing

        Dim strUpdateCP As String = ""
        Dim strUpdateCrLf As String = ""

        '処理対象ファイルならば
        Dim bleFileMustDoing As Boolean = False

        If Not bleMultiThreading Then
            strSelectFileName = Direct_FilesSelect_FilenameSwitchOn(intF, G_lvCol.FileName)
            strSelectFileNameBackup = Direct_FilesSelect_Text(intF, G_lvCol.FileBackup)

            If Not bleReplaceRestoration Then
                bleFileMustDoing = ListViewFiles.Items(intF).Checked
            Else
                strUpdateResult = Direct_FilesSelect_Text(intF, G_lvCol.TextReplaceResult)
                If strUpdateResult <> "" Then
                    ' Sequential mode runs on the UI thread, so a plain decrement is used here;
                    ' the parallel branch uses Interlocked.Decrement.
                    G_WaitMT_Value -= 1
                    bleFileMustDoing = True

                End If
            End If

        Else
            Dim asyResultf As IAsyncResult
            asyResultf = BeginInvoke(BeginInvoke_FilesSelect_FilenameSwitchOn, intF, G_lvCol.FileName)
            strSelectFileName = EndInvoke(asyResultf)
            asyResultf = BeginInvoke(BeginInvoke_FilesSelect_Text, intF, G_lvCol.FileBackup)
            strSelectFileNameBackup = EndInvoke(asyResultf)

            If Not bleReplaceRestoration Then
                If strSelectFileName <> "" Then
                    bleFileMustDoing = True
                End If
            Else
                asyResultf = BeginInvoke(BeginInvoke_FilesSelect_Text, intF, G_lvCol.TextReplaceResult)
                strUpdateResult = EndInvoke(asyResultf)

                If strUpdateResult <> "" Then
                    Interlocked.Decrement(G_WaitMT_Value)
                    bleFileMustDoing = True

                End If
            End If

        End If

        If bleFileMustDoing Then

            'バックアップファイルがあるなら
            If strSelectFileNameBackup <> "" Then

                'バックアップファイルがあるなら
                If System.IO.File.Exists(strSelectFileName & ".bak") Then

                    '復元
                    If FileRestoration(strSelectFileName, strErr) Then

                        ' FileRestoration returns True on success and fills strErr on failure;
                        ' that text is shown inside the brackets of 復元失敗.
                        strUpdateResult = "復元成功"
                        colPenResult = Drawing.SystemColors.WindowText

                        '復元後CodePageを取得
                        If G_TssStr_FileCodePagePut = G_TssStr_True Then

                            Dim bleDecodeError As Boolean = False
                            Dim strDecodeErrorStr As String = ""
                            ' With the code page option on, the restored file is examined. A
                            ' result of 0 marks the code page red and skips line-ending detection.
                            ' A non-zero result uses the normal colour, and only a positive
                            ' result, with the line-ending option on, also fills strUpdateCrLf.
                            Dim intGetCP As Integer = mdlTssEngine_GetFileCodePage(strSelectFileName, strUpdateCP, strDecodeErrorStr, bleDecodeError)

                            If intGetCP = 0 Then
                                ClolCP = Drawing.Color.Red
                            Else
                                ClolCP = Drawing.SystemColors.WindowText

                                ' The line-ending colour copies the code page colour before any
                                ' change, and bleDecodeError is checked only inside the
                                ' line-ending branch; a decode error therefore turns only the code
                                ' page cell orange.
                                ClolCrLf = ClolCP
                                If G_TssStr_FileCrLfPut = G_TssStr_True Then
                                    If intGetCP > 0 Then
                                        mdlTssEngine_GetFileCrLf(strSelectFileName, Nothing, intGetCP, strDecodeErrorStr, strUpdateCrLf)

                                        If bleDecodeError Then
                                            ClolCP = Drawing.Color.Orange
                                        End If
                                    End If
                                End If
                            End If

                        End If

                        'ＯＫ件数を加算
                        Interlocked.Increment(G_Wait_OrgOK)
                    Else
                        strUpdateResult = "復元失敗(" & strErr & ")"
                        colPenResult = Drawing.Color.Red
                        ' bleCanDo True sends this row to the state-only update at NextF3.
                        bleCanDo = True
                        'エラー件数を加算
                        Interlocked.Increment(G_Wait_OrgError)
                        GoTo NextF3
                    End If
                Else
                    'バックアップ無し
                    strUpdateResult = "ﾊﾞｯｸｱｯﾌﾟ無し"
                    ' The same no-backup text appears whether the .bak file is missing here or the
                    ' backup column is empty below, and both count as errors.
                    colPenResult = Drawing.Color.Red
                    bleCanDo = True
                    'エラー件数を加算
                    Interlocked.Increment(G_Wait_OrgError)
                    GoTo NextF3

                End If
            Else
                'バックアップ無し
                strUpdateResult = "ﾊﾞｯｸｱｯﾌﾟ無し"
                colPenResult = Drawing.Color.Red
                bleCanDo = True
                'エラー件数を加算
                Interlocked.Increment(G_Wait_OrgError)
                GoTo NextF3

            End If
        Else
            'スキップ件数を加算
            If Not bleReplaceRestoration Then
                ' Unselected rows are counted as skipped. In check-box mode they show 復元無視 in
                ' orange; in replace-result mode they show 置換未実行 in the normal colour.
                strUpdateResult = "復元無視"
                colPenResult = Drawing.Color.Orange
                bleCanDo = True
            Else
                strUpdateResult = "置換未実行"
                colPenResult = Drawing.SystemColors.WindowText
                bleCanDo = True

            End If
            Interlocked.Increment(G_Wait_FLskip)
            GoTo NextF3
        End If

' Every path reaches this label with strUpdateResult and colPenResult set, so the display update
' is written once for all outcomes.
NextF3:

        If Not bleMultiThreading Then
            If Not bleCanDo Then

                ' Only a successful restore arrives with bleCanDo False, so only it writes the
                ' result together with the code page and line-ending cells. When the code page
                ' option is off, those values still hold their initial empty values.
                Direct_FilesUClear_ResultCodePage(intF, strUpdateResult, colPenResult, strUpdateCP, ClolCP, strUpdateCrLf, ClolCrLf)

            Else
                '復元ステータスとファイルの色をListViewに表示
                Direct_FilesUpdate_State(intF, strUpdateResult, colPenResult)
            End If
        Else
            If Not bleCanDo Then
                If Me.InvokeRequired Then
                    ' From a worker thread the update runs synchronously on the UI thread through
                    ' Invoke.
                    Me.Invoke(Invoke_FilesUClear_ResultCodePage, intF, strUpdateResult, colPenResult, strUpdateCP, ClolCP, strUpdateCrLf, ClolCrLf)
                Else
                    Direct_FilesUClear_ResultCodePage(intF, strUpdateResult, colPenResult, strUpdateCP, ClolCP, strUpdateCrLf, ClolCrLf)
                End If
            Else
                '復元ステータスとファイルの色をListViewに表示
                If Me.InvokeRequired Then
                    Me.Invoke(Invoke_FilesUpdate_State, intF, strUpdateResult, colPenResult)
                Else
                    Direct_FilesUpdate_State(intF, strUpdateResult, colPenResult)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shows frmSpecialOperation modally with this form as owner and disposes it once the dialog
    ''' closes. Because it is the default form instance, the next access to frmSpecialOperation
    ''' yields a new form.
    ''' </summary>
    Private Sub ButtonSpecialOperation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSpecialOperation.Click

        PfrmProcesName = "特殊操作"  'フォーム内のプロセス名を記録
        'ステータスバーのラベル初期化
        TssBar_PutMessageDef()

        Try
            frmSpecialOperation.ShowDialog(Me)

            frmSpecialOperation.Dispose()

        Catch ex As Exception
            'エラー発生時の処理
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    Private Sub ButtonSite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSite.Click

        PfrmProcesName = "公式サイトを開く"  'フォーム内のプロセス名を記録
        'ステータスバーのラベル初期化
        TssBar_PutMessageDef()

        Try
            ' Process.Start with a web address hands it to the shell, which opens it in the
            ' default browser; the status bar is reset only when that call succeeds.
            System.Diagnostics.Process.Start("https://tool.example/")
            TssBar_PutMessageDef()

        Catch ex As Exception
            'エラー発生時の処理
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
#End Region
#Region "コンテキストメニュー 操作／クリック イベント処理"
    ''' <summary>
    ''' Opens the file named in the selected row's file-name column through ModulePopup_FileTssOpen;
    ''' any failure is reported by mdlMain_Error under this handler's process name.
    ''' </summary>
    Private Sub ConMenu_FileTssOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ConMenu_FileTssOpen.Click

        PfrmProcesName = "ファイルをTextSS.netで開く"  'フォーム内のプロセス名を記録

        Try
            Dim strSelectFileName As String = mdlListView_Files_GetSelectItemColFileName(ListViewFiles, G_lvCol.FileName)
            ModulePopup_FileTssOpen(strSelectFileName)

        Catch ex As Exception
            'エラー発生時の処理
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    ''' <summary>
    ''' Works like the handler above, but passes the selected file name to
    ''' ModulePopup_FileNotePadOpen.
    ''' </summary>
    Private Sub ConMenu_FileNotePadOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ConMenu_FileNotePadOpen.Click

        PfrmProcesName = "ファイルをメモ帳で開く"  'フォーム内のプロセス名を記録

        Try
            Dim strSelectFileName As String = mdlListView_Files_GetSelectItemColFileName(ListViewFiles, G_lvCol.FileName)
            ModulePopup_FileNotePadOpen(strSelectFileName)

        Catch ex As Exception
            'エラー発生時の処理
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

#End Region
#Region "コントロール 個別設定"
#End Region

End Class
