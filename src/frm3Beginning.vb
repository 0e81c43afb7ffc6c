' Runs the "start replacement" screen and the candidate review during a run. The user picks the
' method (selected pattern or all patterns), whether results are saved and whether candidates are
' shown. The Next button runs SubstRun, which stores these choices, checks the patterns through
' frm2StringSet.PatternTestAndSet, sets the shared G_TssRep_* flags, switches the screen into run
' mode and calls frm1Files.TssEngine_ReplaceStart. Public members such as Put_Confirmation,
' Subst_Screen_Confirm and Subst_Screen_ConfirmButton let outside callers show each candidate and
' switch the answer buttons on or off. The answer buttons write codes into shared globals.
' PfrmLocation and PfrmSize carry the window bounds to whichever form is shown next. Option
' Compare Text makes every string "=" in this file use text comparison.
Option Compare Text

Public Class frm3Beginning

    ''' <summary>
    ''' Name of the step now running. Each handler overwrites it first, and it is passed to
    ''' mdlMain_Error and used in message box titles, so a reported error names the last step that
    ''' set it.
    ''' </summary>
    Public PfrmProcesName As String = ""
    ''' <summary>
    ''' Last window position taken while the form was in the Normal state. Resize and Back update
    ''' it, and Back and Goto_frm1Files hand it to the next form.
    ''' </summary>
    Public PfrmLocation As New Point(0, 0)
    ''' <summary>
    ''' Last window size taken while in the Normal state, so a maximized size never replaces the
    ''' restore size passed on to other forms.
    ''' </summary>
    Public PfrmSize As New Size(0, 0)
    Public PfrmLoopCount As Integer = 0

    'ツールバーの初期化
    Private Sub mdlTssBar_Initialize()
        '工程名の設定
        PfrmProcesName = "ツールバーの初期化"

        ' A failure anywhere in the toolbar setup goes to mdlMain_Error with the step name,
        ' instead of stopping the form load that calls this.
        Try
            'ボタンの表示・非表示
            TssBar_ButtonBack.Visible = IIf(TssBar_ButtonBack.Text = "", False, True)
            ' Same rule for Next. IIf evaluates both branches, which is harmless here because both
            ' are constants.
            TssBar_ButtonNext.Visible = IIf(TssBar_ButtonNext.Text = "", False, True)

            'コメントの設定
            TssBar_PutMessage(PfrmTssBarComment1)

            'エンコーディングの取得方法とエンコーディング名
            mdlMain_TssBar_TextEncodingPut(TssBar_LabelTextEnc.Text, TssBar_LabelEncMode.Text)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    'ツールバーの設定
    Private Sub TssBar_ButtonSetting_Click(sender As Object, e As System.EventArgs) Handles TssBar_ButtonSetting.Click
        '工程名の設定
        PfrmProcesName = "ツールバーの設定"

        ' Holds the swap setting from before the options dialog opens, so the code after the
        ' dialog can tell whether the user changed it.
        Dim strOptionDefault As String

        ' With Shift held, the Settings button does not open the options dialog. It asks whether
        ' to reset settings at the next start; on Yes it queues the settings file path in
        ' G_TssStr_CannotDeletefile and sets G_EndSettingClear.
        Try
            'shiftキーを押している場合
            If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                'shiftキーを押している状態で『設定』をクリック
                If MsgBox("次回起動に設定を初期化してよろしいですか？", vbQuestion + vbYesNo, G_Title & PfrmProcesName) = MsgBoxResult.Yes Then
                    '設定情報.tssの削除依頼
                    Call G_TssStr_CannotDeletefile.Add(mdlFileIO_GetAppPath_Setting() & "\設定情報.tss")
                    '設定情報.tssの削除
                    G_EndSettingClear = True
                End If
                ' Returns whether the answer was Yes or No, so a Shift-click never opens the
                ' options dialog.
                Exit Sub
            End If

            '文字列設定のスワップの現在値
            strOptionDefault = G_TssStr_StringSetScreenSwap

            '当フォームを見えにくくする
            Me.Visible = False

            '用語の設定
            frmOption.ShowDialog(Me)
            ' Disposing the default instance after the modal dialog closes means the next access
            ' to frmOption builds a new form.
            frmOption.Dispose()

            '残っているメッセージの処理を実行する
            System.Windows.Forms.Application.DoEvents()

            '当フォームを見える状態にする
            Me.Visible = True
            ' The form was hidden while the dialog was open. Pending messages are processed first
            ' so it repaints before it gets focus again.
            Me.Focus()

            '変更していたなら、フォームの位置の再設定
            'Condition1 = 文字列設定をスワップしたか
            If G_TssStr_StringSetScreenSwap = strOptionDefault = False Then
                ' Runs only when the swap setting changed: the condition reads as (A = B) = False.
                ' The splitter is mirrored so the two panels trade sides and keep their widths.
                ' With width 800 and distance 300, the new distance is 500.
                frm2StringSet.SplitContainerMain.SplitterDistance = frm2StringSet.ClientSize.Width - frm2StringSet.SplitContainerMain.SplitterDistance
            End If

            '再サイズの設定
            Call SetFontNameSize()

            'レジストリへの書き込み
            Call mdlFileIO_UserSetting_Save(Me)

            'エンコーディングの取得方法とエンコーディング名
            mdlMain_TssBar_TextEncodingPut(TssBar_LabelTextEnc.Text, TssBar_LabelEncMode.Text)

        Catch ex As Exception
            'エラー表示
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    'ツールバーのヘルプをクリックしたとき
    Private Sub TssBar_ButtonHelp_Click(sender As Object, e As System.EventArgs) Handles TssBar_ButtonHelp.Click
        ' Opens this screen's online help through mdlMain_OnlineHelp, with this form as owner.
        mdlMain_OnlineHelp(Me, "https://help.example/onlinehelp5.html")
    End Sub

    'ツールバーの戻る
    Private Sub TssBar_ButtonBack_Click(sender As Object, e As System.EventArgs) Handles TssBar_ButtonBack.Click
        '工程名の設定
        PfrmProcesName = "ツールバーの戻る"

        'ボタンを無効
        TssBar_ButtonBack.Enabled = False

        ' Back is disabled before this block and enabled again after it. The Catch reports errors
        ' and does not rethrow, so the button is always enabled again, even after a failure.
        Try
            '現在の設定値を保存する
            SaveScreenOption()

            ' Splitter positions are kept in the globals only when screen-size saving is on. Next
            ' and Goto_frm1Files repeat this same step.
            If G_TssStr_ScreenSizeSave = G_TssStr_True Then
                'スプリッタの距離を保存
                G_TssInt_ScreenBeginningSplit1 = SplitContainer1.SplitterDistance
                G_TssInt_ScreenBeginningSplit2 = SplitContainer2.SplitterDistance
                G_TssInt_ScreenBeginningSplit3 = SplitContainer3.SplitterDistance
            End If

            '最大化されていないならフォームの座標と大きさを記録する
            If Me.WindowState = FormWindowState.Normal Then
                ' The bounds are refreshed here as well as in Resize, so the newest Normal-state
                ' bounds go to the string-set form.
                PfrmLocation = Me.Location
                PfrmSize = Me.Size
            End If

            '置換文字列の設定へ戻る
            Call mdlMain_Screen_Change(Me,
                                       frm2StringSet,
                                       PfrmLocation,
                                       PfrmSize,
                                       0)

            '変数の設定
            '  置換文字列の設定
            frm2StringSet.PfrmLocation = PfrmLocation
            ' frm2StringSet gets this form's bounds after the switch, and then its TopMost is
            ' cleared below.
            frm2StringSet.PfrmSize = PfrmSize

        Catch ex As Exception
            'エラー表示
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

        'ボタンを有効化
        TssBar_ButtonBack.Enabled = True

        '常に最前面にするを無効にする
        frm2StringSet.TopMost = False
    End Sub

    'ツールバーの次へをクリックしたとき
    Private Sub TssBar_ButtonNext_Click(sender As Object, e As System.EventArgs) Handles TssBar_ButtonNext.Click
        '工程名の設定
        PfrmProcesName = "ツールバーの次へ"

        ' Splitter positions are saved before the run starts, so they keep the layout as it was
        ' when the user clicked Next.
        If G_TssStr_ScreenSizeSave = G_TssStr_True Then
            'スプリッタの距離を保存
            G_TssInt_ScreenBeginningSplit1 = SplitContainer1.SplitterDistance
            G_TssInt_ScreenBeginningSplit2 = SplitContainer2.SplitterDistance
            G_TssInt_ScreenBeginningSplit3 = SplitContainer3.SplitterDistance
        End If

        'ボタンの使用不可
        TssBar_ButtonNext.Enabled = False

        ' Next stays disabled during SubstRun. SubstRun catches its own errors and returns early
        ' on failed checks, so the button is enabled again on every path.
        Call SubstRun()

        'ボタンの使用可能
        TssBar_ButtonNext.Enabled = True
    End Sub

    'ツールバー コメント1
    Public Sub TssBar_PutMessage(ByRef strText As String, Optional ByRef clrColor As Color = Nothing)
        ' Errors while setting the label are ignored, because this is called from many status
        ' updates and must not interrupt them.
        Try
            ' An omitted colour arrives as Nothing (Color.Empty) and gives the default
            ' HighlightText colour. Errors pass a colour, for example Color.Red from SubstRun.
            If clrColor = Nothing Then
                '色の変更
                TssBar_LabelComment3.ForeColor = SystemColors.HighlightText
            Else
                '色の変更
                TssBar_LabelComment3.ForeColor = clrColor
            End If
            '処理項目を表示する
            TssBar_LabelComment3.Text = strText
        Catch ex As Exception
        End Try
    End Sub

    'ツールバー コメント1 初期コメント
    Public Sub TssBar_PutMessageDef()
        '処理項目を表示する
        Call TssBar_PutMessage(PfrmTssBarComment1)
    End Sub

    'フォームロード
    Private Sub frm3Beginning_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        '工程名の設定
        PfrmProcesName = "置換の実行方法と置換候補の表示設定の起動"

        'クロススレッドコールを検出する
        Windows.Forms.Control.CheckForIllegalCrossThreadCalls = True

        ' Order matters: fonts, tooltips and icon come first, then the group box layout, then
        ' toolbar setup, and last a manual Resize so the text boxes fit before the first paint.
        Try
            'フォームタイトル
            Me.Text = TextSSnet_FormTitle() & " - 置換の開始"

            'フォントの設定
            Call SetFontNameSize()

            'ツールチップの設定
            Call mdlToolTip_FormSet(3)

            'フォームアイコン設定
            Call mdlMain_IconSet(Me)

            '画面上の設定
            With Me.ClientSize
                '新たに設定
                GroupBoxInquiry.Location = New Point(5, GroupBoxInquiry.Location.Y)
                ' Fills the client area below the group's top, minus the toolbar panel and the
                ' file label. For example, client 600 high, panel 25, top 200 and label 20 gives a
                ' height of 355. Width minus 10 leaves 5 pixels each side, matching X = 5.
                GroupBoxInquiry.Size = New Size(.Width - 10, .Height - TssBar_Panel.Height - GroupBoxInquiry.Location.Y - LabelFile.Height)
            End With

            'ツールバー関連の初期化処理
            Call mdlTssBar_Initialize()

            ' Load does not raise Resize for this initial layout, so it is called directly to size
            ' the splitter text boxes.
            frm3Beginning_Resize(sender, e)

        Catch ex As Exception
            ' A failed load step is reported and the rest of the load is skipped. The form still
            ' shows with whatever layout was already applied.
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    'フォームリサイズ
    Private Sub frm3Beginning_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        '工程名の設定
        PfrmProcesName = "フォームリサイズ"

        ' Runs on every size change, including minimize and maximize. Only Normal-state bounds are
        ' kept.
        Try
            '最大化されていないならフォームの座標と大きさを記録する
            If Me.WindowState = FormWindowState.Normal Then
                ' These values are what Back and Goto_frm1Files pass on, so a maximized window
                ' hands over its restore bounds and not the full screen size.
                PfrmLocation = Me.Location
                PfrmSize = Me.Size
            End If

            'スプリッタの大きさを変更する
            AllSplitterResize()

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    'フォームリサイズ開始
    Private Sub frm3Beginning_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        'エラーを無視して続行
        On Error Resume Next

        'End_Panel の 比率は固定
        SplitContainer3.FixedPanel = FixedPanel.Panel1
    End Sub

    'フォームリサイズ終了
    Private Sub frm3Beginning_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        'エラーを無視して続行
        On Error Resume Next

        'End_Panel の 比率は固定
        SplitContainer3.FixedPanel = FixedPanel.Panel2
    End Sub

    'フォームアクティブ（表示）
    Private Sub frm3Beginning_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        '工程名の設定
        PfrmProcesName = "エンコーディングの表示"

        ' Settings are applied again each time the form becomes active, so changes made in the
        ' options dialog take effect as soon as it closes.
        Try
            '最大文字数
            If G_TssStr_Text100kSafety = G_TssStr_True Then
                ' With the 100k safety option on, each box takes at most 100000 characters.
                ' Put_Confirmation trims the text shown in the forward box to match this value.
                TextBoxForward.MaxLength = 100000
                TextBoxSearch.MaxLength = 100000
                TextBoxBack.MaxLength = 100000
                TextBoxSubst.MaxLength = 100000
            Else
                ' MaxLength 0 removes the per-box limit. Put_Confirmation treats 0 as "show the
                ' forward text untrimmed".
                TextBoxForward.MaxLength = 0
                TextBoxSearch.MaxLength = 0
                TextBoxBack.MaxLength = 0
                TextBoxSubst.MaxLength = 0
            End If
            'タブキーの設定
            If G_TssStr_TextTabKeyToTabCode = G_TssStr_True Then
                'タブキーをタブコードにする
                TextBoxForward.AcceptsTab = True
                ' With AcceptsTab on, Tab types a tab character instead of moving focus, which
                ' lets the four boxes hold tab codes.
                TextBoxSearch.AcceptsTab = True
                TextBoxBack.AcceptsTab = True
                TextBoxSubst.AcceptsTab = True
            Else
                'タブキーはフォーカスの移動
                TextBoxForward.AcceptsTab = False
                TextBoxSearch.AcceptsTab = False
                TextBoxBack.AcceptsTab = False
                TextBoxSubst.AcceptsTab = False
            End If
            '横スクロールバー
            If G_TssStr_Beginning_Scroll = G_TssStr_False Then
                ' Without a horizontal scroll bar, long lines wrap instead. The two settings are
                ' switched together so text never runs off the right side with no way to scroll to
                ' it.
                TextBoxForward.ScrollBars = ScrollBars.Vertical
                TextBoxForward.WordWrap = True
            Else
                TextBoxForward.ScrollBars = ScrollBars.Both
                TextBoxForward.WordWrap = False
            End If
            ' The other three boxes copy the forward box, so all four always share one scroll and
            ' wrap mode.
            TextBoxSearch.ScrollBars = TextBoxForward.ScrollBars
            TextBoxSearch.WordWrap = TextBoxForward.WordWrap
            TextBoxBack.ScrollBars = TextBoxForward.ScrollBars
            TextBoxBack.WordWrap = TextBoxForward.WordWrap
            TextBoxSubst.ScrollBars = TextBoxForward.ScrollBars
            TextBoxSubst.WordWrap = TextBoxForward.WordWrap

            'エンコーディングの取得方法とエンコーディング名
            mdlMain_TssBar_TextEncodingPut(TssBar_LabelTextEnc.Text, TssBar_LabelEncMode.Text)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    'フォームクロース
    Private Sub frm3Beginning_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '工程名の設定
        PfrmProcesName = "フォームアンロード"

        ' Errors during the close checks are reported. In that case the close goes ahead unless
        ' Cancel was already set.
        Try
            '置換中ならキャンセル
            If GroupBoxOperation.Enabled = True Then
                ' While the operation group is enabled (a run is in progress), the window cannot
                ' be closed.
                e.Cancel = True
                Exit Sub
            End If

            If G_TssBle_End = False Then
                ' Unless the program is ending (G_TssBle_End), a close request becomes a Back
                ' navigation to the string-set screen.
                e.Cancel = True

                'ツールバーの戻るボタンをクリックする
                TssBar_ButtonBack_Click(sender, e)
                Exit Sub
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' SubstButton records which button was pressed (1 Yes, 2 No, 3 All cancel, 4 File cancel, 5
    ''' Next-file run). SubstFlag holds the answer code.
    ''' </summary>
    Private Sub ButtonYes_Click(sender As Object, e As System.EventArgs) Handles ButtonYes.Click
        '置換候補の確認の「する」を選択
        G_TssRep_SubstButton = 1
        ' The button is disabled at once so a second click cannot post the answer twice. If the
        ' user then declines the confirmation, it is enabled again.
        ButtonYes.Enabled = False

        ' With "don't show" selected, Yes applies to every remaining candidate. That is why a
        ' confirmation is asked when start-check is on; declining leaves SubstFlag unchanged.
        If RadioButtonConfirm2.Checked = True Then
            '確認
            If G_TssStr_SubstitutionStartCheck = G_TssStr_True Then
                If MsgBox("以降、すべて『置換する』でよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, G_Title & "置換候補の確認　『置換する』") = MsgBoxResult.No Then
                    ButtonYes.Enabled = True
                    ButtonYes.Focus()
                    Exit Sub
                End If
            End If
        End If

        '返事を返す
        G_TssRep_SubstFlag = 1
    End Sub

    ''' <summary>
    ''' No gives SubstFlag 2 while candidates are shown. With "don't show" selected, it gives 3, the
    ''' same code All cancel uses, as its message says.
    ''' </summary>
    Private Sub ButtonNo_Click(sender As Object, e As System.EventArgs) Handles ButtonNo.Click
        '置換候補の確認の「置換しない」を選択
        G_TssRep_SubstButton = 2
        ' Disabled right away against double clicks. It is enabled again only if the user declines
        ' the confirmation.
        ButtonNo.Enabled = False

        ' With "don't show" selected, No ends the whole run, so it is confirmed first when the
        ' start-check setting is on.
        If RadioButtonConfirm2.Checked = True Then
            '確認
            If G_TssStr_SubstitutionStartCheck = G_TssStr_True Then
                If MsgBox("置換候補の確認を『表示しない』にした場合、ここで置換を終了しますがよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, G_Title & "置換候補の確認　『置換しない』") = MsgBoxResult.No Then
                    ButtonNo.Enabled = True
                    ButtonNo.Focus()
                    Exit Sub
                End If
            End If
            '返事を返す
            G_TssRep_SubstFlag = 3
        Else
            '返事を返す
            G_TssRep_SubstFlag = 2
        End If
    End Sub

    ''' <summary>
    ''' All cancel always gives SubstFlag 3, whichever display option is chosen.
    ''' </summary>
    Private Sub ButtonAllCancel_Click(sender As Object, e As System.EventArgs) Handles ButtonAllCancel.Click
        '置換候補の確認の「全キャンセル」を選択
        G_TssRep_SubstButton = 3
        ' Disabled at once and enabled again only when the confirmation is declined.
        ButtonAllCancel.Enabled = False

        '確認
        If G_TssStr_SubstitutionStartCheck = G_TssStr_True Then
            ' When saving is selected (RadioButtonSave1), the message adds that files already
            ' replaced have been saved. Otherwise nothing is added.
            If MsgBox("ここで置換を終了しますがよろしいですか？" & IIf(RadioButtonSave1.Checked = True, vbNewLine & "すでに置換が完了したファイルは保存されています。", ""), MsgBoxStyle.YesNo + MsgBoxStyle.Question, G_Title & "置換候補の確認　『全キャンセル』") = MsgBoxResult.No Then
                ButtonAllCancel.Enabled = True
                ButtonAllCancel.Focus()
                Exit Sub
            End If
        End If

        '返事を返す
        G_TssRep_SubstFlag = 3
    End Sub

    ''' <summary>
    ''' File cancel gives 4 while candidates are shown. With "don't show" selected, it gives 3 and
    ''' so ends the run, like No.
    ''' </summary>
    Private Sub ButtonFileCancel_Click(sender As Object, e As System.EventArgs) Handles ButtonFileCancel.Click
        '置換候補の確認の「ファイルキャンセル」を選択
        G_TssRep_SubstButton = 4
        ' Disabled at once and enabled again only if the confirmation is declined.
        ButtonFileCancel.Enabled = False

        ' The confirmation here matches No, because with display off both end the run.
        If RadioButtonConfirm2.Checked = True Then
            '確認
            If G_TssStr_SubstitutionStartCheck = G_TssStr_True Then
                If MsgBox("置換候補の確認を『表示しない』にした場合、ここで置換を終了しますがよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, G_Title & "置換候補の確認　『ファイルキャンセル』") = MsgBoxResult.No Then
                    ButtonFileCancel.Enabled = True
                    ButtonFileCancel.Focus()
                    Exit Sub
                End If
            End If
            '返事を返す
            G_TssRep_SubstFlag = 3
        Else
            '返事を返す
            G_TssRep_SubstFlag = 4
        End If
    End Sub

    ''' <summary>
    ''' Next-file run sets G_TssRep_NextFileRun instead of changing SubstFlag. This is the only
    ''' answer button that leaves SubstFlag as it is.
    ''' </summary>
    Private Sub ButtonNexFileRun_Click(sender As Object, e As EventArgs) Handles ButtonNexFileRun.Click
        '置換候補の確認の「ファイル全置換」を選択
        G_TssRep_SubstButton = 5
        ' Disabled at once and enabled again only if the confirmation below is declined.
        ButtonNexFileRun.Enabled = False

        ' With "don't show" selected, this choice applies to all remaining candidates, so it is
        ' confirmed when the start-check setting is on.
        If RadioButtonConfirm2.Checked = True Then
            '確認
            If G_TssStr_SubstitutionStartCheck = G_TssStr_True Then
                If MsgBox("以降、すべて『ファイル全置換』でよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, G_Title & "置換候補の確認　『ファイル全置換』") = MsgBoxResult.No Then
                    ButtonNexFileRun.Enabled = True
                    ButtonNexFileRun.Focus()
                    Exit Sub
                End If
            End If
        End If

        '返事を返す
        G_TssRep_NextFileRun = True
    End Sub

    ''' <summary>
    ''' Switching the display option also updates G_TssRep_Screen during a run, not only before one.
    ''' </summary>
    Private Sub RadioButtonConfirm1_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButtonConfirm1.CheckedChanged
        '置換候補の確認のラジオボタン（表示する）の場合
        G_TssRep_Screen = True

        ' While G_TssRep_ReplaceMode is on, No, File cancel and Next-file run are usable only when
        ' candidates are shown. Yes and All cancel are not changed.
        If G_TssRep_ReplaceMode = True Then
            ButtonNo.Enabled = True
            ButtonFileCancel.Enabled = True
            ButtonNexFileRun.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The mirror of RadioButtonConfirm1: display off clears G_TssRep_Screen.
    ''' </summary>
    Private Sub RadioButtonConfirm2_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButtonConfirm2.CheckedChanged
        '置換候補の確認のラジオボタン（表示しない）の場合
        G_TssRep_Screen = False

        ' Only while G_TssRep_ReplaceMode is on are these three buttons disabled. Outside a run,
        ' their state stays as it was.
        If G_TssRep_ReplaceMode = True Then
            ButtonNo.Enabled = False
            ButtonFileCancel.Enabled = False
            ButtonNexFileRun.Enabled = False
        End If
    End Sub

    '置換候補を表示する前の画面設定
    Public Sub Subst_Screen_Before()
        'ボタン等を表示する
        GroupBoxMethod.Enabled = True
        ' Puts the screen back in its pre-run state: option groups can be edited, and the answer
        ' and inquiry groups are locked.
        GroupBoxSave.Enabled = True
        GroupBoxConfirm.Enabled = True
        ' With the operation group disabled, FormClosing allows the window to close again.
        GroupBoxOperation.Enabled = False
        GroupBoxInquiry.Enabled = False

        '***** 色を変更する
        '背景色
        TextBoxForward.BackColor = SystemColors.Control
        TextBoxSearch.BackColor = SystemColors.Control
        TextBoxBack.BackColor = SystemColors.Control
        TextBoxSubst.BackColor = SystemColors.Control

        'テキストクリア
        TextBoxForward.Text = ""
        ' All four boxes are cleared so no candidate from the last run stays on screen.
        TextBoxSearch.Text = ""
        TextBoxBack.Text = ""
        TextBoxSubst.Text = ""

        '文字を通常にし、コメントを付ける
        Call TssBar_PutMessage(PfrmTssBarComment1)

        ' Undoes the Highlight background that Subst_Screen_Confirm(True) puts on the operation
        ' group.
        GroupBoxOperation.BackColor = SystemColors.Control

        ' Shows the toolbar buttons that Subst_Screen_Confirm hides.
        TssBar_ButtonSetting.Visible = True
        '  ツールバーのヘルプ
        TssBar_ButtonHelp.Visible = True
        '  ツールバーの戻る
        TssBar_ButtonBack.Visible = True
        '  ツールバーの開始
        TssBar_ButtonNext.Visible = True

        'エラー・警告ファイル
        LabelFile.Text = ""
    End Sub

    '置換候補の確認（noteパッド）用の開始画面
    Public Sub Subst_Screen_Confirm(bleConfirm As Boolean)
        'ボタン等を表示する
        GroupBoxMethod.Enabled = False
        ' Locks the option groups and enables the operation group, so FormClosing refuses to close
        ' while the run screen is up.
        GroupBoxSave.Enabled = False
        GroupBoxConfirm.Enabled = False
        GroupBoxOperation.Enabled = True
        ' The inquiry group is usable only while a candidate is shown (bleConfirm True).
        GroupBoxInquiry.Enabled = bleConfirm
        ' Settings, help, Back and Next are hidden during a run, so the user cannot navigate away
        ' mid-replacement.
        TssBar_ButtonSetting.Visible = False
        '  ツールバーのヘルプ
        TssBar_ButtonHelp.Visible = False
        '  ツールバーの戻る
        TssBar_ButtonBack.Visible = False
        '  ツールバーの開始
        TssBar_ButtonNext.Visible = False

        '***** 色を変更する
        If bleConfirm = False Then
            '文字を通常にし、コメントを付ける
            Call TssBar_PutMessage(PfrmTssBarComment7)

            '背景色
            TextBoxForward.BackColor = SystemColors.Control
            ' False branch: no candidate is being shown. The boxes are greyed, the colours are
            ' normal and the cursor becomes the wait cursor.
            TextBoxSearch.BackColor = SystemColors.Control
            TextBoxBack.BackColor = SystemColors.Control
            TextBoxSubst.BackColor = SystemColors.Control
            GroupBoxOperation.ForeColor = SystemColors.ControlText
            GroupBoxOperation.BackColor = SystemColors.Control
            ButtonYes.ForeColor = SystemColors.ControlText
            ButtonNo.ForeColor = SystemColors.ControlText
            ButtonAllCancel.ForeColor = SystemColors.ControlText
            ButtonFileCancel.ForeColor = SystemColors.ControlText
            ButtonNexFileRun.ForeColor = SystemColors.ControlText

            'マウスカーソルを砂時計に
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Else
            '文字を通常にし、コメントを付ける
            Call TssBar_PutMessage(PfrmTssBarComment8)

            '背景色
            TextBoxForward.BackColor = SystemColors.Window
            TextBoxSearch.BackColor = SystemColors.Window
            TextBoxBack.BackColor = SystemColors.Window
            TextBoxSubst.BackColor = SystemColors.Window
            GroupBoxOperation.ForeColor = SystemColors.HighlightText
            GroupBoxOperation.BackColor = SystemColors.Highlight
            ' True branch: a candidate is shown. White boxes and a highlighted operation group
            ' draw attention, and the button backgrounds are reset so they still read as buttons.
            ButtonYes.BackColor = SystemColors.Control
            ButtonNo.BackColor = SystemColors.Control
            ButtonAllCancel.BackColor = SystemColors.Control
            ButtonFileCancel.BackColor = SystemColors.Control
            ButtonNexFileRun.BackColor = SystemColors.Control
            ButtonYes.ForeColor = SystemColors.ControlText
            ButtonNo.ForeColor = SystemColors.ControlText
            ButtonAllCancel.ForeColor = SystemColors.ControlText
            ButtonFileCancel.ForeColor = SystemColors.ControlText
            ButtonNexFileRun.ForeColor = SystemColors.ControlText

            'マウスカーソルを通常に
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If

        '残っているメッセージの処理を実行する
        System.Windows.Forms.Application.DoEvents()
    End Sub

    '置換候補確認時の操作ボタンの有効・無効
    Public Sub Subst_Screen_ConfirmButton(bleConfirm As Boolean)
        ' All five answer buttons and the display option group are switched together with one
        ' flag.
        ButtonYes.Enabled = bleConfirm
        ButtonNo.Enabled = bleConfirm
        ButtonAllCancel.Enabled = bleConfirm
        ButtonFileCancel.Enabled = bleConfirm
        ButtonNexFileRun.Enabled = bleConfirm
        ' Including GroupBoxConfirm means the display option can change only while answers are
        ' allowed.
        GroupBoxConfirm.Enabled = bleConfirm

        '残っているメッセージの処理を実行する
        System.Windows.Forms.Application.DoEvents()
    End Sub

    '現在の設定値（置換の実行方法）を保存する
    Private Sub SaveScreenOption()
        '置換の実行方法
        frm2StringSet.PbleUser_BeginningOption1 = 0
        ' Each option is reset to 0 and then set by the checked radio button, so it stays 0 if
        ' neither is checked. Method1 gives 0, Method2 gives 1.
        If RadioButtonMethod1.Checked = True Then frm2StringSet.PbleUser_BeginningOption1 = 0
        If RadioButtonMethod2.Checked = True Then frm2StringSet.PbleUser_BeginningOption1 = 1
        '書き込む内容
        frm2StringSet.PbleUser_BeginningOption2 = 0
        ' Save option: RadioButtonSave1 gives 0, RadioButtonSave2 gives 1.
        If RadioButtonSave1.Checked = True Then frm2StringSet.PbleUser_BeginningOption2 = 0
        If RadioButtonSave2.Checked = True Then frm2StringSet.PbleUser_BeginningOption2 = 1
        '置換候補の確認方法
        frm2StringSet.PbleUser_BeginningOption3 = 0
        ' Display option: RadioButtonConfirm1 gives 0, RadioButtonConfirm2 gives 1. SubstRun
        ' passes all three values to mdlFileIO_UserStringList_Save.
        If RadioButtonConfirm1.Checked = True Then frm2StringSet.PbleUser_BeginningOption3 = 0
        If RadioButtonConfirm2.Checked = True Then frm2StringSet.PbleUser_BeginningOption3 = 1
    End Sub

    '置換設定の内容の表示
    Public Sub Put_Confirmation(ByRef strForward As String, ByRef strSearch As String, ByRef strBack As String, ByRef strSubst As String)
        ' Errors while showing a candidate are reported, and any parts not yet filled keep their
        ' earlier text.
        Try
            Dim intCount As Integer = 0


            Dim strText As String = ""

            ' Switches to candidate view first, so the boxes are white and the buttons highlighted
            ' before the text arrives.
            Subst_Screen_Confirm(True)

            '右から追記する
            intCount = TextBoxForward.MaxLength
            ' The forward text is trimmed from the left, keeping its end next to the match. With
            ' MaxLength 100000 and 150000 characters, Substring(50000) keeps the last 100000. A
            ' MaxLength of 0 keeps it all.
            If intCount = 0 Then
                '置換範囲の『前方』
                '  文字列を追加する
                TextBoxForward.Text = strForward
            Else
                '最大文字数が存在するならば、該当する数字に該当させる
                If strForward.Length > intCount Then
                    '右から
                    TextBoxForward.Text = strForward.Substring(strForward.Length - intCount)
                Else
                    '全部そのまま返す
                    TextBoxForward.Text = strForward
                End If
            End If

            'テキスト上部へ移動
            Try
                ' Caret at the end and a scroll to it, so the visible part is the text just before
                ' the match. Failures here are ignored.
                TextBoxForward.SelectionStart = TextBoxForward.Text.Length
                TextBoxForward.Focus()
                TextBoxForward.ScrollToCaret()
            Catch ex As Exception

            End Try

            'ボタンにフォーカスを移す
            Try
                ' Focus then moves to Yes so the user can answer from the keyboard. A focus
                ' failure is ignored.
                ButtonYes.Focus()
            Catch ex As Exception
            End Try

            '置換区分
            '  文字列を追加する
            TextBoxSearch.Text = strSearch

            '後方を追加する
            If G_TssStr_Text100kSafety = G_TssStr_True And strBack.Length > 100000 Then strBack = strBack.Substring(0, 100000)
            ' The text after the match is trimmed from the right only when the safety option is
            ' on. For 120000 characters, the first 100000 are kept, the part next to the match.
            TextBoxBack.Text = strBack

            '置換後の文字列
            '  文字列を追加する
            TextBoxSubst.Text = strSubst

        Catch ex As Exception
            'エラー表示
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    '置換範囲の指定へ移動
    Public Sub Goto_frm1Files()
        ' Same splitter save as Back and Next, before leaving for the file range screen.
        If G_TssStr_ScreenSizeSave = G_TssStr_True Then
            'スプリッタの距離を保存
            G_TssInt_ScreenBeginningSplit1 = SplitContainer1.SplitterDistance
            G_TssInt_ScreenBeginningSplit2 = SplitContainer2.SplitterDistance
            G_TssInt_ScreenBeginningSplit3 = SplitContainer3.SplitterDistance
        End If

        '置換範囲の指定へ戻る
        Call mdlMain_Screen_Change(Me,
                                   frm1Files,
                                   PfrmLocation,
                                   PfrmSize,
                                   0)

        '変数の設定
        '  置換文字列の設定
        frm1Files.PfrmLocation = PfrmLocation
        ' frm1Files gets this form's bounds so it opens where this one was.
        frm1Files.PfrmSize = PfrmSize
    End Sub

    '置換を実行する
    Private Sub SubstRun()
        '工程名の設定
        PfrmProcesName = "置換の実行"

        ' Steps run in order: store the options and user settings, check the patterns, set the run
        ' flags, confirm with the user, switch to run mode, start the engine. Any failed check
        ' returns before the engine starts.
        Try
            Dim strError As String
            Dim bleSpecif As Boolean

            'マウスカーソルを砂時計に
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            '現在の設定値を保存する
            SaveScreenOption()

            ' The selected list name is read before saving, and it becomes the key under which
            ' mdlFileIO_UserStringList_Save stores the patterns and options.
            Dim strTextListIndex As String = frm2StringSet.ComboBoxTextList.Text

            'ユーザ設定の保存
            Call mdlFileIO_UserStringList_Save(strTextListIndex,
                                               frm2StringSet.ListViewPattern,
                                               frm2StringSet.TextBoxTest.Text,
                                               frm2StringSet.PstrUser_SrcFolder,
                                               frm2StringSet.PstrUser_SubFolder,
                                               frm2StringSet.PstrUser_TesFolder,
                                               frm2StringSet,
                                               frm2StringSet.PbleUser_BeginningOption1,
                                               frm2StringSet.PbleUser_BeginningOption2,
                                               frm2StringSet.PbleUser_BeginningOption3,
                                               frm2StringSet.ComboBoxTestAnsCP.Tag(frm2StringSet.ComboBoxTestAnsCP.SelectedIndex)
                                              )

            'レジストリへの書き込み
            Call mdlFileIO_UserSetting_Save(Me)

            '工程名の設定
            PfrmProcesName = "置換の実行　エラーチェック"

            ' PatternTestAndSet fills strError when it returns False. The text is then shown both
            ' in a message box and in red on the toolbar.
            strError = ""

            ' Method1 checks only the first selected pattern, passed as both start and end index.
            ' If nothing is selected, SelectedItems(0) throws and the Catch below reports it.
            If RadioButtonMethod1.Checked = True Then
                '選択した１つのパターンの検索と置換を行う
                If frm2StringSet.PatternTestAndSet(frm2StringSet.ListViewPattern.SelectedItems(0).Index, frm2StringSet.ListViewPattern.SelectedItems(0).Index, False, strError) = False Then
                    'マウスカーソルを通常に
                    Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    '残っているメッセージの処理を実行する
                    System.Windows.Forms.Application.DoEvents()

                    'エラー内容表示
                    MsgBox(strError, MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)

                    '処理項目を表示する
                    Call TssBar_PutMessage(strError, Color.Red)
                    ' The cursor was restored and the error shown, so returning here leaves the
                    ' screen in its pre-run state.
                    Exit Sub
                End If
            Else
                'すべてのパターンの検索と置換を行う
                If frm2StringSet.PatternTestAndSet(-1, frm2StringSet.ListViewPattern.Items.Count - 1, False, strError) = False Then
                    'マウスカーソルを通常に
                    Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    '残っているメッセージの処理を実行する
                    System.Windows.Forms.Application.DoEvents()

                    'エラー内容表示
                    MsgBox(strError, MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)

                    '処理項目を表示する
                    Call TssBar_PutMessage(strError, Color.Red)
                    ' Method2 passes -1 as the start and the last item index as the end, so every
                    ' pattern in the list view is checked.
                    Exit Sub
                End If
            End If

            'エラーチェック10
            'Condition1 = パターンの個数が0
            If TRstr_StringPatternList1_Index.Count + TRstr_StringPatternList2_Index.Count = 0 Then
                'エラー内容表示
                MsgBox(PfrmTssBarComment4, MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)

                '処理項目を表示する
                Call TssBar_PutMessage(PfrmTssBarComment4)
                ' Stops when the two pattern lists hold no entries between them.
                Exit Sub
            End If

            '置換候補を表示する
            'Condition1 = チェックボックスは「する」
            If RadioButtonConfirm1.Checked = True Then
                'Result1 = 候補を表示する
                G_TssRep_Screen = True
            Else
                'Result2 = 候補を表示しない
                G_TssRep_Screen = False
            End If
            '置換結果を保存する
            'Condition1 = チェックボックスは「する」
            If RadioButtonSave1.Checked = True Then
                'Result1 = 保存する
                G_TssRep_Save = True
            Else
                'Result2 = 保存しない
                G_TssRep_Save = False
            End If

            '特殊置換以外が存在しているか
            bleSpecif = False

            '置換候補を表示する
            'Condition1 = チェックボックスは「する」
            If G_TssRep_Screen = True Then
                'Condition2 = パターン数を求める
                For intCount As Integer = 0 To TRstr_StringPatternList1_Type.Count - 1
                    '特殊置換
                    If TRstr_StringPatternList1_Type.Item(intCount).ToString.IndexOf("特殊変換") >= 0 Then bleSpecif = True
                Next
                '検索文字列
                For intCount As Integer = 0 To TRstr_StringPatternList2_Type.Count - 1
                    'バイナリー
                    If TRstr_StringPatternList2_Type.Item(intCount).ToString.IndexOf("ﾊﾞｲﾅﾘｰ") >= 0 Then bleSpecif = True
                Next
            End If

            ' bleSpecif is set only when candidates are to be shown and a type holds either
            ' marker. These kinds cannot be shown, so the user is warned that the run will go
            ' ahead without display.
            If bleSpecif = True Then
                'マウスカーソルを通常に
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                '残っているメッセージの処理を実行する
                System.Windows.Forms.Application.DoEvents()

                'Condition2 = 確認MsgBox
                If MsgBox("置換候補の確認が『表示する』になっていますが、置換方法が" & vbNewLine &
                          "　『特殊変換』" & vbNewLine &
                          "　『バイナリー置換』" & vbNewLine &
                          "は置換候補の表示が行えないため、表示せずに置換が行われます。" & vbNewLine &
                          "置換を開始してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & "置換の実行") = MsgBoxResult.No Then
                    ' Declining the warning returns before the screen switches, so nothing has
                    ' started.
                    Exit Sub
                End If
            End If

            '置換開始の確認
            'Condition1 = 置換確認する
            If G_TssStr_SubstitutionStartCheck = G_TssStr_True And bleSpecif = False Then
                'マウスカーソルを通常に
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                '残っているメッセージの処理を実行する
                System.Windows.Forms.Application.DoEvents()

                'MsgBoxを表示する
                If MsgBox("置換を開始してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & "置換の実行") = MsgBoxResult.No Then
                    ' The general start confirmation is skipped when the special-type warning was
                    ' already answered, so the user is asked at most once.
                    Exit Sub
                End If
            End If

            '置換処理の開始
            'マウスカーソルを砂時計に
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Switches to run mode without a candidate (grey boxes, wait cursor), and SubstFlag
            ' starts at 1 before the engine is called.
            Call Subst_Screen_Confirm(False)
            '置換の初期値
            G_TssRep_SubstFlag = 1

            '置換ルーチンを実行
            Call frm1Files.TssEngine_ReplaceStart()

        Catch ex As Exception
            'エラー表示
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

#Region "拡張スプリット"
    'Sub スプリッタの大きさを変更する
    Private Sub SplitContainer2_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer2.SplitterMoved
        ' Moving any splitter lays out all four text boxes again, because each box size depends on
        ' its container's splitter distance.
        Call AllSplitterResize()
    End Sub

    ''' <summary>
    ''' The outer splitter moves the inner containers, so the boxes are sized again too.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        Call AllSplitterResize()
    End Sub

    ''' <summary>
    ''' Same layout pass for the splitter between the back and replacement boxes.
    ''' </summary>
    Private Sub SplitContainer3_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer3.SplitterMoved
        Call AllSplitterResize()
    End Sub

    'スプリッタの大きさを変更する
    Public Sub AllSplitterResize()

        'エラーを無視して続行
        On Error Resume Next

        ' On Error Resume Next skips a failed step and goes on to the next, so one failed size
        ' does not stop the rest of the layout.
        Dim sngScaleX As Single
        Dim sngScaleY As Single

        'ラインの設定
        Dim grpDpi As Graphics = Me.CreateGraphics
        ' The scale is the screen DPI over 96. At 144 DPI it is 1.5, so the 15-pixel top offset
        ' below becomes 22.
        sngScaleX = grpDpi.DpiX / 96
        sngScaleY = grpDpi.DpiY / 96
        ' The Graphics object is needed only to read the DPI, so it is disposed right away.
        grpDpi.Dispose()

        With TextBoxForward
            ' Left is fixed at 6 and the top offset scales with DPI, which keeps the box clear of
            ' its group caption.
            .Location = New Point(6, 15 * sngScaleY)
            ' Width is the container width minus 6 on each side. Height runs to 5 above the
            ' splitter. Width 400, distance 200 and top 15 give 388 by 180.
            .Size = New Size(SplitContainer2.Width - .Left * 2, SplitContainer2.SplitterDistance - .Top - 5)
        End With
        With TextBoxSearch
            .Location = New Point(6, 15 * sngScaleY)
            ' The lower box fills what lies below the splitter. Height 450, distance 200 and top
            ' 15 give 450-200-15-10 = 225.
            .Size = New Size(SplitContainer2.Width - .Left * 2, SplitContainer2.Height - SplitContainer2.SplitterDistance - .Top - 10)
        End With

        With TextBoxBack
            .Location = New Point(6, 15 * sngScaleY)
            ' Same pattern as the forward box, but based on SplitContainer3 for the back text.
            .Size = New Size(SplitContainer3.Width - .Left * 2, SplitContainer3.SplitterDistance - .Top - 5)
        End With
        With TextBoxSubst
            .Location = New Point(6, 15 * sngScaleY)
            ' Same pattern as the search box, but on SplitContainer3 for the replacement text.
            .Size = New Size(SplitContainer3.Width - .Left * 2, SplitContainer3.Height - SplitContainer3.SplitterDistance - .Top - 10)
        End With
    End Sub
#End Region

#Region "拡張テキストボックス"
    '改行マークの表示
    Private Sub Put_3EnterMark(ByRef intIndex As Integer)
        ' Errors while drawing the line-break marks are reported under the fixed step name
        ' "改行マークの表示".
        Try
            Dim bleTssPutEnterMark As Integer = 0

            ' Indexes 5 to 8 choose both the box and its slot in GblePutTextBoxEnterMark. Any
            ' other index does nothing.
            Select Case intIndex
                Case 5
                    PutTextBoxEnterMark(TextBoxForward, GblePutTextBoxEnterMark(5), bleTssPutEnterMark)
                Case 6
                    PutTextBoxEnterMark(TextBoxSearch, GblePutTextBoxEnterMark(6), bleTssPutEnterMark)
                Case 7
                    PutTextBoxEnterMark(TextBoxBack, GblePutTextBoxEnterMark(7), bleTssPutEnterMark)
                Case 8
                    PutTextBoxEnterMark(TextBoxSubst, GblePutTextBoxEnterMark(8), bleTssPutEnterMark)
            End Select
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, "改行マークの表示")
        End Try
    End Sub

    ''' <summary>
    ''' The marks are drawn again on text change, paint, key and mouse events, so they stay in line
    ''' with the text as it scrolls or changes.
    ''' </summary>
    Private Sub TextBoxForward_TextChanged(sender As Object, e As System.EventArgs) Handles TextBoxForward.TextChanged
        Call Put_3EnterMark(5)
    End Sub
    Private Sub TextBoxSearch_TextChanged(sender As Object, e As System.EventArgs) Handles TextBoxSearch.TextChanged
        ' Same redraw for the search box, using slot 6.
        Call Put_3EnterMark(6)
    End Sub
    Private Sub TextBoxBack_TextChanged(sender As Object, e As System.EventArgs) Handles TextBoxBack.TextChanged
        ' Same redraw for the back box, using slot 7.
        Call Put_3EnterMark(7)
    End Sub
    Private Sub TextBoxSubst_TextChanged(sender As Object, e As System.EventArgs) Handles TextBoxSubst.TextChanged
        ' Same redraw for the replacement box, using slot 8.
        Call Put_3EnterMark(8)
    End Sub
    Private Sub TextBoxForward_Painted(sender As Object, e As PaintEventArgs) Handles TextBoxForward.Painted
        ' A repaint erases the marks, so they are drawn again after each paint.
        Call Put_3EnterMark(5)
    End Sub
    Private Sub TextBoxSearch_Painted(sender As Object, e As PaintEventArgs) Handles TextBoxSearch.Painted
        Call Put_3EnterMark(6)
    End Sub
    Private Sub TextBoxBack_Painted(sender As Object, e As PaintEventArgs) Handles TextBoxBack.Painted
        Call Put_3EnterMark(7)
    End Sub
    Private Sub TextBoxSubst_Painted(sender As Object, e As PaintEventArgs) Handles TextBoxSubst.Painted
        Call Put_3EnterMark(8)
    End Sub
    Private Sub TextBoxForward_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxForward.KeyDown
        ' Errors are ignored so a key press never brings up an error dialog.
        Try
            Call Put_3EnterMark(5)

            'CTRL+A で全選択可能に
            If e.KeyCode = Windows.Forms.Keys.A AndAlso e.Control Then
                ' Ctrl+A selects all text in the box that raised the event.
                DirectCast(sender, TextBox).SelectAll()
            End If
        Catch
        End Try
    End Sub
    Private Sub TextBoxSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxSearch.KeyDown
        Try
            Call Put_3EnterMark(6)

            'CTRL+A で全選択可能に
            If e.KeyCode = Windows.Forms.Keys.A AndAlso e.Control Then
                DirectCast(sender, TextBox).SelectAll()
            End If
        Catch
        End Try
    End Sub
    Private Sub TextBoxBack_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxBack.KeyDown
        Try
            Call Put_3EnterMark(7)

            'CTRL+A で全選択可能に
            If e.KeyCode = Windows.Forms.Keys.A AndAlso e.Control Then
                DirectCast(sender, TextBox).SelectAll()
            End If
        Catch
        End Try
    End Sub
    Private Sub TextBoxSubst_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxSubst.KeyDown
        Try
            Call Put_3EnterMark(8)

            'CTRL+A で全選択可能に
            If e.KeyCode = Windows.Forms.Keys.A AndAlso e.Control Then
                DirectCast(sender, TextBox).SelectAll()
            End If

            '置換後の文字列なので、改行可能にする
            If e.KeyCode = Windows.Forms.Keys.R Or e.KeyCode = Windows.Forms.Keys.N Then
                ' Ctrl+R inserts a CR and Ctrl+N inserts an LF at the caret, then moves the caret
                ' past it. For "ab|c", Ctrl+R gives "ab" & vbCr & "c" with the caret at 3. Any
                ' selection is not removed.
                If e.Control Then
                    With DirectCast(sender, TextBox)
                        Dim intStart As Integer = .SelectionStart
                        ' Setting Text resets the caret, which is why SelectionStart is saved
                        ' first and restored after the insert.
                        .Text = .Text.Insert(.SelectionStart, IIf(e.KeyCode = Windows.Forms.Keys.R, vbCr, vbLf))
                        .SelectionStart = intStart + 1
                    End With
                End If
            End If
        Catch
        End Try
    End Sub
    Private Sub TextBoxForward_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBoxForward.KeyUp
        Call Put_3EnterMark(5)
    End Sub
    Private Sub TextBoxSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBoxSearch.KeyUp
        Call Put_3EnterMark(6)
    End Sub
    Private Sub TextBoxBack_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBoxBack.KeyUp
        Call Put_3EnterMark(7)
    End Sub
    Private Sub TextBoxSubst_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBoxSubst.KeyUp
        Call Put_3EnterMark(8)
    End Sub
    Private Sub TextBoxForward_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBoxForward.MouseDown
        Call Put_3EnterMark(5)
    End Sub
    Private Sub TextBoxSearch_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBoxSearch.MouseDown
        Call Put_3EnterMark(6)
    End Sub
    Private Sub TextBoxBack_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBoxBack.MouseDown
        Call Put_3EnterMark(7)
    End Sub
    Private Sub TextBoxSubst_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBoxSubst.MouseDown
        Call Put_3EnterMark(8)
    End Sub
    Private Sub TextBoxForward_MouseMove(sender As Object, e As MouseEventArgs) Handles TextBoxForward.MouseMove
        ' e.Button is nonzero only while a mouse button is held, so marks are drawn again during
        ' drag-selection and not on plain hover.
        If e.Button Then Call Put_3EnterMark(5)
    End Sub
    Private Sub TextBoxSearch_MouseMove(sender As Object, e As MouseEventArgs) Handles TextBoxSearch.MouseMove
        If e.Button Then Call Put_3EnterMark(6)
    End Sub
    Private Sub TextBoxBack_MouseMove(sender As Object, e As MouseEventArgs) Handles TextBoxBack.MouseMove
        If e.Button Then Call Put_3EnterMark(7)
    End Sub
    Private Sub TextBoxSubst_MouseMove(sender As Object, e As MouseEventArgs) Handles TextBoxSubst.MouseMove
        If e.Button Then Call Put_3EnterMark(8)
    End Sub
#End Region

    '再サイズの設定
    Private Sub SetFontNameSize()
        ' Called from Load and after the options dialog. If a font cannot be built, for example
        ' because of a bad size, the error is ignored and the boxes keep their fonts.
        Try
            ' Each box gets its own Font built from the shared name and size, so all four always
            ' match.
            TextBoxForward.Font = New Font(G_TssStr_BaseFont_Name, G_TssStr_TextSearchFont_Size)
            TextBoxSearch.Font = New Font(G_TssStr_BaseFont_Name, G_TssStr_TextSearchFont_Size)
            TextBoxBack.Font = New Font(G_TssStr_BaseFont_Name, G_TssStr_TextSearchFont_Size)
            TextBoxSubst.Font = New Font(G_TssStr_BaseFont_Name, G_TssStr_TextSearchFont_Size)
        Catch ex As Exception

        End Try
    End Sub
End Class
