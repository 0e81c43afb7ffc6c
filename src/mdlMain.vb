' Shared helpers for the application's forms: they build the title and version text, load the
' window icon, run a wait screen with taskbar progress, check semicolon-separated extension lists,
' count line breaks, find the program registered to open a file type, and switch forms with an
' optional fade. The wait screen needs two calls in order. mdlMain_ScreenWaitTimer disables the
' calling form, resets counters and flags, records the start time and starts frm1Files' refresh
' timer. mdlMain_Screen_Default must then stop that timer, finish the bar, optionally report time
' and memory, and re-enable the form. The two share state through Gwat_StartDT,
' Gble_WaitBarCansel, G_WaitScreenMode and similar fields, so a second start before the finish
' overwrites the first run's start time and counters.
Option Compare Text

Imports System.IO

''' <summary>
''' Option Compare Text makes every = and &lt;&gt; between strings here case-insensitive, including
''' the process-name match and the extension checks.
''' </summary>
Module mdlMain

    ''' <summary>
    ''' Holds the label of the routine now running, which becomes part of message box titles;
    ''' mdlMain_Error and mdlMain_ExtensionCheck overwrite it on entry.
    ''' </summary>
    Dim frmProcesName As String = ""

    '待機中に出すMessageBoxの有無の抑制
    Public Gble_WaitMessageBox As Boolean

    ''' <summary>
    ''' Set to the start time by mdlMain_ScreenWaitTimer and reset to Nothing (DateTime.MinValue) by
    ''' mdlMain_Screen_Default. MinValue means no run is being timed, and then no time report is
    ''' shown.
    ''' </summary>
    Public Gwat_StartDT As DateTime
    ''' <summary>
    ''' Cleared at the start of each wait. While it is True, mdlMain_Screen_Default skips filling
    ''' the bar and skips the time report.
    ''' </summary>
    Public Gble_WaitBarCansel As Boolean
    ''' <summary>
    ''' Builds the window title from the assembly name plus an evaluation suffix. ProductVersion
    ''' must be at least nine characters long, or Substring throws.
    ''' </summary>
    Public Function TextSSnet_FormTitle() As String
        Dim ver As String = Application.ProductVersion.Substring(0, 4)
        Dim subver As String = Application.ProductVersion.Substring(8, 1)

        ' A ninth character of "0" marks a release build, so no suffix is added.
        If subver = "0" Then
            subver = ""
        Else
            subver = "  (評価版 " & ver & "β" & subver & ")"
        End If

        TextSSnet_FormTitle = My.Application.Info.AssemblyName & subver

    End Function
    ''' <summary>
    ''' objForm is late-bound, so any object with an Icon property is accepted.
    ''' </summary>
    Public Sub mdlMain_IconSet(ByVal objForm As Object)

        '-----自分自身の実行ファイルからアイコン読み込み
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        ' The resource name must match the embedded icon's full manifest name exactly.
        Dim fs As System.IO.Stream = asm.GetManifestResourceStream( _
                            "TextSS.net.textss_icon.ico")
        Dim ico As New System.Drawing.Icon(fs)
        fs.Close()
        objForm.Icon = ico

    End Sub
    ''' <summary>
    ''' Opens the wait screen and must be paired with mdlMain_Screen_Default. intScreenMode selects
    ''' which main form's taskbar button shows progress: 0 or 2 selects frm1Files and 1 selects
    ''' frm3Beginning. bleTime controls whether the remaining-time labels are shown.
    ''' </summary>
    Public Sub mdlMain_ScreenWaitTimer(ByVal objForm As Object, ByVal strTitle As String, ByVal bleTime As Boolean, ByVal intScreenMode As Integer)
        frmWait.LabelTitle.Text = strTitle
        frmWait.LabelMultiThread.Visible = False
        G_WaitScreenMode = intScreenMode
        ' Counters are reset before anything is shown, so the refresh timer never reads values
        ' from an earlier run.
        mdlMain__ScreenWaitTimerVariableInit()
        Try
            'Windows7 の　タスクバー　プログレス
            G_WaitTaskbarProgress = True
            ' The inner Try swallows failures of the taskbar calls. G_WaitTaskbarProgress
            ' therefore stays True even if they fail, and only a failure outside this block clears
            ' it.
            Try
                mdlWindows7API_TaskbarSetProgressState_Indeterminate(objForm.Handle)
                Select Case G_WaitScreenMode
                    Case 0, 2
                        mdlWindows7API_TaskbarSetProgressState_Indeterminate(frm1Files.Handle)
                        frm1Files.Refresh()
                    Case 1
                        mdlWindows7API_TaskbarSetProgressState_Indeterminate(frm3Beginning.Handle)
                        frm3Beginning.Refresh()
                End Select

            Catch ex As Exception
            End Try
            Application.DoEvents()

        Catch ex As Exception

            G_WaitTaskbarProgress = False
        End Try

        ' The calling form is disabled so it takes no input while the work runs;
        ' mdlMain_Screen_Default re-enables it.
        objForm.Enabled = False
        Gble_WaitBarCansel = False
        Gble_WaitMessageBox = False

        Cursor.Current = Cursors.WaitCursor


        ' Masking with Int32.MaxValue clears the sign bit, so the tick value stays non-negative
        ' after TickCount wraps past Int32.MaxValue. mdlMain_SystemWait uses the same masking.
        G_WaitTimeStart = System.Environment.TickCount And Int32.MaxValue
        G_WaitTime2 = G_WaitTimeStart

        Gwat_StartDT = DateTime.Now
        If bleTime = False Then
            ' Without timing, the start tick is zeroed, which presumably lets the refresh code
            ' tell that no remaining-time estimate is wanted.
            G_WaitTimeStart = Nothing
            frmWait.LabelNokori1.Visible = False
            frmWait.LabelNokori2.Visible = False
        Else

            frmWait.LabelNokori1.Visible = True
            frmWait.LabelNokori2.Visible = True
        End If
        frmWait.ProgressBar1.Minimum = 0
        ' A range of 0..1 with value 0 is just a placeholder until real counts arrive through
        ' G_WaitMT_Value and G_WaitMT_Max.
        frmWait.ProgressBar1.Maximum = 1
        frmWait.ProgressBar1.Value = 0
        frmWait.ProgressBar1.Visible = True
        ' frmWait is shown modeless with objForm as its owner, so it stays above that form while
        ' control returns to the caller.
        frmWait.Show(objForm)
        Application.DoEvents()

        G_WaitMT_Value = 0
        G_WaitMT_Max = 0
        'プログレス初期化（してみる）
        frm1Files.TimerWaitBerRefresh.Interval = 200
        ' The refresh timer lives on frm1Files whatever intScreenMode is, so it is also stopped
        ' there in mdlMain_Screen_Default.
        frm1Files.TimerWaitBerRefresh.Start()

    End Sub


    Public Sub mdlMain__ScreenWaitTimerVariableInit()

        ' The file count is stored as the last index (count minus one). An empty list gives -1.
        G_Wait_FilesCount = frm1Files.ListViewFiles.Items.Count - 1
        G_Wait_CPerror = 0
        G_Wait_CPwarning = 0
        G_Wait_FLskip = 0

        G_Wait_OrgError = 0
        G_Wait_OrgWarning = 0
        G_Wait_OrgOK = 0
        G_Wait_OrgNone = 0

    End Sub

    ''' <summary>
    ''' Closes the wait screen that mdlMain_ScreenWaitTimer opened, and returns control and the
    ''' cursor to objForm.
    ''' </summary>
    Public Sub mdlMain_Screen_Default(ByVal objForm As Object)

        frm1Files.TimerWaitBerRefresh.Stop()

        ' Waits one timer interval (200 ms as set at start) while pumping messages, after the
        ' refresh timer has been stopped.
        mdlMain_SystemWait(frm1Files.TimerWaitBerRefresh.Interval)


        Application.DoEvents()

        ' A cancelled run skips forcing the bar and taskbar to 100%, so the display is not shown
        ' as complete.
        If Gble_WaitBarCansel = False Then

            'Windows7 の　タスクバー　プログレス
            If G_WaitTaskbarProgress Then
                Try
                    Select Case G_WaitScreenMode
                        Case 0, 2
                            mdlWindows7API_TaskbarSetProgressValue(100, 100, frm1Files.Handle)
                            frm1Files.Refresh()

                        Case 1
                            mdlWindows7API_TaskbarSetProgressValue(100, 100, frm3Beginning.Handle)
                            frm3Beginning.Refresh()
                    End Select

                Catch ex As Exception
                End Try
                Application.DoEvents()

            End If

            frmWait.ProgressBar1.Value = frmWait.ProgressBar1.Maximum
            frmWait.ProgressBar1.Refresh()
            frmWait.Refresh()
            Application.DoEvents()

        End If

        ' The report needs three things: a recorded start time (not MinValue), no cancel, and the
        ' processing-time option set to G_TssStr_True.
        If Gwat_StartDT <> Nothing And Gble_WaitBarCansel = False And G_TssStr_PutProcessingTime = G_TssStr_True Then
            'メモリの計測
            Dim PmemMsg As String
            Dim Pmem As Long
            PmemMsg = "不明"

            Try
                Dim p As System.Diagnostics.Process
                Dim ps As System.Diagnostics.Process()
                Dim ep As String

                ps = System.Diagnostics.Process.GetProcesses()

                For Each p In ps
                    ep = System.IO.Path.GetFileName(Application.ExecutablePath)
                    ' The executable file name minus its last four characters (for example
                    ' "app.exe" becomes "app") is compared with each process name. The match
                    ' ignores case because of Option Compare Text. If several processes share the
                    ' name, the first one found is used.
                    If p.ProcessName = ep.Substring(0, ep.Length - 4) Then
                        ' Working set bytes are divided by 1024 with integer division. For
                        ' example, 52,428,800 bytes gives 51,200 and shows as "51,200Kb". If no
                        ' process matches or enumeration fails, the message stays "不明".
                        Pmem = CLng(p.WorkingSet64 \ 1024)
                        PmemMsg = Pmem.ToString("#,##0") & "Kb"
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try

            Dim PTimeMsg As Date
            PTimeMsg = (DateTime.Now - Gwat_StartDT).ToString

            MsgBox("直前の作業時間をお知らせします。" & vbCrLf & _
                   "開始時間  " & Gwat_StartDT.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & _
                   "終了時間  " & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & _
                   "処理時間  " & PTimeMsg.ToString("HH:mm:ss") & vbCrLf & _
                   "ﾒﾓﾘ使用量 " & PmemMsg, _
                   MsgBoxStyle.Information, G_Title & "処理時間の表示")

        End If
        ' Clearing the start time means a later mdlMain_Screen_Default call without a new start
        ' shows no report.
        Gwat_StartDT = Nothing

        System.Windows.Forms.Cursor.Current = Cursors.Default

        If G_WaitTaskbarProgress Then
            Try
                'Windows7 の　タスクバー　プログレス
                Select Case G_WaitScreenMode
                    Case 0, 2
                        mdlWindows7API_TaskbarSetProgressState_NoProgress(frm1Files.Handle)
                    Case 1
                        mdlWindows7API_TaskbarSetProgressState_NoProgress(frm3Beginning.Handle)
                End Select
            Catch ex As Exception

            End Try

        End If

        ' The multithread flag is cleared on every exit from the wait screen, whether the run was
        ' cancelled or not.
        G_TssMultithreadFlag = False

        ' The form is re-enabled before frmWait closes and before Activate, so focus can return to
        ' it.
        objForm.Enabled = True

        ' The owner is detached before Close and Dispose, so the owner form no longer references
        ' the disposed wait form.
        frmWait.Owner = Nothing
        frmWait.Close()
        frmWait.Dispose()


        objForm.Activate()


    End Sub
    ''' <summary>
    ''' Updates the wait screen's message text and the visibility of its cancel button. DoEvents
    ''' lets the change paint while the caller keeps working on the UI thread.
    ''' </summary>
    Public Sub mdlMain_MessageAndCancel(ByVal strMessage As String, ByVal bleCancelBtn As Boolean)
        frmWait.LabelMessage.Text = strMessage
        frmWait.ButtonCansel.Visible = bleCancelBtn

        Application.DoEvents()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Shows either the CPU count or "single-thread" on the wait screen. The ByRef arguments are
    ''' only read, never written back.
    ''' </summary>
    Public Sub mdlMain_MultiThread_Mark(ByRef bleMultiThreadMarkVisible As Boolean, ByRef bleWarningOff As Boolean)

        Try
            frmWait.LabelMultiThread.Text = String.Format("multi-thread (CPU x {0})", mdlMain_GetCpu())
            frmWait.LabelMultiThread.Visible = bleMultiThreadMarkVisible
            ' With the warning off, the label is greyed out and its text is replaced, so the CPU
            ' count text set just above is discarded.
            frmWait.LabelMultiThread.Enabled = Not bleWarningOff
            If bleWarningOff Then
                frmWait.LabelMultiThread.Text = "single-thread"
            End If
        Catch ex As Exception

        End Try

        Application.DoEvents()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Returns Environment.ProcessorCount, or 1 if reading it throws.
    ''' </summary>
    Public Function mdlMain_GetCpu() As Integer
        Try
            Dim PoCpu As Integer = Environment.ProcessorCount
            Return PoCpu
        Catch ex As Exception
        End Try
        mdlMain_GetCpu = 1
    End Function
    ''' <summary>
    ''' Shows an exception in frmError with the routine name, the message and the assembly version,
    ''' and logs it when the error-log option is on. If building or showing that dialog fails, a
    ''' plain MsgBox with the full exception text is shown instead.
    ''' </summary>
    Public Sub mdlMain_Error(ByRef objForm As Object, ByRef ex As Exception, ByRef strSyoriName As String)
        frmProcesName = "エラー表示処理"

        Try

            frmError.Text = G_Title & "例外エラーが発生しました"
            ' Double quotes in the exception message become single quotes before display and
            ' logging.
            frmError.TextBoxError.Text = _
                "処理：" & strSyoriName & vbCrLf & vbCrLf & _
                ex.Message.Replace("""", "'") & vbCrLf & vbCrLf & _
                My.Application.Info.AssemblyName & _
                " Ver " & System.Windows.Forms.Application.ProductVersion & vbCrLf
            If G_TssStr_ErrorLog = G_TssStr_True Then
                mdlFileIO_ErrorLogSave(ex, strSyoriName, "")
            End If
            frmError.ShowDialog(objForm)
            frmError.Dispose()

        Catch ex1 As Exception
            MsgBox(ex1.Message & vbCrLf & "詳細" & vbCrLf & ex1.ToString, MsgBoxStyle.Exclamation, G_Title & frmProcesName)

        End Try

    End Sub

    ''' <summary>
    ''' Checks a semicolon-separated extension list and, on success, replaces arrExtension with the
    ''' split items. For example, " .txt;.log; " becomes ".txt;.log" and then [".txt", ".log"], and
    ''' the result is True. Each failure shows a message (except blank input when bleBrankErrMsg is
    ''' False), focuses objForm and returns False.
    ''' </summary>
    Public Function mdlMain_ExtensionCheck(ByVal objForm As Object, ByVal steExtension As String, ByVal bleBrankErrMsg As Boolean, ByRef arrExtension As ArrayList) As Boolean
        frmProcesName = "拡張子入力欄"

        Try
            steExtension = steExtension.Trim

            '拡張子未入力（強制的なエラーメッセージなし）in StringSet
            If steExtension = "" Then
                If bleBrankErrMsg Then
                    MsgBox("拡張子は必ず指定してください。", MsgBoxStyle.Exclamation, G_Title & frmProcesName)
                    objForm.Focus()
                    Return False
                Else
                    Return False
                End If
            ElseIf steExtension.IndexOf(",") >= 0 Then
                MsgBox("拡張子にカンマ , は使用できません。区切り文字はセミコロン ; を使用してください。", MsgBoxStyle.Exclamation, G_Title & frmProcesName)
                objForm.Focus()
                Return False
            ElseIf steExtension.IndexOf(".") < 0 Then
                MsgBox("拡張子にドット . は最低１つ必要です。", MsgBoxStyle.Exclamation, G_Title & frmProcesName)
                objForm.Focus()
                Return False
            End If

            ' Only one trailing semicolon is removed. With ".txt;;", the split leaves an empty
            ' last item, which the blank-item check below rejects.
            If Right(steExtension, 1) = ";" Then
                '最後に;がついたら削除
                steExtension = steExtension.Substring(0, steExtension.Length - 1)
            End If

            ' Clear empties the list object the caller passed before the ByRef variable is pointed
            ' at a new ArrayList. Any other reference to the old list therefore also sees it
            ' empty.
            arrExtension.Clear()
            '拡張子分割
            arrExtension = New ArrayList(steExtension.Split(";"))

            Dim arrinvalidChar As Char() = Path.GetInvalidFileNameChars

            '禁止文字の有無
            For ii As Integer = 0 To arrExtension.Count - 1
                If arrExtension(ii).ToString = "" Or arrExtension(ii).ToString.Trim = "" Then
                    MsgBox("拡張子 " & (ii + 1).ToString & " 個目　空欄は指定できません。", MsgBoxStyle.Exclamation, G_Title & frmProcesName)
                    objForm.Focus()
                    Return False
                Else
                    For Each strChar As Char In arrinvalidChar
                        If arrExtension(ii).ToString.IndexOf(strChar) <> -1 Then
                            ' * and ? are allowed even though they are invalid in file names, so
                            ' items such as ".tx?" pass as patterns.
                            If strChar <> "*" And strChar <> "?" Then
                                MsgBox("拡張子 " & (ii + 1).ToString & " 個目　無効な文字が含まれています。", MsgBoxStyle.Exclamation, G_Title & frmProcesName)
                                objForm.Focus()
                                Return False
                            End If
                        End If
                    Next
                End If
            Next

            Return True
        Catch ex As Exception

            mdlMain_Error(objForm, ex, frmProcesName)
            objForm.Focus()
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Builds the encoding text for the status bar. Only modes 0 (automatic) and 2 (manual code
    ''' page) are handled. Any other mode leaves both ByRef outputs exactly as the caller passed
    ''' them.
    ''' </summary>
    Public Sub mdlMain_TssBar_TextEncodingPut(ByRef strTextEnc As String, ByRef strEncMode As String)

        Select Case G_TssInt_EncodingMode
            Case 0
                '自動選択
                strTextEnc = "Get Encoding Auto"
                Select Case G_TssInt_EncodingMode1_MetaOption
                    Case 0
                        strEncMode = " Meta tag -> TextSS.net"
                    Case 1
                        strEncMode = " Meta tag Only"
                    Case 2
                        strEncMode = " TextSS.net -> Meta tag"
                    Case 3
                        strEncMode = " TextSS.net Only"
                    Case 4
                        strEncMode = " TextSS.net = Meta tag"
                End Select
                ' A MetaMode of 0 overrides the option-based text chosen above.
                If G_TssInt_EncodingMode1_MetaMode = 0 Then
                    'Meta 参照しない場合
                    strEncMode = " TextSS.net Only"
                End If
            Case 2
                '文字コード指定　言語　code
                strTextEnc = "Manual Encoding (" & G_TssInt_EncodingMode3_Code.ToString & ")"
                ' The code page is looked up as a string in the CodePage list, and the item at the
                ' same index in the WebName list is used, so the two lists must stay
                ' index-aligned.
                strEncMode = " " & G_TssStrRef_EncodingOsAllList_WebName(G_TssStrRef_EncodingOsAllList_CodePage.IndexOf(G_TssInt_EncodingMode3_Code.ToString))
        End Select

    End Sub

    ''' <summary>
    ''' Closes and disposes the assist form at shutdown; any exception, such as one thrown when that
    ''' form is not open, is ignored.
    ''' </summary>
    Public Sub mdlMain_EndAssist()
        Try
            '終了時にアシストフォームを表示していたら
            frmAssist.Close()
            frmAssist.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes a two-line count summary into objLabelCount. CRLF pairs are first replaced by one "Z"
    ''' each, so they are counted once and kept out of the lone CR and LF counts. Worked example:
    ''' "a\r\nb\rc\n" (length 7) gives CrLf 1 and a length of 6. Removing the lone CR gives Cr 1 and
    ''' a length of 5. The character figure is that length taken before lone LFs are removed, so it
    ''' shows 5, and Lf is 1.
    ''' </summary>
    Public Sub mdlMain_TextBoxCount(ByRef strTextBox As String, ByRef objLabelCount As String, ByRef intWidth As Integer)
        Dim strText As String = strTextBox
        Dim nendiff As Integer = 0
        Dim nencr As Integer = 0
        Dim nenlf As Integer = 0
        Dim wlenbase As Integer = 0

        wlenbase = strText.Length
        strText = strText.Replace(vbCrLf, "Z")
        nendiff = wlenbase - strText.Length

        wlenbase = strText.Length
        strText = strText.Replace(vbCr, "")
        nencr = wlenbase - strText.Length

        wlenbase = strText.Length
        strText = strText.Replace(vbLf, "")
        nenlf = wlenbase - strText.Length

        ' Each number is formatted with thousands separators and left-padded to eight characters
        ' so the columns line up.
        objLabelCount = "文字数:" & wlenbase.ToString("#,0").PadLeft(8, " ") & "  CrLf:" & nendiff.ToString("#,0").PadLeft(8, " ") & vbCrLf & _
            "Cr:" & nencr.ToString("#,0").PadLeft(8, " ") & "    Lf:" & nenlf.ToString("#,0").PadLeft(8, " ")

    End Sub
    ''' <summary>
    ''' Returns the number of line breaks, counting a CRLF pair once and each lone CR or LF once.
    ''' For example, "a\r\nb\rc\n" gives 1 + 1 + 1 = 3.
    ''' </summary>
    Public Function mdlMain_CrLfCount(ByVal strText As String) As Integer
        Dim nendiff As Integer = 0
        Dim nencr As Integer = 0
        Dim nenlf As Integer = 0
        Dim wlenbase As Integer = 0

        wlenbase = strText.Length
        strText = strText.Replace(vbCrLf, "Z")
        nendiff = wlenbase - strText.Length

        wlenbase = strText.Length
        strText = strText.Replace(vbCr, "")
        nencr = wlenbase - strText.Length

        wlenbase = strText.Length
        strText = strText.Replace(vbLf, "")
        nenlf = wlenbase - strText.Length

        Return nendiff + nencr + nenlf

    End Function


    ''' <summary>
    ''' Waits while pumping messages so the UI stays responsive. The loop ends once more than
    ''' intWaitTime ms have passed, for example from a start of 1000 with a wait of 200 it ends at a
    ''' tick above 1200. It also ends early if the masked tick wraps below StartTime.
    ''' </summary>
    Public Sub mdlMain_SystemWait(ByRef intWaitTime As Integer)
        Dim StartTime As Integer = System.Environment.TickCount And Int32.MaxValue

        Do Until StartTime + intWaitTime < (System.Environment.TickCount And Int32.MaxValue) Or _
             StartTime > (System.Environment.TickCount And Int32.MaxValue)

            Application.DoEvents()

        Loop
        Exit Sub

    End Sub

    ''' <summary>
    ''' Returns True only when the multithreading option is on and more than one CPU is reported.
    ''' Either way, the wait-screen label is updated to match.
    ''' </summary>
    Public Function mdlMain_Files_GetMultiThreadingMode() As Boolean
        mdlMain_Files_GetMultiThreadingMode = False
        If G_TssStr_FilesMultiThreading = G_TssStr_True Then
            mdlMain_Files_GetMultiThreadingMode = True
            mdlMain_MultiThread_Mark(True, False)
            ' On a single CPU the result is switched back to False, and the label is redrawn as
            ' greyed "single-thread".
            If mdlMain_GetCpu() = 1 Then
                mdlMain_Files_GetMultiThreadingMode = False
                mdlMain_MultiThread_Mark(True, True)
            End If

        End If

    End Function

    ''' <summary>
    ''' Replaces frmOld with frmNew at the same place, size and window state, and sets up splitters
    ''' or options on the new form. When fading is enabled, frmNew fades in before frmOld is hidden.
    ''' </summary>
    Public Sub mdlMain_Screen_Change(ByRef frmOld As Form, ByRef frmNew As Form, ByRef PfrmLocation As System.Drawing.Point, ByRef PfrmSize As System.Drawing.Size, ByRef SetUserSize As Integer)
        'Nomalの時　サイズ取得
        Dim nInt As Integer
        nInt = CInt(frmOld.WindowState)

        ' Bounds are stored only from a Normal window, because a maximized or minimized form
        ' reports other bounds; otherwise the last saved PfrmLocation and PfrmSize are reused.
        If frmOld.WindowState = FormWindowState.Normal Then
            PfrmLocation = frmOld.Location
            PfrmSize = frmOld.Size
        End If
        ' When fading is enabled, frmNew starts fully transparent so its layout changes are not
        ' seen. When fading is disabled, a form whose Opacity is 0 is made opaque, since no fade
        ' follows.
        If G_TssStr_Highspeeddrawing = G_TssStr_False And G_TssBle_GrpLost = False Then
            frmNew.Opacity = 0
        Else
            If frmNew.Opacity = 0 Then
                frmNew.Opacity = 1
            End If
        End If

            frmNew.Visible = True

            ' The window state is applied both before and after the bounds are set, so frmNew
            ' keeps the old form's state.
            frmNew.WindowState = CType(nInt, FormWindowState)
            frmNew.Location = PfrmLocation
            frmNew.Size = PfrmSize
            frmNew.WindowState = CType(nInt, FormWindowState)

            Select Case SetUserSize
                Case 1
                    If G_TssStr_ScreenSizeSave = G_TssStr_True Then
                        ' A stored value of -65535 makes the code use the fixed default distance
                        ' instead of the saved one; the same rule applies to every splitter below.
                        If G_TssInt_ScreenStringSplit1 <> -65535 Then
                            frm2StringSet.SplitContainerRightUpDown.SplitterDistance = G_TssInt_ScreenStringSplit1
                        Else
                            frm2StringSet.SplitContainerRightUpDown.SplitterDistance = 150
                        End If
                        If G_TssInt_ScreenStringSplit2 <> -65535 Then
                            frm2StringSet.SplitContainerRight.SplitterDistance = G_TssInt_ScreenStringSplit2
                        Else
                            frm2StringSet.SplitContainerRight.SplitterDistance = 280
                        End If
                        If G_TssInt_ScreenStringSplit3 <> -65535 Then
                            frm2StringSet.SplitContainer1.SplitterDistance = G_TssInt_ScreenStringSplit3
                        Else
                            frm2StringSet.SplitContainer1.SplitterDistance = 120
                        End If
                        If G_TssInt_ScreenStringSplit4 <> -65535 Then
                            frm2StringSet.SplitContainerMain.SplitterDistance = G_TssInt_ScreenStringSplit4
                        Else
                            frm2StringSet.SplitContainerMain.SplitterDistance = 540
                        End If
                    End If

                Case 2
                    ' When options are not saved, all three are reset to 0. SaveBeginningSaveOff
                    ' runs after that reset, so it can still force option 2 to 1.
                    If G_TssStr_SaveBeginningOption = G_TssStr_False Then
                        frm2StringSet.PbleUser_BeginningOption1 = 0
                        frm2StringSet.PbleUser_BeginningOption2 = 0
                        frm2StringSet.PbleUser_BeginningOption3 = 0
                    End If

                    If G_TssStr_SaveBeginningSaveOff = G_TssStr_True Then
                        frm2StringSet.PbleUser_BeginningOption2 = 1

                    End If

                    ' Values other than 0 or 1 check no radio button and leave the previous
                    ' selection in place.
                    If frm2StringSet.PbleUser_BeginningOption1 = 0 Then frm3Beginning.RadioButtonMethod1.Checked = True
                    If frm2StringSet.PbleUser_BeginningOption1 = 1 Then frm3Beginning.RadioButtonMethod2.Checked = True

                    If frm2StringSet.PbleUser_BeginningOption2 = 0 Then frm3Beginning.RadioButtonSave1.Checked = True
                    If frm2StringSet.PbleUser_BeginningOption2 = 1 Then frm3Beginning.RadioButtonSave2.Checked = True

                    If frm2StringSet.PbleUser_BeginningOption3 = 0 Then frm3Beginning.RadioButtonConfirm1.Checked = True
                    If frm2StringSet.PbleUser_BeginningOption3 = 1 Then frm3Beginning.RadioButtonConfirm2.Checked = True
                    'カスタムセット
                    frm3Beginning.Subst_Screen_ConfirmButton(False)

                    frm3Beginning.Subst_Screen_Before()

                    If G_TssStr_ScreenSizeSave = G_TssStr_True Then
                        If G_TssInt_ScreenBeginningSplit1 <> -65535 Then
                            frm3Beginning.SplitContainer1.SplitterDistance = G_TssInt_ScreenBeginningSplit1
                        Else
                            frm3Beginning.SplitContainer1.SplitterDistance = 190
                        End If
                        If G_TssInt_ScreenBeginningSplit2 <> -65535 Then
                            frm3Beginning.SplitContainer2.SplitterDistance = G_TssInt_ScreenBeginningSplit2
                        Else
                            frm3Beginning.SplitContainer2.SplitterDistance = 90
                        End If
                        If G_TssInt_ScreenBeginningSplit3 <> -65535 Then
                            frm3Beginning.SplitContainer3.SplitterDistance = G_TssInt_ScreenBeginningSplit3
                        Else
                            frm3Beginning.SplitContainer3.SplitterDistance = 100
                        End If

                    End If
            End Select

            If G_TssStr_Highspeeddrawing = G_TssStr_False And G_TssBle_GrpLost = False Then
                ' Eleven opacity steps from 0.0 to 1.0 in tenths, each followed by a wait of at
                ' least about 3 ms through mdlMain_SystemWait.
                For i As Integer = 0 To 100 Step 10
                    frmNew.Opacity = i / 100
                    mdlMain_SystemWait(3)
                Next i
                ' frmOld is made transparent before it is hidden, so it does not flash after
                ' frmNew is fully shown.
                frmOld.Opacity = 0

            End If

            frmOld.Visible = False

            If G_TssStr_Highspeeddrawing = G_TssStr_False And G_TssBle_GrpLost = False Then
                frmNew.Opacity = 1
            End If
            frmNew.Activate()
            frmNew.Focus()

            ' Setting TopMost on and then off brings frmNew to the front without leaving it always
            ' on top.
            frmNew.TopMost = True
            frmNew.TopMost = False

    End Sub

    ''' <summary>
    ''' Returns the program path from the open command registered for the file's extension, or "" if
    ''' the extension key or its command key is missing.
    ''' </summary>
    Public Function mdlMain_FindExecutable(ByVal strFile As String) As String

        ' ファイルの拡張子を取り出します
        Dim ext As String = Path.GetExtension(strFile)

        ' レジストリキー "HKEY_CLASSES_ROOT\拡張子" を開きます
        Dim regExt As Microsoft.Win32.RegistryKey = _
            Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ext)
        If regExt Is Nothing Then
            Return "" '見つからなかった
        End If

        ' キーにバインドされた値を取り出します
        Dim regExtValue As String = CStr(regExt.GetValue(""))
        ' キーを閉じます
        regExt.Close()

        ' 開くためのコマンドを表すレジストリキーを開きます
        Dim regCommand As Microsoft.Win32.RegistryKey = _
            Microsoft.Win32.Registry.ClassesRoot.OpenSubKey( _
            String.Format("{0}\shell\{1}\command", regExtValue, "open"))
        If regCommand Is Nothing Then
            Return "" '見つからなかった
        End If

        ' キーにバインドされた値を取り出します
        Dim strCommand As String = CStr(regCommand.GetValue("", ""))
        ' キーを閉じます
        regCommand.Close()

        ' 前後に""が置かれている場合は、取り除く
        Dim strProgram As String = ""
        Dim fFlg As Boolean = False

        ' Reads characters one at a time: quotes toggle an inside-quotes flag and are dropped, and
        ' the first space outside quotes ends the path. For example, "\"C:\Tools\My App\run.exe\"
        ' \"%1\"" gives C:\Tools\My App\run.exe.
        For i As Integer = 0 To strCommand.Length - 1
            If strCommand.Substring(i, 1) = """" Then
                If fFlg Then fFlg = False Else fFlg = True
            Else
                If fFlg = False And strCommand.Substring(i, 1) = " " Then Exit For

                strProgram = strProgram & strCommand.Substring(i, 1)
            End If
        Next

        Return strProgram
    End Function

    ''' <summary>
    ''' Replaces the preview browser on frm1Files.TabPage1 with a fresh instance. Because the
    ''' parameter is ByRef, the caller's variable ends up pointing at the new control.
    ''' </summary>
    Public Sub mdlMain_WebBrowser_Init(ByRef Pobj_WebBrower As Windows.Forms.WebBrowser)

        ' Removing and disposing the old browser may fail, for example when it is Nothing or not
        ' on the tab. The failure is ignored and a new browser is still created.
        Try
            frm1Files.TabPage1.Controls.Remove(Pobj_WebBrower)
            If Pobj_WebBrower IsNot Nothing Then Pobj_WebBrower.Dispose()
        Catch ex As Exception

        End Try

        Pobj_WebBrower = Nothing

        Pobj_WebBrower = New Windows.Forms.WebBrowser
        Pobj_WebBrower.AllowNavigation = True

        Pobj_WebBrower.Dock = DockStyle.Fill
        Pobj_WebBrower.Name = "WebBrowerPreview"
        Pobj_WebBrower.TabStop = False

        frm1Files.TabPage1.Controls.Add(Pobj_WebBrower)

    End Sub
    ''' <summary>
    ''' Hands the URL to Process.Start, which opens it with the shell's registered handler. Any
    ''' failure shows a fixed error message instead of the exception.
    ''' </summary>
    Public Sub mdlMain_OnlineHelp(ByVal objMe As Object, ByVal PutURL As String)

        Try
            System.Diagnostics.Process.Start(PutURL)
        Catch ex As Exception
            MsgBox("オンラインヘルプの表示でエラーが発生しました。", MsgBoxStyle.Critical, G_Title & "ヘルプ")
        End Try


    End Sub

    Public Function TextSSnet_Ver(ByVal GetSub As Boolean) As String
        TextSSnet_Ver = Application.ProductVersion.Substring(0, 4)
        Dim subver As String = Application.ProductVersion.Substring(8, 1)

        If subver = "0" Then
            subver = ""
        Else
            subver = "β" & subver
        End If

        If GetSub = False Then subver = ""

        TextSSnet_Ver = TextSSnet_Ver & subver

    End Function


End Module
