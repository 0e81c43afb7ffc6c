' Runs the file list's search-and-replace pass and keeps the wait screen's progress display
' current while it runs. TssEngine_ReplaceStart has TssEngine_FileList_ResultInit reset the list
' and copy each row's path and check state into arrays, then calls TssEngine_ReplaceProcessing row
' by row. After each row it sets G_WaitMT_Max and G_WaitMT_Value, which TimerWaitBerRefresh_Tick
' reads to drive the bar, the remaining-time label and the taskbar progress. When a background
' task marked by G_TssMultithreadFlag completes, the tick ends the run through SubstRunFinally or
' TssBar_ProgramMesPut. Every event on the preview text box redraws its line-break marks.
Option Compare Text
Option Strict Off
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Threading.Tasks
Imports System.Windows.Forms.HtmlElement
Imports Microsoft.Web.WebView2.Core

Partial Public Class frm1Files
	Inherits System.Windows.Forms.Form

	Private Sub TimerWaitBerRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerWaitBerRefresh.Tick
		'処理状況表示バーの更新

		Dim strTime As Integer = 0
		Dim strRemain As Integer = 0
		Dim strTotal As Integer = 0

		If G_WaitTimeStart <> 0 Then
			' The estimate is refreshed at most once every 3000 ms, timed against G_WaitTime2.
			' Masking TickCount with Integer.MaxValue keeps it non-negative after wraparound. Both
			' counters must be positive so the division below never divides by zero.
			If G_WaitTime2 + 3000 < (Environment.TickCount And Integer.MaxValue) And G_WaitMT_Max > 0 And G_WaitMT_Value > 0 Then
				Try
					G_WaitTime2 = Environment.TickCount And Integer.MaxValue
					' Elapsed whole seconds since the wait started.
					strTime = ((Environment.TickCount And Integer.MaxValue) \ 1000) - (G_WaitTimeStart \ 1000)
					' Linear extrapolation. With max 100 and value 25 after 30 seconds, the total
					' is 100*30\25 = 120, so 90 seconds remain and the label shows "約1分30秒".
					strTotal = (G_WaitMT_Max * strTime) \ G_WaitMT_Value
					strRemain = strTotal - strTime
					' Picks the coarsest unit that is non-zero. 3725 seconds gives hours, minutes
					' and seconds (1, 2, 5). 45 seconds gives seconds only.
					Select Case strRemain \ 3600
						Case Is > 0
							frmWait.LabelNokori2.Text = String.Format("約{0}時間{1}分{2}秒", strRemain \ 3600, strRemain Mod 3600 \ 60, strRemain Mod 3600 Mod 60)
						Case Else
							Select Case strRemain Mod 3600 \ 60
								Case Is > 0
									frmWait.LabelNokori2.Text = String.Format("約{0}分{1}秒", strRemain Mod 3600 \ 60, strRemain Mod 3600 Mod 60)
								Case Else
									frmWait.LabelNokori2.Text = String.Format("約{0}秒", strRemain Mod 3600 Mod 60)
							End Select
					End Select
				Catch ex As Exception
					' Any arithmetic failure, such as overflow in G_WaitMT_Max * strTime, blanks
					' the label instead of ending the tick.
					frmWait.LabelNokori2.Text = ""
				End Try

				My.Application.DoEvents()
			End If
		End If

		' Maximum is synced before Value is assigned, because ProgressBar.Value throws when it is
		' outside Minimum..Maximum.
		If Not frmWait.ProgressBar1.Maximum = G_WaitMT_Max Then
			frmWait.ProgressBar1.Maximum = G_WaitMT_Max
		End If

		' Value is only written when it lies between 0 and Maximum, so an out-of-range counter
		' leaves the bar where it was.
		If frmWait.ProgressBar1.Maximum >= G_WaitMT_Value Then
			If G_WaitMT_Value >= 0 Then '復元時にオーバーフロー発生

				frmWait.ProgressBar1.Value = G_WaitMT_Value

				If G_WaitMT_Max > 0 And G_WaitTaskbarProgress = True Then
					Try
						' Modes 0 and 2 show taskbar progress on this form. Mode 1 shows it on
						' frm3Beginning, and only while that form is disabled.
						Select Case G_WaitScreenMode
							Case 0, 2
								mdlWindows7API_TaskbarSetProgressValue(G_WaitMT_Value, G_WaitMT_Max, Handle) '進捗表示
							Case 1
								If Not frm3Beginning.Enabled Then
									mdlWindows7API_TaskbarSetProgressValue(G_WaitMT_Value, G_WaitMT_Max, frm3Beginning.Handle) '進捗表示
								End If
						End Select
					Catch ex As Exception
						'未処理
					End Try
				End If

			End If
		End If

		My.Application.DoEvents()

		' Each tick returns here until the task has completed. Clearing the flag afterwards makes
		' the finishing steps run once.
		If G_TssMultithreadFlag = True Then

			If Not G_TssMultithreadTask.IsCompleted Then
				Exit Sub
			End If

			G_TssMultithreadFlag = False
			mdlMain_MultiThread_Mark(False, False)

			' Mode 0 ends as a replace run. Mode 1 prints the backup/restore message and restores
			' this form's screen.
			If G_TssMultithreadMode = 0 Then
				G_TssRep_ReplaceMode = False

				SubstRunFinally(G_WaitMT_Value)
			ElseIf G_TssMultithreadMode = 1 Then
				TssBar_ProgramMesPut()

				ListViewFiles.EndUpdate()
				mdlMain_Screen_Default(Me)

				Exit Sub
			End If
		End If

	End Sub

	''' <summary>
	''' Meant to be called inside a Parallel.For body. It blocks while Gble_WaitMessageBox is set,
	''' pumping messages, and calls Stop when the user has cancelled. Stop only prevents new
	''' iterations; iterations already running still finish.
	''' </summary>
	Public Sub WaitMessageBox_Multithread(ByRef plsParallelForState As System.Threading.Tasks.ParallelLoopState)
		'マルチスレッドの待機処理
		My.Application.DoEvents()

		If Gble_WaitMessageBox Then
			Do While Gble_WaitMessageBox
				My.Application.DoEvents()
			Loop
		End If
		If Gble_WaitBarCansel Then
			plsParallelForState.Stop()
		End If
	End Sub

	''' <summary>
	''' Painting, typing, key, and mouse events all call Put_1EnterMark, so the marks follow every
	''' text, scroll or caret change.
	''' </summary>
	Private Sub TextBoxPreview_Painted(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TextBoxPreview.Painted
		Put_1EnterMark()
	End Sub

	Private Sub TextBoxPreview_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPreview.TextChanged
		Put_1EnterMark()
	End Sub

	Private Sub TextBoxPreview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxPreview.KeyDown
		Try
			Put_1EnterMark()

			' Handles Ctrl+A explicitly so the whole preview text is selected.
			If e.KeyCode = Keys.A Then
				If (e.Control) Then
					'Ctrl + A
					DirectCast(sender, TextBox).SelectAll()
				End If
			End If
		Catch ex As Exception
			'未処理
		End Try
	End Sub

	Private Sub TextBoxPreview_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxPreview.KeyUp
		Put_1EnterMark()
	End Sub

	Private Sub TextBoxPreview_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxPreview.MouseDown
		Put_1EnterMark()
	End Sub

	Private Sub TextBoxPreview_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxPreview.MouseMove
		Put_1EnterMark()
	End Sub

	Private Sub Put_1EnterMark()
		Try
			Dim intWinMsgNo As Integer = 0
			' Unlike most handlers in this form, errors here are reported through mdlMain_Error
			' instead of being ignored.
			PutTextBoxEnterMark(TextBoxPreview, GblePutTextBoxEnterMark(10), intWinMsgNo)
		Catch ex As Exception
			mdlMain_Error(Me, ex, "改行マークの表示")
		End Try
	End Sub

	Public Sub TssBar_ProgramMesPut()
		'プログラムからのメッセージ出力

		Dim strMes As String

		Try
			' intProgramMesPutNo chooses the message: 0 is backup done, 1 is restore done, and any
			' other value prints nothing. The colour is red if any file failed, orange if files
			' were only skipped, and the default otherwise.
			Select Case intProgramMesPutNo
				Case 0 'バックアップ実行完了
					' The success count is shown as its absolute value.
					strMes = "ファイルリストの " & Math.Abs(G_Wait_OrgOK).ToString & " 個のファイルをバックアップしました。"
					If G_Wait_FLskip > 0 Or G_Wait_OrgError > 0 Then
						strMes = strMes & "無視したファイル " & G_Wait_FLskip.ToString & " 個、失敗したファイル " & G_Wait_OrgError.ToString & " 個です。"
						If G_Wait_OrgError > 0 Then
							TssBar_PutMessage(strMes, Color.Red)
						Else
							TssBar_PutMessage(strMes, Color.Orange)
						End If
					Else
						TssBar_PutMessage(strMes)
					End If
				Case 1 '復元完了
					Dim clrColor As Color = Nothing
					Dim strTxt As String = "ファイルリストの " & Math.Abs(G_Wait_OrgOK).ToString & " 個のファイルを復元しました。"

					If G_Wait_FLskip > 0 Or G_Wait_OrgError > 0 Then
						strTxt = strTxt & "無視したファイル " & G_Wait_FLskip.ToString & " 個、失敗したファイル " & G_Wait_OrgError.ToString & " 個です。"
						If G_Wait_OrgError > 0 Then
							clrColor = Color.Red
						Else
							clrColor = Color.Orange
						End If
					End If

					' Code-page results can raise the colour: a warning gives orange unless it is
					' already red, and any code-page failure forces red.
					If G_Wait_CPwarning > 0 Or G_Wait_CPerror > 0 Then
						strTxt = strTxt & "コードページ判定の警告が " & G_Wait_CPwarning.ToString & " 個、失敗が " & G_Wait_CPerror.ToString & " 個あります。"
						If G_Wait_CPwarning > 0 Then
							If Not clrColor = Color.Red Then
								clrColor = Color.Orange
							End If
						End If
						If G_Wait_CPerror > 0 Then
							clrColor = Color.Red
						End If
					End If

					TssBar_PutMessage(strTxt, clrColor)
			End Select
		Catch ex As Exception
			'未処理
		End Try
	End Sub

	Private Sub TabControlPreview_DrawItem(sender As Object, e As DrawItemEventArgs) Handles TabControlPreview.DrawItem
		'PLV-F: タブコントロールの表示（2）
		'PLV-F: なんか文字列が黒くなる(白色テーマ)のでプログラムで色を決める
		Try
			' Fills a rectangle inset 3 px on every side of the tab bounds. Selected and
			' unselected tabs use different system colours.
			Dim rect As New Rectangle(
			e.Bounds.X + 3, e.Bounds.Y + 3,
			e.Bounds.Width - 6, e.Bounds.Height - 6)
			Dim backBrush As Brush
			If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
				'選択されているタブの背景
				backBrush = New SolidBrush(SystemColors.Highlight)
			Else
				'選択されていないタブの背景
				backBrush = New SolidBrush(SystemColors.Control)
			End If
			e.Graphics.FillRectangle(backBrush, rect)
			backBrush.Dispose()

			Dim intItem As Integer = e.Index
			Dim txt() As String = {
			"ブラウザプレビュー",
			"テキストプレビュー"
			}
			Dim fntTab As Font = DirectCast(sender, TabControl).Font
			Dim foreBrush As Brush
			If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
				'選択されているタブの文字
				foreBrush = New SolidBrush(SystemColors.HighlightText)
			Else
				'選択されていないタブの文字
				foreBrush = New SolidBrush(SystemColors.ControlText)
			End If
			' Captions are drawn at fixed offsets, one per tab. An index beyond 1 throws inside
			' the Try, so nothing is drawn for that tab.
			Dim pntText() As PointF = {
			New PointF(6, 4),
			New PointF(126, 4)
			}
			e.Graphics.DrawString(txt(e.Index), fntTab, foreBrush, pntText(e.Index))
			foreBrush.Dispose()

		Catch ex As Exception
			'未処理
		End Try
	End Sub

	Private Sub SetFontNameSize()
		'PLV-F: フォントの名前とサイズを変更
		Try
			' Builds the preview font from the global name and size. If construction throws, the
			' exception is ignored and the old font stays.
			TextBoxPreview.Font = New Font(G_TssStr_BaseFont_Name, CSng(G_TssStr_TextPreviewFont_Size))

		Catch ex As System.Exception
			'未処理
		End Try
	End Sub


	Public Sub SubstRunFinally(ByVal intWaitValue As Int32)

		Dim clrColor As Color
		Dim strMes As String

		' The taskbar goes indeterminate on frm3Beginning for a normal run, and on this form for
		' the extension-replace (special) run.
		If G_WaitTaskbarProgress = True Then
			Try
				If Not PbleSpecialOperation Then
					mdlWindows7API_TaskbarSetProgressState_Indeterminate(frm3Beginning.Handle) '継続表示
				Else
					mdlWindows7API_TaskbarSetProgressState_Indeterminate(Handle) '継続表示
				End If
			Catch ex As Exception
				'未処理
			End Try
		End If

		ListViewFiles.EndUpdate()

		Cursor.Current = Cursors.WaitCursor
		Application.DoEvents()

		' A normal run writes the replace log only when RadioButtonSave1 is checked. The special
		' run always writes it.
		If Not PbleSpecialOperation Then
			If frm3Beginning.RadioButtonSave1.Checked = True Then
				mdlMain_MessageAndCancel("ログを出力しています。", True)
				mdlFileIO_ReplaceLogSave(PbleSpecialOperation)
			End If
		Else

			'置換ログの出力
			mdlMain_MessageAndCancel("ログを出力しています。", True)
			mdlFileIO_ReplaceLogSave(PbleSpecialOperation)
		End If

		If Not G_TssStr_FinalBGM = "" Then
			If File.Exists(G_TssStr_FinalBGM) Then
				' Waits about one second, still pumping messages, before playing the configured
				' finishing sound. The sound plays only if the file exists.
				Dim lngSTime As Integer = Environment.TickCount And Integer.MaxValue
				Do Until lngSTime + 1000 < (Environment.TickCount And Integer.MaxValue)
					My.Application.DoEvents()
				Loop
				mdlBREGEXP_PlayBGM(G_TssStr_FinalBGM)
			End If
		End If

		If Not PbleSpecialOperation Then
			mdlMain_Screen_Default(frm3Beginning)
		Else
			mdlMain_Screen_Default(Me)
		End If

		' With detail output on, column 2 is widened to 200 px so paths stay readable next to the
		' added result columns.
		If G_TssStr_SubstitutionDetails = G_TssStr_True Then
			ListViewFiles.Columns(2).Width = 200
		End If
		ListViewFiles.EndUpdate()
		Application.DoEvents()

		clrColor = Nothing
		strMes = ""

		If Not PbleSpecialOperation Then
		Else
			'-----------------------------------------------------------
			'ここから特殊操作

			'処理件数
			strMes = G_Wait_OrgOK.ToString & " 個のファイルの拡張子を置換しました。"

			'エラー件数
			If G_Wait_OrgNone > 0 Or G_Wait_FLskip > 0 Or G_Wait_OrgWarning > 0 Or G_Wait_OrgError > 0 Then
				' Example summary: 5 replaced with 1 skipped gives the count line plus "対象外 0 個、無視
				' 1 個、警告 0 個、エラー 0 個です。" in orange. Any error gives red instead.
				strMes = strMes & "対象外 " & G_Wait_OrgNone.ToString & " 個、無視 " & G_Wait_FLskip.ToString & " 個、警告 " & G_Wait_OrgWarning.ToString & " 個、エラー " & G_Wait_OrgError.ToString & " 個です。"
				If G_Wait_FLskip > 0 Or G_Wait_OrgWarning > 0 Then
					clrColor = Color.Orange
				End If
				If G_Wait_OrgError > 0 Then
					clrColor = Color.Red
				End If
			End If

			'TSSバーの表示
			TssBar_PutMessage(strMes, clrColor)
		End If

		' In a normal run, the message shown and stored in G_TssBle_ReplaceBarMes depends on
		' RadioButtonSave1.
		If Not PbleSpecialOperation Then
			If frm3Beginning.RadioButtonSave1.Checked = True Then
				'管理者モード
				TssBar_PutMessage(PfrmTssBarComment6, clrColor)
				MsgBox(PfrmTssBarComment6, MsgBoxStyle.Information, G_Title & PfrmProcesName)
				G_TssBle_ReplaceBarMes = PfrmTssBarComment6
			Else
				'個人モード
				TssBar_PutMessage(PfrmTssBarComment11, clrColor)
				MsgBox(PfrmTssBarComment11, MsgBoxStyle.Information, G_Title & PfrmProcesName)
				G_TssBle_ReplaceBarMes = PfrmTssBarComment11
			End If
		Else
			'メッセージボックス
			TssBar_PutMessage(strMes, clrColor)
			MsgBox("拡張子の置換が完了しました。ファイルリストに結果を出力したので確認してください。", MsgBoxStyle.Information, G_Title & PfrmProcesName)
		End If

		Try
			If Not PbleSpecialOperation Then
				frm3Beginning.Subst_Screen_Before()
			End If

			ListViewFiles.EndUpdate()

			' Clears the row selection and then restores it, so that LoadPreview reloads the
			' preview from the updated list.
			SelectRow(False)
			SelectRow(True)
			LoadPreview()

			If Not PbleSpecialOperation Then
				frm3Beginning.Goto_frm1Files()
			End If
		Catch ex As Exception
			'未処理
		End Try

	End Sub

	''' <summary>
	''' Writes one row's results: code page to subitem 5, CrLf to subitem 6 and state to subitem 3.
	''' With detail output on, result i goes to subitem 7+i. Both arrays must be at least as long as
	''' the loop count, and the row needs that many subitems, which TssEngine_FileList_ResultInit
	''' pads.
	''' </summary>
	Private Sub Direct_FilesUpdate_ReplaceInformation(ByVal intRow As Int32, ByVal strCodePageText As String, ByVal clrCodePageColor As System.Drawing.Color, ByVal strCrLfText As String, ByVal clrCrLfColor As System.Drawing.Color, ByVal strArrResultText() As String, ByVal clrArrResultColor() As System.Drawing.Color, ByVal strStateText As String, ByVal clrStateColor As System.Drawing.Color)

		' UseItemStyleForSubItems is turned off first, because otherwise the per-subitem ForeColor
		' values are ignored.
		With ListViewFiles
			'------------------------
			'ファイルリストの更新

			.Items(intRow).UseItemStyleForSubItems = False

			'コードページ
			.Items(intRow).SubItems(5).Text = strCodePageText
			.Items(intRow).SubItems(5).ForeColor = clrCodePageColor

			'CrLf
			.Items(intRow).SubItems(6).Text = strCrLfText
			.Items(intRow).SubItems(6).ForeColor = clrCrLfColor

			'状態
			.Items(intRow).SubItems(3).Text = strStateText
			.Items(intRow).SubItems(3).ForeColor = clrStateColor


			'加工後のファイル
			If G_TssStr_SubstitutionDetails = G_TssStr_True Then
				For i As Int32 = 0 To strArrResultText.Length - 1
					.Items(intRow).SubItems(6 + i + 1).Text = strArrResultText(i)
					.Items(intRow).SubItems(6 + i + 1).ForeColor = clrArrResultColor(i)
				Next
			End If

		End With

	End Sub

	'--------------------------------------------------------------

	Public Sub TssEngine_FileList_ResultInit(ByRef strFiles() As String, ByRef bleFiles() As Boolean, ByRef strBackup() As String)
		'署換後の表示変更
		'置換処理
		'ファイルリストの初期化

		Dim i As Int32
		Dim j As Int32

		If Not PbleSpecialOperation Then
			TssBar_PutMessage(PfrmTssBarComment3)
		End If

		mdlMain_MessageAndCancel("置換の準備をしています。", False)

		'処理名に設定する
		PfrmProcesName = "置換の実行　ファイルリストの領域作成"

		ListViewFiles.BeginUpdate()
		Cursor.Current = Cursors.WaitCursor

		Dim intMax As Int32 = 0
		If Not PbleSpecialOperation Then
			' Compares existing columns beyond the fixed 7 with the needed result columns: one per
			' pattern in both lists, or one for the special run. For example, 9 columns and 3
			' patterns gives 2 - 3 = -1, so one column is added.
			intMax = (ListViewFiles.Columns.Count - 7) - (TRstr_StringPatternList1_Index.Count + TRstr_StringPatternList2_Index.Count)
		Else
			intMax = (ListViewFiles.Columns.Count - 7) - (1)
		End If
		If G_TssStr_SubstitutionDetails = G_TssStr_True Then
			If intMax < 0 Then
				For i = 1 To intMax * -1
					ListViewFiles.Columns.Add("", 90)
				Next
			End If
		End If

		Dim strMes As String
		If G_TssStr_SubstitutionDetails = G_TssStr_True Then
			'出力先の設定
			strMes = ""
			' Result headers start at column 7. List 1 patterns come first, then list 2, each
			' named "置換" plus the index plus " - comment" when a comment is set.
			j = 0
			If Not PbleSpecialOperation Then
				For i = 0 To TRstr_StringPatternList1_Index.Count - 1
					If Not TRstr_StringPatternList1_Comment(i).ToString.Trim = "" Then
						strMes = " - " & TRstr_StringPatternList1_Comment(i).ToString.Trim
					Else
						strMes = ""
					End If
					ListViewFiles.Columns(7 + j).Text = "置換" & TRstr_StringPatternList1_Index(i).ToString & strMes
					j += 1
				Next

				For i = 0 To TRstr_StringPatternList2_Index.Count - 1
					If Not TRstr_StringPatternList2_Comment(i).ToString.Trim = "" Then
						strMes = " - " & TRstr_StringPatternList2_Comment(i).ToString.Trim
					Else
						strMes = ""
					End If
					ListViewFiles.Columns(7 + j).Text = "置換" & TRstr_StringPatternList2_Index(i).ToString & strMes
					j += 1
				Next
			Else
				ListViewFiles.Columns(7 + j).Text = "拡張子の置換"
				j += 1
			End If
		End If

		My.Application.DoEvents()
		Cursor.Current = Cursors.WaitCursor
		'列のクリア（初期化）
		Do While Not intMax <= 0
			ListViewFiles.Columns.RemoveAt(ListViewFiles.Columns.Count - 1)
			intMax -= 1
		Loop

		My.Application.DoEvents()
		Cursor.Current = Cursors.WaitCursor
		Dim strArrSubAddItem() As String = {}
		Dim intAdd As Int32 = 0

		For i = 0 To ListViewFiles.Items.Count - 1
			'各行のクリア（初期化）
			If Not PbleSpecialOperation Then
				ListViewFiles.Items(i).SubItems(5).Text = ""
			End If
			ListViewFiles.Items(i).SubItems(3).Text = ""
			If G_TssStr_SubstitutionDetails = G_TssStr_True Then
				If Not PbleSpecialOperation Then
					' Each row's shortfall of subitems is computed the same way as for columns.
					' The blank padding array is rebuilt only when the needed length changes.
					intAdd = (ListViewFiles.Items(i).SubItems.Count - 7) - (TRstr_StringPatternList1_Index.Count + TRstr_StringPatternList2_Index.Count)
				Else
					intAdd = (ListViewFiles.Items(i).SubItems.Count - 7) - 1
				End If
				'不要な項目を削除
				For j = 7 To ListViewFiles.Items(i).SubItems.Count - 1
					ListViewFiles.Items(i).SubItems(j).Text = ""
				Next

				If intAdd < 0 Then
					If Not intAdd * -1 = strArrSubAddItem.Length Then
						ReDim strArrSubAddItem(intAdd * -1 - 1)
						For x As Int32 = 0 To UBound(strArrSubAddItem)
							strArrSubAddItem(x) = ""
						Next
					End If
					'追加
					ListViewFiles.Items(i).SubItems.AddRange(strArrSubAddItem)
				End If
			End If

			' The path comes from subitem 2 with CRLF removed. strBackup is filled only in the
			' special run, so a normal caller may pass Nothing for it, as TssEngine_ReplaceStart
			' does.
			If Not PbleSpecialOperation Then
				'置換の対象を配列に保存
				strFiles(i) = ListViewFiles.Items(i).SubItems(2).Text.Replace(vbCrLf, "")
				bleFiles(i) = ListViewFiles.Items(i).Checked
			Else
				'置換の対象を配列に保存
				strFiles(i) = ListViewFiles.Items(i).SubItems(2).Text.Replace(vbCrLf, "")
				bleFiles(i) = ListViewFiles.Items(i).Checked

				'バックアップを配列に保存
				strBackup(i) = ListViewFiles.Items(i).SubItems(4).Text
			End If
		Next

		My.Application.DoEvents()
		Cursor.Current = Cursors.WaitCursor

	End Sub


	Public Sub TssEngine_ReplaceStart()
		'置換の準備

		Dim i As Int32

		'拡張子を置換した場合はOFFになるが、１ファイルの場合はOFFにならないので
		'最初にOFFにしておく
		PbleSpecialOperation = False

		' The wait title depends on RadioButtonSave1: "置換処理の実行" when checked, "検索処理の実行" otherwise.
		If frm3Beginning.RadioButtonSave1.Checked Then
			mdlMain_ScreenWaitTimer(frm3Beginning, "置換処理の実行", True, 1)
		Else
			mdlMain_ScreenWaitTimer(frm3Beginning, "検索処理の実行", True, 1)
		End If

		Gble_WaitBarCansel = False

		If G_WaitTaskbarProgress = True Then
			Try
				mdlWindows7API_TaskbarSetProgressState_Indeterminate(frm3Beginning.Handle) '処理と同時に表示開始
			Catch ex As Exception
				'未処理
			End Try
		End If

		' Both arrays are sized to the row count so TssEngine_FileList_ResultInit can fill them by
		' row index.
		Dim strFiles(ListViewFiles.Items.Count - 1) As String '検索の対象
		Dim bleFiles(ListViewFiles.Items.Count - 1) As Boolean '検索の対象
		TssEngine_FileList_ResultInit(strFiles, bleFiles, Nothing)

		'シミュレーション中？
		If frm3Beginning.RadioButtonConfirm1.Checked Then
			G_TssRep_Screen = True
		Else
			G_TssRep_Screen = False
		End If

		TssBar_PutMessage(PfrmTssBarComment7)

		'検索文字列に[改行合せ]が含まれているか
		Dim bleLineBreak As Boolean = False
		' Only list 1's search and substitution options are checked for the "[改行合せ]" marker. The
		' single flag found is passed to every row's processing call.
		For i = 0 To TRstr_StringPatternList1_Type.Count - 1
			If TRstr_StringPatternList1_SearchOpt(i).ToString.IndexOf("[改行合せ]") >= 0 Or
				TRstr_StringPatternList1_SubstOpt(i).ToString.IndexOf("[改行合せ]") >= 0 Then
				bleLineBreak = True
				Exit For
			End If
		Next

		My.Application.DoEvents()

		mdlMain_MessageAndCancel("検索と置換を実行しています。", True)

		My.Application.DoEvents()

		'スレッドを使用しない場合のみ有効
		G_TssRep_ReplaceMode = True

		'Regex（検索）用にまとめておく
		Dim intREsearchMax As Integer = TRstr_StringPatternList1_Index.Count + TRstr_StringPatternList2_Index.Count - 1
		' Rows start in blue when RadioButtonSave1 is checked and in green otherwise.
		Dim clrBeginColor As Color = IIf(frm3Beginning.RadioButtonSave1.Checked, Color.Blue, Color.Green)
		Dim bleHaveFirstLine As Boolean = False
		'バーのマックス
		G_WaitMT_Max = ListViewFiles.Items.Count - 1

		For i = 0 To G_WaitMT_Max

			frm3Beginning.LabelFile.Text = strFiles(i)

			My.Application.DoEvents()

			TssEngine_ReplaceProcessing(i, clrBeginColor, False, bleLineBreak, intREsearchMax, strFiles, bleFiles)

			G_WaitMT_Value = i

			My.Application.DoEvents()

			' The loop stops early on cancel or when G_TssRep_SubstFlag is 3. SubstRunFinally runs
			' afterwards either way.
			If G_TssRep_SubstFlag = 3 Or Gble_WaitBarCansel = True Then
				Exit For
			End If
		Next

		G_TssRep_ReplaceMode = False

		SubstRunFinally(G_WaitMT_Value)

	End Sub

End Class
