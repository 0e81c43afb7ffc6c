' Drives the file-list window's lifecycle: the load handler fades in a title splash, restores
' saved settings and window placement, waits for the embedded browser to initialise and then
' either loads a folder named on the command line or shows a first-run dialog. The closing handler
' saves placement and options, clears work and backup files, may cancel the close, and shuts the
' other forms. Resize and activation handlers keep layout and the preview text limit in step with
' shared settings. Much state lives in shared G_ variables read and written by both load and
' close. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.Web.WebView2.Core

Partial Public Class frm1Files
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Browser initialisation is started first and completes asynchronously; the load handler
        ' later polls G_TssStr_BROWSER_WebView2Run, which stays empty until initialisation reports
        ' a result.
        InitializeAsync() 'WebView2
        PfrmProcesName = My.Application.Info.AssemblyName & "の起動"
        Dim TopwatchTime As Diagnostics.Stopwatch, Tblt_LogoPrint As Boolean '再生時間計測
        Try
            Tblt_LogoPrint = True
            Cursor.Current = Cursors.WaitCursor
            TopwatchTime = Diagnostics.Stopwatch.StartNew
            If Tblt_LogoPrint Then
                Dim Tyear1, Tyear2 As Integer
                Tyear1 = Integer.Parse(My.Application.Info.Copyright.Substring(10, 4))
                Tyear2 = Integer.Parse(My.Application.Info.Copyright.Substring(15, 4))
                '       Title Create
                frmTitle.LabelTitle1.Text = My.Application.Info.ProductName
                frmTitle.LabelTitle2.Text = "Text Search and Substitute.net Version " & TextSSnet_Ver(True)
                frmTitle.LabelTitle3.Text = (Tyear2 - Tyear1) & "th Anniversary. " + My.Application.Info.Copyright
                My.Application.DoEvents()
                frmTitle.Opacity = 0
                frmTitle.Visible = True
                Dim TssInt_StackTime As Integer, Tcnt As Integer '呼び出し時間
                ' Masking with Integer.MaxValue clears the sign bit so tick values stay
                ' non-negative after TickCount wraps.
                TssInt_StackTime = Environment.TickCount() And Integer.MaxValue
                Tcnt = 0
                ' Tcnt runs 0, 10, ... 100, giving eleven opacity steps from 0 to 1.0 with a 3 ms
                ' wait each; the loop exits once Tcnt reaches 110.
                Do
                    frmTitle.Opacity = Tcnt / 100
                    mdlMain_SystemWait(3)
                    Tcnt += 10
                Loop Until (Tcnt > 100)
                G_TssInt_TitleTime = ((Environment.TickCount() And Integer.MaxValue) - TssInt_StackTime)
                ' If this short fade took over 500 ms, drawing is judged slow and the later
                ' cross-fade to the main form is skipped.
                If G_TssInt_TitleTime > 500 Then G_TssBle_GrpLost = True
                My.Application.DoEvents()
                My.Application.DoEvents()
            End If
            ' When Pble_TitleWiat is set, the title is held for 5 seconds and captured as a PNG
            ' beside the executable.
            If Pble_TitleWiat Then
                mdlMain_SystemWait(5000)
                Dim width As Integer = frmTitle.Size.Width
                Dim height As Integer = frmTitle.Size.Height
                Using bmp As New Bitmap(width, height)
                    frmTitle.DrawToBitmap(bmp, New Rectangle(0, 0, width, height))
                    bmp.Save(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\tss5-000.png", System.Drawing.Imaging.ImageFormat.Png)
                End Using
            End If
            LabelTitle1.Text = "TextSS.net " & TextSSnet_Ver(False)
            LabelTitle2.Text = "Text Search and Substitute.net"
            LabelTitle3.Text = My.Application.Info.Copyright
            ' The array has 11 elements (0 to 10); only indexes 1 to 10 are cleared, index 0 keeps
            ' the default False.
            GblePutTextBoxEnterMark = New Boolean(10) {}
            For Tcnt As Integer = 1 To 10
                GblePutTextBoxEnterMark(Tcnt) = False
            Next
            Cursor.Current = Cursors.WaitCursor
            G_TssBle_Boot = True
            Text = TextSSnet_FormTitle() & " - ファイルリスト"
            LabelBate.Visible = False
            ' The beta label appears whenever the ninth character of the product version is not
            ' "0"; a version string shorter than nine characters throws here.
            If Application.ProductVersion.Substring(8, 1) <> "0" Then LabelBate.Visible = True
            mdlMain_IconSet(Me)
            Dim Tsiz As Size = ClientSize
            SplitContainer1.Location = New Point(0, LabelFileList.Top + LabelFileList.Height + 5)
            SplitContainer1.Size = New Point(Tsiz.Width, Tsiz.Height - TssBar_Panel.Height - SplitContainer1.Location.Y)
            GroupBox1.Location = New Point(5, GroupBox1.Location.Y)
            GroupBox1.Size = New Point(Tsiz.Width - 10, GroupBox1.Height)
            mdlListView_Files_Initialize(ListViewFiles)
            Dim Tcnt1 As Integer = 0
            ' Five slots, one per option added below; the array goes into Tag so each item index
            ' maps to a stable key that the restore loop compares instead of the display text.
            Dim Tstr_chkitem(4) As String
            CheckedListBoxOption.Items.Clear()
            CheckedListBoxOption.Items.Add("ファイルリストの列幅自動調整する") : Tstr_chkitem(Tcnt1) = "[ColAuto]" : Tcnt1 += 1
            CheckedListBoxOption.Items.Add("サブフォルダのファイルも追加する") : Tstr_chkitem(Tcnt1) = "[SubFldAdd]" : Tcnt1 += 1
            CheckedListBoxOption.Items.Add("除外フォルダとファイルを有効にする") : Tstr_chkitem(Tcnt1) = "[Exclusion]" : Tcnt1 += 1
            CheckedListBoxOption.Items.Add("選択ファイルをプレビューする") : Tstr_chkitem(Tcnt1) = "[Preview]" : Tcnt1 += 1
            CheckedListBoxOption.Items.Add("テキストプレビューで横スクロールする") : Tstr_chkitem(Tcnt1) = "[TScr]" : Tcnt1 += 1
            CheckedListBoxOption.Tag = Tstr_chkitem
            mdlTssBar_Initialize()
            TssBar_Panel.Location = New Point(0, Size.Height - TssBar_Panel.Size.Height)
            mdlCommonVariable_Initialize()                '共有変数初期設定
            mdlFileIO_UserSetting_Load(Me)               '環境設定Load
            G_TssInt_StartFrequencyTotal += 1
            Cursor.Current = Cursors.WaitCursor
            PutFilesCount()
            G_TssStr_LastBootTimeDay = Now.ToShortDateString
            Cursor.Current = Cursors.WaitCursor
            frmOption.Hide()
            ' The option form's Load logic is run directly without showing the form, then the form
            ' is disposed.
            frmOption.frmOption_Load(sender, e)
            frmOption.Dispose()
            For Tcnt As Integer = 0 To CheckedListBoxOption.Items.Count - 1
                ' Tag is indexed late-bound, so Tcnt must stay below the five keys stored above;
                ' an item is checked only when its key matches and the matching setting equals
                ' G_TssStr_True.
                If CheckedListBoxOption.Tag(Tcnt) = "[ColAuto]" And G_TssStr_FilesOption_ColumnAuto = G_TssStr_True Then CheckedListBoxOption.SetItemChecked(Tcnt, True)
                If CheckedListBoxOption.Tag(Tcnt) = "[SubFldAdd]" And G_TssStr_FilesOption_SubFolderAdd = G_TssStr_True Then CheckedListBoxOption.SetItemChecked(Tcnt, True)
                If CheckedListBoxOption.Tag(Tcnt) = "[Exclusion]" And G_TssStr_FilesOption_Exclusion = G_TssStr_True Then CheckedListBoxOption.SetItemChecked(Tcnt, True)
                If CheckedListBoxOption.Tag(Tcnt) = "[Preview]" And G_TssStr_FilesOption_Preview = G_TssStr_True Then CheckedListBoxOption.SetItemChecked(Tcnt, True)
                If CheckedListBoxOption.Tag(Tcnt) = "[TScr]" And G_TssStr_FilesOption_PreviewTextScrolling = G_TssStr_True Then CheckedListBoxOption.SetItemChecked(Tcnt, True)
            Next
            Preview_ScrollBars()
            ComboBoxExtension.Items.Clear()
            For Tcnt As Integer = 0 To G_TssStr_FileExtensionList.Count - 1
                ComboBoxExtension.Items.Add(G_TssStr_FileExtensionList(Tcnt).ToString)
            Next
            ComboBoxExtension.Text = G_TssStr_FileExtensionSelect
            CalcFileCol_ListViewFiles()
            mdlMain_TssBar_TextEncodingPut(TssBar_LabelTextEnc.Text, TssBar_LabelEncMode.Text)
            ' The form stays hidden while saved placement is applied so it does not visibly jump.
            Visible = False
            If G_TssStr_ScreenSizeSave = G_TssStr_True Then
                If Not (G_TssInt_ScreenWindowState = FormWindowState.Maximized) Then
                    ' -65535 marks a coordinate or size as never saved, so that part keeps its
                    ' designer value; for a maximized state only WindowState is restored.
                    If Not (G_TssInt_ScreenLocationX = -65535) And Not (G_TssInt_ScreenLocationY = -65535) Then Me.Location = New Point(G_TssInt_ScreenLocationX, G_TssInt_ScreenLocationY)
                    If Not (G_TssInt_ScreenSizeWidth = -65535) Then Me.Width = G_TssInt_ScreenSizeWidth
                    If Not (G_TssInt_ScreenSizeHight = -65535) Then Me.Height = G_TssInt_ScreenSizeHight
                End If
                Me.WindowState = G_TssInt_ScreenWindowState
            End If
            My.Application.DoEvents()
            ' Called directly to recompute column widths, the title panel and splitter values
            ' after the placement change.
            frmMain_Resize(sender, e) 'SplitContainer1Adjustment
            Dim TssStr_UpdatePath As String
            TssStr_UpdatePath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            ' Leftover files in the program folder are removed at start; a missing or locked file
            ' is ignored.
            BootDeleteUnnecessaryFile(TssStr_UpdatePath & "\TssVup.exe")
            BootDeleteUnnecessaryFile(TssStr_UpdatePath & "\NKF32.DLL")
            BootDeleteUnnecessaryFile(TssStr_UpdatePath & "\操作説明書.pdf")
            'H30.11.12 ツールチップで操作説明
            mdlToolTip_FormSet(1)
            mdlToolTip_Initialization(ToolTip_Files)
            Try
                ' A failure here only warns; start-up continues without the work folder.
                Directory.CreateDirectory(mdlFileIO_GetAppPath_Work)
            Catch ex As Exception
                MsgBox("作業フォルダの作成に失敗しました。正常に動作しない可能性があります。" & vbCrLf & mdlFileIO_GetAppPath_Work, MsgBoxStyle.Exclamation, "TextSS.net 起動エラー")
            End Try
            Dim topwatch As System.Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew
            'H31.1.15 Initialize (InitializeAsync)待つ
            While G_TssStr_BROWSER_WebView2Run = ""
                If topwatch.ElapsedMilliseconds > 7000 Then
                    G_TssStr_BROWSER_WebView2Error = "InitializeAsync Time Out [7000 Milliseconds]"
                    G_TssStr_BROWSER_WebView2Run = G_TssStr_False
                    Exit While
                End If
                My.Application.DoEvents()
            End While
            'H31.1.31 WebView2 NewWindow
            If G_TssStr_BROWSER_WebView2Run = G_TssStr_True Then
                ' The new-window handler is attached only after a successful start, since
                ' CoreWebView2 is unavailable until initialisation completes.
                AddHandler WebView2.CoreWebView2.NewWindowRequested, New EventHandler(Of CoreWebView2NewWindowRequestedEventArgs)(AddressOf Me.NewWindowRequested)
            End If
            'H31.2.18 ブラウザー未インストールで動作に問題あり？
            If G_TssStr_BROWSER_WebView2Run = G_TssStr_False Then
                G_WebView2 = False
            Else
                ' A numeric emulation setting forces the older browser path even when WebView2
                ' started.
                If IsNumeric(G_TssStr_BROWSER_EMULATION) Then
                    G_WebView2 = False
                Else
                    G_WebView2 = True
                End If
            End If
            If G_WebView2 = False Then
                ' Default written when no numeric emulation setting is present; a numeric setting
                ' replaces it.
                Dim Tint_BROWSER_EMULATION As Integer = 11001
                If IsNumeric(G_TssStr_BROWSER_EMULATION) Then Tint_BROWSER_EMULATION = Integer.Parse(G_TssStr_BROWSER_EMULATION) 'H28.6.21
                ' The value is stored under the current user's key against the executable name;
                ' the closing handler deletes it only when the setting was numeric.
                Using rk_Write As RegistryKey = Registry.CurrentUser.CreateSubKey(FEATURE_BROWSER_EMULATION)
                    rk_Write.SetValue("TextSS.net.exe", Tint_BROWSER_EMULATION, RegistryValueKind.DWord)
                End Using
            End If
            Pstr_BROWSER_EMULATION_Name = G_TssStr_BROWSER_EMULATION_Name
            LoadPreviewClear() 'H29.10.28
            'H29.12.16	html
            Try
                pstr_DefaultHTMLapp = mdlMain_FindExecutable("a.html") 'h29.12.14 
            Catch ex As Exception
                mdlMain_Error(Me, ex, PfrmProcesName) 'h30.8.18
            End Try
            ' "*" stands in when no program is associated with .html files, so the field is never
            ' empty afterwards.
            If pstr_DefaultHTMLapp = "" Then pstr_DefaultHTMLapp = "*"
            'H30.1.24 フォント設定
            SetFontNameSize()
            '++++++++++++++++START++++++++++++++++
            If Tblt_LogoPrint Then
                Do
                    ' Holds the splash until at least 2000 ms have passed since loading began,
                    ' however fast start-up was.
                    If TopwatchTime.ElapsedMilliseconds > 2000 Then Exit Do
                    My.Application.DoEvents()
                Loop
                Me.Opacity = 0
                Me.Visible = True
                Me.Focus()
                My.Application.DoEvents()
                ' Cross-fade: the main form goes from 0 to 1 while the title goes from 1 to 0 in
                ' eleven 30 ms steps; high-speed drawing or slow graphics jump straight to full
                ' opacity.
                If G_TssStr_Highspeeddrawing = G_TssStr_False Then
                    If G_TssBle_GrpLost = False Then
                        Dim Tcnt As Integer
                        Tcnt = 0
                        Do
                            Me.Opacity = Tcnt / 100
                            frmTitle.Opacity = 1 - (Tcnt / 100)
                            mdlMain_SystemWait(30)
                            Tcnt += 10
                        Loop Until (Tcnt > 100)
                    Else
                        Me.Opacity = 1
                    End If
                Else
                    Me.Opacity = 1
                End If
                frmTitle.Close()
                frmTitle.Dispose()
                My.Application.DoEvents()
            End If
            TabControlPreview.DrawMode = TabDrawMode.OwnerDrawFixed
            If G_TssStr_ScreenSizeSave = G_TssStr_True Then
                ' A saved splitter distance of -65535 means none was stored, so the split falls
                ' back to half the container height.
                If Not (G_TssInt_ScreenFilesSplit1 = -65535) Then
                    SplitContainer1.SplitterDistance = G_TssInt_ScreenFilesSplit1
                Else
                    SplitContainer1.SplitterDistance = SplitContainer1.Height \ 2
                End If
            End If
            PanelControl()
            ' The boot flag is cleared before command-line handling so the folder load below runs
            ' as normal operation.
            G_TssBle_Boot = False '起動フラグ解除
            'TextSSCommand	第2引数 フォルダ
            Dim Tstr_c() As String  '配列変数を宣言
            Tstr_c = Environment.GetCommandLineArgs     'コマンドライン取得
            ' Element 0 is the program path, so a second element means a folder was passed; an
            ' optional third element sets the extension filter.
            If Tstr_c.Length > 1 Then
                Me.Visible = True
                Try
                    If Tstr_c.Length > 2 Then ComboBoxExtension.Text = Tstr_c(2)
                    Dim LTarrayList As New ArrayList
                    Dim FBD As New FolderBrowserDialog
                    Dim TssStr_EventTime As DateTime
                    TssStr_EventTime = Date.Now
                    ' If the extension text fails validation the handler returns before the wait
                    ' screen or BeginUpdate, so neither needs undoing.
                    If Not mdlMain_ExtensionCheck(ComboBoxExtension, ComboBoxExtension.Text, True, LTarrayList) Then
                        Exit Sub
                    End If
                    mdlMain_ScreenWaitTimer(Me, "フォルダを追加中", True, 0)
                    ListViewFiles.BeginUpdate() '更新の一時中止
                    ButtonFolder_Add(Tstr_c(1), LTarrayList, PfrmProcesName, True, TssStr_EventTime)
                Catch ex As Exception
                    mdlMain_Error(Me, ex, PfrmProcesName)
                End Try
                ' EndUpdate, count refresh and screen reset sit outside the Try so they also run
                ' after an error in the folder load.
                ListViewFiles.EndUpdate() '更新の再開 
                PutFilesCount()
                mdlMain_Screen_Default(Me)
            Else
                Try
                    ' With no folder argument, the encoding dialog is shown only while its flag is
                    ' False, then the flag is set True; any dialog error is swallowed.
                    If G_TssStr_EncodingKantan = G_TssStr_False Then
                        frmKantan.ShowDialog(Me)
                        frmKantan.Dispose()
                    End If
                Catch
                End Try
                G_TssStr_EncodingKantan = G_TssStr_True
            End If
        Catch ex As Exception
            ' Any unhandled start-up error is reported and then End terminates the process.
            mdlMain_Error(Me, ex, PfrmProcesName) 'h30.8.18
            End
        End Try
    End Sub

    ''' <summary>
    ''' Suppresses the popup window and loads the requested address in the existing control instead.
    ''' </summary>
    Private Sub NewWindowRequested(sender As Object, e As CoreWebView2NewWindowRequestedEventArgs)
        ' 抑止を設定する
        e.Handled = True
        ' 新しいウインドウのウインドウにURLを読み込ませる
        WebView2.CoreWebView2.Navigate(e.Uri)
    End Sub

    ''' <summary>
    ''' Deletes a file if present; any failure is silently ignored so start-up and shutdown
    ''' continue.
    ''' </summary>
    Private Sub BootDeleteUnnecessaryFile(DelFile As String)
        '不必要ファイル削除
        Try
            If File.Exists(DelFile) Then File.Delete(DelFile)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Runs on every activation, so a changed setting takes effect when the window regains focus;
    ''' 100000 caps preview text length, 0 removes the cap set here.
    ''' </summary>
    Private Sub frm1Files_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            'MAXLENGTH	20.07.18
            If G_TssStr_Text100kSafety = G_TssStr_True Then
                TextBoxPreview.MaxLength = 100000
            Else
                TextBoxPreview.MaxLength = 0
            End If
        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' Settings are saved before the backup step, so they persist even if the user then cancels the
    ''' close.
    ''' </summary>
    Private Sub frm1Files_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        PfrmProcesName = "終了処理"
        Try
            If G_EndSettingClear = True Then
                MsgBox("設定を初期化して終了します。", vbInformation, G_Title & PfrmProcesName)
            End If
            Cursor.Current = Cursors.WaitCursor
            If G_TssStr_ScreenSizeSave = G_TssStr_True Then ' H28.6.23
                ' Nothing is recorded while minimized; when maximized only the state is kept, so
                ' the last normal position and size survive for the next start.
                If Not (Me.WindowState = FormWindowState.Minimized) Then
                    G_TssInt_ScreenWindowState = Me.WindowState
                    If Not (Me.WindowState = FormWindowState.Maximized) Then
                        G_TssInt_ScreenLocationX = Me.Location.X
                        G_TssInt_ScreenLocationY = Me.Location.Y
                        G_TssInt_ScreenSizeWidth = Me.Width
                        G_TssInt_ScreenSizeHight = Me.Height
                    End If
                End If
            End If
            ' The splitter distance is stored only while Panel2 has a non-zero minimum size.
            If G_TssStr_ScreenSizeSave = G_TssStr_True And Not (SplitContainer1.Panel2MinSize = 0) Then G_TssInt_ScreenFilesSplit1 = SplitContainer1.SplitterDistance 'H29.2.20

            SetOption()                     'ｵﾌﾟｼｮﾝの設定
            mdlFileIO_UserSetting_Save(Me)  '環境設定Save
            mdlFileIO_CannotDeletefileToKill() '削除できなかったファイルを削除する
            mdlFileIO_WorkKill() 'TextSS.net作業フォルダ削除
            ' Reset so only a cancel made during this closing's backup deletion can stop the
            ' close.
            Gble_WaitBarCansel = False
            If G_TssStr_EndBackupDelete = G_TssStr_True Then
                mdlMain_ScreenWaitTimer(Me, "終了処理(バックアップ削除)", True, 0)
                ListViewFiles.BeginUpdate() '更新の一時中止
                If G_TssStr_EndBackupDelete = G_TssStr_True Then
                    mdlMain_MessageAndCancel("バックアップを削除しています。", True)
                    ButtonClear_Sub()
                End If
                ListViewFiles.EndUpdate()
                mdlMain_Screen_Default(Me)
            End If

            ' A cancel during backup deletion keeps the window open; other forms are not closed
            ' and the registry value stays in place.
            If Gble_WaitBarCansel = True Then
                e.Cancel = True
                Exit Sub
            End If
            '全てのフォームをクローズして終了します。
            Try
                Cursor.Current = Cursors.WaitCursor
                G_TssBle_End = True
                ' Errors while closing other forms are ignored so shutdown continues.
                CloseAllForm()
            Catch
            End Try
            'H31.1.11 ブラウザーエミュレーション設定削除
            If G_WebView2 = False Then
                If IsNumeric(G_TssStr_BROWSER_EMULATION) Then
                    Using rk_Write As RegistryKey = Registry.CurrentUser.CreateSubKey(FEATURE_BROWSER_EMULATION)
                        rk_Write.DeleteValue("TextSS.net.exe", False)
                    End Using
                End If
            End If
            ' The browser loader library is removed from the program folder on exit, ignoring
            ' failures.
            BootDeleteUnnecessaryFile(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\WebView2Loader.dll")
        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets one failing Close skip ahead to the rest; each reference is set to
    ''' Nothing after closing.
    ''' </summary>
    Public Sub CloseAllForm()
        On Error Resume Next
        If Not frm2StringSet Is Nothing Then
            frm2StringSet.Close()
            frm2StringSet = Nothing
        End If
        If Not frm3Beginning Is Nothing Then
            frm3Beginning.Close()
            frm3Beginning = Nothing
        End If
        If Not frmAssist Is Nothing Then
            frmAssist.Close()
            frmAssist = Nothing
        End If
        If Not frmError Is Nothing Then
            frmError.Close()
            frmError = Nothing
        End If
        If Not frmText Is Nothing Then
            frmText.Close()
            frmText = Nothing
        End If
        If Not frmTitle Is Nothing Then
            frmTitle.Close()
            frmTitle = Nothing
        End If
        If Not frmWait Is Nothing Then
            frmWait.Close()
            frmWait = Nothing
        End If
        If Not frmSpecialOperation Is Nothing Then
            frmSpecialOperation.Close()
            frmSpecialOperation = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Also called directly from the load handler; start-up placement relies on its layout work.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        PfrmProcesName = "フォームリサイズ"
        Try
            CalcFileCol_ListViewFiles()
            ' Location and size are recorded only in the normal state, so maximize or minimize
            ' never overwrites them.
            If WindowState = FormWindowState.Normal Then
                PfrmLocation = Location
                PfrmSize = Size
            End If
            ' The title panel shows only when it fits right of the special-operation button with
            ' 20 px spare; e.g. button at 400 wide 100 and panel 200 wide needs a group box wider
            ' than 720, and the panel then sits 10 px from the right edge.
            If GroupBox1.Width > ButtonSpecialOperation.Width + ButtonSpecialOperation.Left + PanelTitle.Width + 20 Then
                PanelTitle.Visible = True
                PanelTitle.Left = GroupBox1.Width - PanelTitle.Width - 10
            Else
                PanelTitle.Visible = False
            End If
            ' The splitter distance is tracked only while the preview panel is shown.
            If SplitContainer1.Panel2.Visible Then G_TssInt_ScreenFilesSplit1 = SplitContainer1.SplitterDistance 'H29.2.20
        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    Private Sub ListViewFiles_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewFiles.MouseClick
        PfrmProcesName = "ファイルリストの右クリック"
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' The context menu opens only when at least one file is selected; the status bar
                ' message is reset on every right-click.
                If ListViewFiles.SelectedItems.Count > 0 Then ContextMenuStripFile.Show(ListViewFiles, e.X, e.Y)
                TssBar_PutMessageDef()
            End If
        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub


End Class
