<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm3Beginning
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TssBar_Panel = New System.Windows.Forms.Panel()
        Me.TssBar_ButtonSetting = New System.Windows.Forms.Button()
        Me.TssBar_ButtonNext = New System.Windows.Forms.Button()
        Me.TssBar_ButtonHelp = New System.Windows.Forms.Button()
        Me.TssBar_ButtonBack = New System.Windows.Forms.Button()
        Me.TssBar_LabelComment3 = New System.Windows.Forms.Label()
        Me.TssBar_LabelEncMode = New System.Windows.Forms.Label()
        Me.TssBar_LabelTextEnc = New System.Windows.Forms.Label()
        Me.GroupBoxMethod = New System.Windows.Forms.GroupBox()
        Me.RadioButtonMethod2 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMethod1 = New System.Windows.Forms.RadioButton()
        Me.GroupBoxConfirm = New System.Windows.Forms.GroupBox()
        Me.RadioButtonConfirm2 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonConfirm1 = New System.Windows.Forms.RadioButton()
        Me.GroupBoxOperation = New System.Windows.Forms.GroupBox()
        Me.ButtonNexFileRun = New System.Windows.Forms.Button()
        Me.ButtonFileCancel = New System.Windows.Forms.Button()
        Me.ButtonNo = New System.Windows.Forms.Button()
        Me.ButtonAllCancel = New System.Windows.Forms.Button()
        Me.ButtonYes = New System.Windows.Forms.Button()
        Me.GroupBoxInquiry = New System.Windows.Forms.GroupBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TextBoxForward = New TextSS.net.TextBoxEnterMark()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxSearch = New TextSS.net.TextBoxEnterMark()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.TextBoxBack = New TextSS.net.TextBoxEnterMark()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxSubst = New TextSS.net.TextBoxEnterMark()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBoxSave = New System.Windows.Forms.GroupBox()
        Me.RadioButtonSave2 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSave1 = New System.Windows.Forms.RadioButton()
        Me.LabelFile = New System.Windows.Forms.Label()
        Me.TssBar_Panel.SuspendLayout()
        Me.GroupBoxMethod.SuspendLayout()
        Me.GroupBoxConfirm.SuspendLayout()
        Me.GroupBoxOperation.SuspendLayout()
        Me.GroupBoxInquiry.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.GroupBoxSave.SuspendLayout()
        Me.SuspendLayout()
        '
        'TssBar_Panel
        '
        Me.TssBar_Panel.BackColor = System.Drawing.SystemColors.Highlight
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonSetting)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonNext)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonHelp)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonBack)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_LabelComment3)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_LabelEncMode)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_LabelTextEnc)
        Me.TssBar_Panel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TssBar_Panel.Location = New System.Drawing.Point(0, 512)
        Me.TssBar_Panel.Name = "TssBar_Panel"
        Me.TssBar_Panel.Size = New System.Drawing.Size(792, 34)
        Me.TssBar_Panel.TabIndex = 10
        '
        'TssBar_ButtonSetting
        '
        Me.TssBar_ButtonSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_ButtonSetting.BackColor = System.Drawing.SystemColors.Control
        Me.TssBar_ButtonSetting.Location = New System.Drawing.Point(513, 3)
        Me.TssBar_ButtonSetting.Name = "TssBar_ButtonSetting"
        Me.TssBar_ButtonSetting.Size = New System.Drawing.Size(54, 28)
        Me.TssBar_ButtonSetting.TabIndex = 20
        Me.TssBar_ButtonSetting.Text = "設定"
        Me.TssBar_ButtonSetting.UseVisualStyleBackColor = False
        '
        'TssBar_ButtonNext
        '
        Me.TssBar_ButtonNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_ButtonNext.BackColor = System.Drawing.SystemColors.Control
        Me.TssBar_ButtonNext.Location = New System.Drawing.Point(717, 3)
        Me.TssBar_ButtonNext.Name = "TssBar_ButtonNext"
        Me.TssBar_ButtonNext.Size = New System.Drawing.Size(70, 28)
        Me.TssBar_ButtonNext.TabIndex = 23
        Me.TssBar_ButtonNext.Text = "開始"
        Me.TssBar_ButtonNext.UseVisualStyleBackColor = False
        '
        'TssBar_ButtonHelp
        '
        Me.TssBar_ButtonHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_ButtonHelp.BackColor = System.Drawing.SystemColors.Control
        Me.TssBar_ButtonHelp.Location = New System.Drawing.Point(573, 3)
        Me.TssBar_ButtonHelp.Name = "TssBar_ButtonHelp"
        Me.TssBar_ButtonHelp.Size = New System.Drawing.Size(54, 28)
        Me.TssBar_ButtonHelp.TabIndex = 21
        Me.TssBar_ButtonHelp.Text = "ﾍﾙﾌﾟ"
        Me.TssBar_ButtonHelp.UseVisualStyleBackColor = False
        '
        'TssBar_ButtonBack
        '
        Me.TssBar_ButtonBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_ButtonBack.BackColor = System.Drawing.SystemColors.Control
        Me.TssBar_ButtonBack.Location = New System.Drawing.Point(641, 3)
        Me.TssBar_ButtonBack.Name = "TssBar_ButtonBack"
        Me.TssBar_ButtonBack.Size = New System.Drawing.Size(70, 28)
        Me.TssBar_ButtonBack.TabIndex = 22
        Me.TssBar_ButtonBack.Text = "戻る"
        Me.TssBar_ButtonBack.UseVisualStyleBackColor = False
        '
        'TssBar_LabelComment3
        '
        Me.TssBar_LabelComment3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_LabelComment3.BackColor = System.Drawing.SystemColors.Highlight
        Me.TssBar_LabelComment3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TssBar_LabelComment3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.TssBar_LabelComment3.Location = New System.Drawing.Point(166, 4)
        Me.TssBar_LabelComment3.Name = "TssBar_LabelComment3"
        Me.TssBar_LabelComment3.Size = New System.Drawing.Size(325, 27)
        Me.TssBar_LabelComment3.TabIndex = 2
        Me.TssBar_LabelComment3.Text = "TextSS.net Ver 5.00"
        Me.TssBar_LabelComment3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TssBar_LabelEncMode
        '
        Me.TssBar_LabelEncMode.AutoSize = True
        Me.TssBar_LabelEncMode.BackColor = System.Drawing.SystemColors.Highlight
        Me.TssBar_LabelEncMode.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.TssBar_LabelEncMode.Location = New System.Drawing.Point(5, 19)
        Me.TssBar_LabelEncMode.Name = "TssBar_LabelEncMode"
        Me.TssBar_LabelEncMode.Size = New System.Drawing.Size(33, 12)
        Me.TssBar_LabelEncMode.TabIndex = 1
        Me.TssBar_LabelEncMode.Text = " Auto"
        '
        'TssBar_LabelTextEnc
        '
        Me.TssBar_LabelTextEnc.AutoSize = True
        Me.TssBar_LabelTextEnc.BackColor = System.Drawing.SystemColors.Highlight
        Me.TssBar_LabelTextEnc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.TssBar_LabelTextEnc.Location = New System.Drawing.Point(5, 5)
        Me.TssBar_LabelTextEnc.Name = "TssBar_LabelTextEnc"
        Me.TssBar_LabelTextEnc.Size = New System.Drawing.Size(107, 12)
        Me.TssBar_LabelTextEnc.TabIndex = 0
        Me.TssBar_LabelTextEnc.Text = "Get Encoding Auto1"
        '
        'GroupBoxMethod
        '
        Me.GroupBoxMethod.Controls.Add(Me.RadioButtonMethod2)
        Me.GroupBoxMethod.Controls.Add(Me.RadioButtonMethod1)
        Me.GroupBoxMethod.Location = New System.Drawing.Point(4, 3)
        Me.GroupBoxMethod.Name = "GroupBoxMethod"
        Me.GroupBoxMethod.Size = New System.Drawing.Size(254, 70)
        Me.GroupBoxMethod.TabIndex = 0
        Me.GroupBoxMethod.TabStop = False
        Me.GroupBoxMethod.Text = "置換の実行方法の指定"
        '
        'RadioButtonMethod2
        '
        Me.RadioButtonMethod2.AutoSize = True
        Me.RadioButtonMethod2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonMethod2.Location = New System.Drawing.Point(17, 42)
        Me.RadioButtonMethod2.Name = "RadioButtonMethod2"
        Me.RadioButtonMethod2.Size = New System.Drawing.Size(193, 16)
        Me.RadioButtonMethod2.TabIndex = 2
        Me.RadioButtonMethod2.Text = "すべてのパターンの検索と置換を行う"
        Me.RadioButtonMethod2.UseVisualStyleBackColor = True
        '
        'RadioButtonMethod1
        '
        Me.RadioButtonMethod1.AutoSize = True
        Me.RadioButtonMethod1.Checked = True
        Me.RadioButtonMethod1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonMethod1.Location = New System.Drawing.Point(17, 20)
        Me.RadioButtonMethod1.Name = "RadioButtonMethod1"
        Me.RadioButtonMethod1.Size = New System.Drawing.Size(223, 16)
        Me.RadioButtonMethod1.TabIndex = 1
        Me.RadioButtonMethod1.TabStop = True
        Me.RadioButtonMethod1.Text = "選択した１つのパターンの検索と置換を行う"
        Me.RadioButtonMethod1.UseVisualStyleBackColor = True
        '
        'GroupBoxConfirm
        '
        Me.GroupBoxConfirm.Controls.Add(Me.RadioButtonConfirm2)
        Me.GroupBoxConfirm.Controls.Add(Me.RadioButtonConfirm1)
        Me.GroupBoxConfirm.Location = New System.Drawing.Point(390, 3)
        Me.GroupBoxConfirm.Name = "GroupBoxConfirm"
        Me.GroupBoxConfirm.Size = New System.Drawing.Size(108, 70)
        Me.GroupBoxConfirm.TabIndex = 6
        Me.GroupBoxConfirm.TabStop = False
        Me.GroupBoxConfirm.Text = "置換候補の確認"
        '
        'RadioButtonConfirm2
        '
        Me.RadioButtonConfirm2.AutoSize = True
        Me.RadioButtonConfirm2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonConfirm2.Location = New System.Drawing.Point(17, 42)
        Me.RadioButtonConfirm2.Name = "RadioButtonConfirm2"
        Me.RadioButtonConfirm2.Size = New System.Drawing.Size(76, 16)
        Me.RadioButtonConfirm2.TabIndex = 8
        Me.RadioButtonConfirm2.Text = "表示しない"
        Me.RadioButtonConfirm2.UseVisualStyleBackColor = True
        '
        'RadioButtonConfirm1
        '
        Me.RadioButtonConfirm1.AutoSize = True
        Me.RadioButtonConfirm1.Checked = True
        Me.RadioButtonConfirm1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonConfirm1.Location = New System.Drawing.Point(17, 20)
        Me.RadioButtonConfirm1.Name = "RadioButtonConfirm1"
        Me.RadioButtonConfirm1.Size = New System.Drawing.Size(66, 16)
        Me.RadioButtonConfirm1.TabIndex = 7
        Me.RadioButtonConfirm1.TabStop = True
        Me.RadioButtonConfirm1.Text = "表示する"
        Me.RadioButtonConfirm1.UseVisualStyleBackColor = True
        '
        'GroupBoxOperation
        '
        Me.GroupBoxOperation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxOperation.Controls.Add(Me.ButtonNexFileRun)
        Me.GroupBoxOperation.Controls.Add(Me.ButtonFileCancel)
        Me.GroupBoxOperation.Controls.Add(Me.ButtonNo)
        Me.GroupBoxOperation.Controls.Add(Me.ButtonAllCancel)
        Me.GroupBoxOperation.Controls.Add(Me.ButtonYes)
        Me.GroupBoxOperation.Location = New System.Drawing.Point(504, 3)
        Me.GroupBoxOperation.Name = "GroupBoxOperation"
        Me.GroupBoxOperation.Size = New System.Drawing.Size(280, 70)
        Me.GroupBoxOperation.TabIndex = 9
        Me.GroupBoxOperation.TabStop = False
        Me.GroupBoxOperation.Text = "置換候補確認時の操作"
        '
        'ButtonNexFileRun
        '
        Me.ButtonNexFileRun.Location = New System.Drawing.Point(6, 42)
        Me.ButtonNexFileRun.Name = "ButtonNexFileRun"
        Me.ButtonNexFileRun.Size = New System.Drawing.Size(84, 22)
        Me.ButtonNexFileRun.TabIndex = 12
        Me.ButtonNexFileRun.Text = "ﾌｧｲﾙ全置換"
        Me.ButtonNexFileRun.UseVisualStyleBackColor = True
        '
        'ButtonFileCancel
        '
        Me.ButtonFileCancel.Location = New System.Drawing.Point(96, 42)
        Me.ButtonFileCancel.Name = "ButtonFileCancel"
        Me.ButtonFileCancel.Size = New System.Drawing.Size(84, 22)
        Me.ButtonFileCancel.TabIndex = 13
        Me.ButtonFileCancel.Text = "ﾌｧｲﾙｷｬﾝｾﾙ"
        Me.ButtonFileCancel.UseVisualStyleBackColor = True
        '
        'ButtonNo
        '
        Me.ButtonNo.Location = New System.Drawing.Point(96, 16)
        Me.ButtonNo.Name = "ButtonNo"
        Me.ButtonNo.Size = New System.Drawing.Size(84, 22)
        Me.ButtonNo.TabIndex = 11
        Me.ButtonNo.Text = "置換しない"
        Me.ButtonNo.UseVisualStyleBackColor = True
        '
        'ButtonAllCancel
        '
        Me.ButtonAllCancel.Location = New System.Drawing.Point(188, 42)
        Me.ButtonAllCancel.Name = "ButtonAllCancel"
        Me.ButtonAllCancel.Size = New System.Drawing.Size(84, 22)
        Me.ButtonAllCancel.TabIndex = 14
        Me.ButtonAllCancel.Text = "全ｷｬﾝｾﾙ"
        Me.ButtonAllCancel.UseVisualStyleBackColor = True
        '
        'ButtonYes
        '
        Me.ButtonYes.Location = New System.Drawing.Point(6, 16)
        Me.ButtonYes.Name = "ButtonYes"
        Me.ButtonYes.Size = New System.Drawing.Size(84, 22)
        Me.ButtonYes.TabIndex = 10
        Me.ButtonYes.Text = "置換する"
        Me.ButtonYes.UseVisualStyleBackColor = True
        '
        'GroupBoxInquiry
        '
        Me.GroupBoxInquiry.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxInquiry.Controls.Add(Me.SplitContainer1)
        Me.GroupBoxInquiry.Location = New System.Drawing.Point(7, 79)
        Me.GroupBoxInquiry.Name = "GroupBoxInquiry"
        Me.GroupBoxInquiry.Size = New System.Drawing.Size(772, 418)
        Me.GroupBoxInquiry.TabIndex = 15
        Me.GroupBoxInquiry.TabStop = False
        Me.GroupBoxInquiry.Text = "置換候補の確認"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 15)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Size = New System.Drawing.Size(766, 400)
        Me.SplitContainer1.SplitterDistance = 189
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.White
        Me.SplitContainer2.Panel1.Controls.Add(Me.TextBoxForward)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBoxSearch)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer2.Size = New System.Drawing.Size(766, 189)
        Me.SplitContainer2.SplitterDistance = 87
        Me.SplitContainer2.TabIndex = 0
        '
        'TextBoxForward
        '
        Me.TextBoxForward.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxForward.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxForward.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxForward.Location = New System.Drawing.Point(6, 15)
        Me.TextBoxForward.Multiline = True
        Me.TextBoxForward.Name = "TextBoxForward"
        Me.TextBoxForward.ReadOnly = True
        Me.TextBoxForward.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxForward.Size = New System.Drawing.Size(754, 67)
        Me.TextBoxForward.TabIndex = 16
        Me.TextBoxForward.WordWrap = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "検索された文字列の前方（参考用）"
        '
        'TextBoxSearch
        '
        Me.TextBoxSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSearch.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSearch.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxSearch.Location = New System.Drawing.Point(6, 15)
        Me.TextBoxSearch.Multiline = True
        Me.TextBoxSearch.Name = "TextBoxSearch"
        Me.TextBoxSearch.ReadOnly = True
        Me.TextBoxSearch.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxSearch.Size = New System.Drawing.Size(754, 78)
        Me.TextBoxSearch.TabIndex = 17
        Me.TextBoxSearch.WordWrap = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(2, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(259, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "検索された文字列（検索する文字列に該当した部分）"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.BackColor = System.Drawing.Color.White
        Me.SplitContainer3.Panel1.Controls.Add(Me.TextBoxBack)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Label3)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SplitContainer3.Panel2.Controls.Add(Me.TextBoxSubst)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer3.Size = New System.Drawing.Size(766, 207)
        Me.SplitContainer3.SplitterDistance = 103
        Me.SplitContainer3.TabIndex = 0
        '
        'TextBoxBack
        '
        Me.TextBoxBack.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxBack.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBack.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxBack.Location = New System.Drawing.Point(6, 15)
        Me.TextBoxBack.Multiline = True
        Me.TextBoxBack.Name = "TextBoxBack"
        Me.TextBoxBack.ReadOnly = True
        Me.TextBoxBack.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxBack.Size = New System.Drawing.Size(754, 83)
        Me.TextBoxBack.TabIndex = 18
        Me.TextBoxBack.WordWrap = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(175, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "検索された文字列の後方（参考用）"
        '
        'TextBoxSubst
        '
        Me.TextBoxSubst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSubst.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxSubst.Location = New System.Drawing.Point(6, 15)
        Me.TextBoxSubst.Multiline = True
        Me.TextBoxSubst.Name = "TextBoxSubst"
        Me.TextBoxSubst.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxSubst.Size = New System.Drawing.Size(754, 80)
        Me.TextBoxSubst.TabIndex = 19
        Me.TextBoxSubst.WordWrap = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(2, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(322, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "置換後の文字列（検索された文字列がこの文字列に置換されます）"
        '
        'GroupBoxSave
        '
        Me.GroupBoxSave.Controls.Add(Me.RadioButtonSave2)
        Me.GroupBoxSave.Controls.Add(Me.RadioButtonSave1)
        Me.GroupBoxSave.Location = New System.Drawing.Point(264, 3)
        Me.GroupBoxSave.Name = "GroupBoxSave"
        Me.GroupBoxSave.Size = New System.Drawing.Size(120, 70)
        Me.GroupBoxSave.TabIndex = 3
        Me.GroupBoxSave.TabStop = False
        Me.GroupBoxSave.Text = "置換結果の保存"
        '
        'RadioButtonSave2
        '
        Me.RadioButtonSave2.AutoSize = True
        Me.RadioButtonSave2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonSave2.ForeColor = System.Drawing.Color.Green
        Me.RadioButtonSave2.Location = New System.Drawing.Point(17, 42)
        Me.RadioButtonSave2.Name = "RadioButtonSave2"
        Me.RadioButtonSave2.Size = New System.Drawing.Size(76, 16)
        Me.RadioButtonSave2.TabIndex = 5
        Me.RadioButtonSave2.Text = "保存しない"
        Me.RadioButtonSave2.UseVisualStyleBackColor = True
        '
        'RadioButtonSave1
        '
        Me.RadioButtonSave1.AutoSize = True
        Me.RadioButtonSave1.Checked = True
        Me.RadioButtonSave1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonSave1.ForeColor = System.Drawing.Color.Blue
        Me.RadioButtonSave1.Location = New System.Drawing.Point(17, 20)
        Me.RadioButtonSave1.Name = "RadioButtonSave1"
        Me.RadioButtonSave1.Size = New System.Drawing.Size(66, 16)
        Me.RadioButtonSave1.TabIndex = 4
        Me.RadioButtonSave1.TabStop = True
        Me.RadioButtonSave1.Text = "保存する"
        Me.RadioButtonSave1.UseVisualStyleBackColor = True
        '
        'LabelFile
        '
        Me.LabelFile.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelFile.Location = New System.Drawing.Point(0, 500)
        Me.LabelFile.Name = "LabelFile"
        Me.LabelFile.Size = New System.Drawing.Size(792, 12)
        Me.LabelFile.TabIndex = 17
        Me.LabelFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frm3Beginning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 546)
        Me.Controls.Add(Me.LabelFile)
        Me.Controls.Add(Me.GroupBoxSave)
        Me.Controls.Add(Me.GroupBoxConfirm)
        Me.Controls.Add(Me.GroupBoxInquiry)
        Me.Controls.Add(Me.GroupBoxOperation)
        Me.Controls.Add(Me.GroupBoxMethod)
        Me.Controls.Add(Me.TssBar_Panel)
        Me.MinimumSize = New System.Drawing.Size(800, 580)
        Me.Name = "frm3Beginning"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form1"
        Me.TssBar_Panel.ResumeLayout(False)
        Me.TssBar_Panel.PerformLayout()
        Me.GroupBoxMethod.ResumeLayout(False)
        Me.GroupBoxMethod.PerformLayout()
        Me.GroupBoxConfirm.ResumeLayout(False)
        Me.GroupBoxConfirm.PerformLayout()
        Me.GroupBoxOperation.ResumeLayout(False)
        Me.GroupBoxInquiry.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.GroupBoxSave.ResumeLayout(False)
        Me.GroupBoxSave.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TssBar_Panel As System.Windows.Forms.Panel
    Friend WithEvents TssBar_ButtonSetting As System.Windows.Forms.Button
    Friend WithEvents TssBar_ButtonNext As System.Windows.Forms.Button
    Friend WithEvents TssBar_ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents TssBar_ButtonBack As System.Windows.Forms.Button
    Friend WithEvents TssBar_LabelComment3 As System.Windows.Forms.Label
    Friend WithEvents TssBar_LabelEncMode As System.Windows.Forms.Label
    Friend WithEvents TssBar_LabelTextEnc As System.Windows.Forms.Label
    Friend WithEvents GroupBoxMethod As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonMethod1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMethod2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxConfirm As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonConfirm1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonConfirm2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxOperation As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonYes As System.Windows.Forms.Button
    Friend WithEvents GroupBoxInquiry As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonNo As System.Windows.Forms.Button
    Friend WithEvents ButtonAllCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSave As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonSave2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSave1 As System.Windows.Forms.RadioButton
    Friend WithEvents LabelFile As System.Windows.Forms.Label
    Friend WithEvents ButtonFileCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonNexFileRun As System.Windows.Forms.Button
    Friend WithEvents TextBoxForward As TextBoxEnterMark
    Friend WithEvents TextBoxSearch As TextBoxEnterMark
    Friend WithEvents TextBoxBack As TextBoxEnterMark
    Friend WithEvents TextBoxSubst As TextBoxEnterMark
End Class
