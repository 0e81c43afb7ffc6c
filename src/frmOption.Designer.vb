Partial Class frmOption
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageBasicSetting1 = New System.Windows.Forms.TabPage()
        Me.TssBar_ButtonHelp = New System.Windows.Forms.Button()
        Me.GroupBoxListOpt2 = New System.Windows.Forms.GroupBox()
        Me.CheckedListOpt2 = New System.Windows.Forms.CheckedListBox()
        Me.GroupBoxListOpt1 = New System.Windows.Forms.GroupBox()
        Me.CheckedListOpt1 = New System.Windows.Forms.CheckedListBox()
        Me.TabPageBasicSetting2 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ComboBoxPreviewFontSize = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBoxSearchFontSize = New System.Windows.Forms.ComboBox()
        Me.ComboBoxPatternListFontSize = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBoxFontTest = New System.Windows.Forms.TextBox()
        Me.ComboBoxBaseFontName = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxIEver = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.NumericUpDownPatternHistory = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxFilesDblClick = New System.Windows.Forms.ComboBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxCsvLogCodePage = New System.Windows.Forms.ComboBox()
        Me.GroupBoxListOpt3 = New System.Windows.Forms.GroupBox()
        Me.ButtonWinMerge = New System.Windows.Forms.Button()
        Me.TextBoxWinMerge = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.ButtonFinalBGM = New System.Windows.Forms.Button()
        Me.ButtonRclickUserApp2 = New System.Windows.Forms.Button()
        Me.ButtonRclickUserApp1 = New System.Windows.Forms.Button()
        Me.TextBoxFinalBGM = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBoxRclickUserApp2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxRclickUserApp1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPageExclusion = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.ButtonExclusionFolderDel = New System.Windows.Forms.Button()
        Me.ButtonExclusionFolderIns = New System.Windows.Forms.Button()
        Me.ListViewExclusionFolder = New System.Windows.Forms.ListView()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.ButtonExclusionFileDel = New System.Windows.Forms.Button()
        Me.ButtonExclusionFileIns = New System.Windows.Forms.Button()
        Me.ListViewExclusionFile = New System.Windows.Forms.ListView()
        Me.TabPageEncodingSetting = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBoxCodeJudgmentVer = New System.Windows.Forms.ComboBox()
        Me.ButtonKantan = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonMetaOption4 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMetaOption3 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDownMetaByte = New System.Windows.Forms.NumericUpDown()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CheckBoxMetaMode = New System.Windows.Forms.CheckBox()
        Me.RadioButtonMetaOption2 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMetaOption0 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMetaOption1 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBoxCodeJudgment3 = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.RadioButtonCodeJudgment3 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCodeJudgment1 = New System.Windows.Forms.RadioButton()
        Me.TabPageEncodingList = New System.Windows.Forms.TabPage()
        Me.ButtonClipCopy = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListViewEncoding = New System.Windows.Forms.ListView()
        Me.TabTextSS = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LinkLabelMinnano = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LinkLabelNonSoft = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelQiita = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelToki = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelNyumon = New System.Windows.Forms.LinkLabel()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.LinkLabelDobon = New System.Windows.Forms.LinkLabel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.LinkLabelSupport = New System.Windows.Forms.LinkLabel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LinkLabelVector = New System.Windows.Forms.LinkLabel()
        Me.LabelTitleTime = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LabelDPIxy = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelTextSScpu = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.LabelWorkingSet64 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.LinkLabelTextSS = New System.Windows.Forms.LinkLabel()
        Me.LabelStartFrequencyTotal = New System.Windows.Forms.Label()
        Me.LabelStartFirstTimeDay = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.LabelTextSSbit = New System.Windows.Forms.Label()
        Me.LabelTextSSver = New System.Windows.Forms.Label()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.LabelTextSSbootDt = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPageBasicSetting1.SuspendLayout()
        Me.GroupBoxListOpt2.SuspendLayout()
        Me.GroupBoxListOpt1.SuspendLayout()
        Me.TabPageBasicSetting2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDownPatternHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBoxListOpt3.SuspendLayout()
        Me.TabPageExclusion.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPageEncodingSetting.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.NumericUpDownMetaByte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageEncodingList.SuspendLayout()
        Me.TabTextSS.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageBasicSetting1)
        Me.TabControl1.Controls.Add(Me.TabPageBasicSetting2)
        Me.TabControl1.Controls.Add(Me.TabPageExclusion)
        Me.TabControl1.Controls.Add(Me.TabPageEncodingSetting)
        Me.TabControl1.Controls.Add(Me.TabPageEncodingList)
        Me.TabControl1.Controls.Add(Me.TabTextSS)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(120, 18)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(792, 546)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPageBasicSetting1
        '
        Me.TabPageBasicSetting1.Controls.Add(Me.TssBar_ButtonHelp)
        Me.TabPageBasicSetting1.Controls.Add(Me.GroupBoxListOpt2)
        Me.TabPageBasicSetting1.Controls.Add(Me.GroupBoxListOpt1)
        Me.TabPageBasicSetting1.Location = New System.Drawing.Point(4, 22)
        Me.TabPageBasicSetting1.Name = "TabPageBasicSetting1"
        Me.TabPageBasicSetting1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageBasicSetting1.Size = New System.Drawing.Size(784, 520)
        Me.TabPageBasicSetting1.TabIndex = 1
        Me.TabPageBasicSetting1.Text = "動作設定１"
        Me.TabPageBasicSetting1.UseVisualStyleBackColor = True
        '
        'TssBar_ButtonHelp
        '
        Me.TssBar_ButtonHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_ButtonHelp.Location = New System.Drawing.Point(722, 485)
        Me.TssBar_ButtonHelp.Name = "TssBar_ButtonHelp"
        Me.TssBar_ButtonHelp.Size = New System.Drawing.Size(54, 28)
        Me.TssBar_ButtonHelp.TabIndex = 5
        Me.TssBar_ButtonHelp.Text = "ﾍﾙﾌﾟ"
        Me.TssBar_ButtonHelp.UseVisualStyleBackColor = True
        '
        'GroupBoxListOpt2
        '
        Me.GroupBoxListOpt2.Controls.Add(Me.CheckedListOpt2)
        Me.GroupBoxListOpt2.Location = New System.Drawing.Point(355, 10)
        Me.GroupBoxListOpt2.Name = "GroupBoxListOpt2"
        Me.GroupBoxListOpt2.Size = New System.Drawing.Size(421, 367)
        Me.GroupBoxListOpt2.TabIndex = 3
        Me.GroupBoxListOpt2.TabStop = False
        Me.GroupBoxListOpt2.Text = "詳細設定"
        '
        'CheckedListOpt2
        '
        Me.CheckedListOpt2.CheckOnClick = True
        Me.CheckedListOpt2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckedListOpt2.FormattingEnabled = True
        Me.CheckedListOpt2.Location = New System.Drawing.Point(6, 18)
        Me.CheckedListOpt2.Name = "CheckedListOpt2"
        Me.CheckedListOpt2.ScrollAlwaysVisible = True
        Me.CheckedListOpt2.Size = New System.Drawing.Size(409, 334)
        Me.CheckedListOpt2.TabIndex = 4
        '
        'GroupBoxListOpt1
        '
        Me.GroupBoxListOpt1.Controls.Add(Me.CheckedListOpt1)
        Me.GroupBoxListOpt1.Location = New System.Drawing.Point(8, 10)
        Me.GroupBoxListOpt1.Name = "GroupBoxListOpt1"
        Me.GroupBoxListOpt1.Size = New System.Drawing.Size(335, 367)
        Me.GroupBoxListOpt1.TabIndex = 1
        Me.GroupBoxListOpt1.TabStop = False
        Me.GroupBoxListOpt1.Text = "基本設定"
        '
        'CheckedListOpt1
        '
        Me.CheckedListOpt1.CheckOnClick = True
        Me.CheckedListOpt1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckedListOpt1.FormattingEnabled = True
        Me.CheckedListOpt1.Location = New System.Drawing.Point(6, 18)
        Me.CheckedListOpt1.Name = "CheckedListOpt1"
        Me.CheckedListOpt1.ScrollAlwaysVisible = True
        Me.CheckedListOpt1.Size = New System.Drawing.Size(323, 334)
        Me.CheckedListOpt1.TabIndex = 2
        '
        'TabPageBasicSetting2
        '
        Me.TabPageBasicSetting2.Controls.Add(Me.GroupBox2)
        Me.TabPageBasicSetting2.Controls.Add(Me.GroupBox13)
        Me.TabPageBasicSetting2.Controls.Add(Me.GroupBox3)
        Me.TabPageBasicSetting2.Controls.Add(Me.GroupBox11)
        Me.TabPageBasicSetting2.Controls.Add(Me.GroupBox10)
        Me.TabPageBasicSetting2.Controls.Add(Me.GroupBoxListOpt3)
        Me.TabPageBasicSetting2.Location = New System.Drawing.Point(4, 22)
        Me.TabPageBasicSetting2.Name = "TabPageBasicSetting2"
        Me.TabPageBasicSetting2.Size = New System.Drawing.Size(784, 520)
        Me.TabPageBasicSetting2.TabIndex = 9
        Me.TabPageBasicSetting2.Text = "動作設定２"
        Me.TabPageBasicSetting2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.ComboBoxPreviewFontSize)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.ComboBoxSearchFontSize)
        Me.GroupBox2.Controls.Add(Me.ComboBoxPatternListFontSize)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.TextBoxFontTest)
        Me.GroupBox2.Controls.Add(Me.ComboBoxBaseFontName)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(408, 167)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(368, 345)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "フォントとサイズの指定"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(184, 12)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "プレビューとTextSSで開くフォントサイズ"
        '
        'ComboBoxPreviewFontSize
        '
        Me.ComboBoxPreviewFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPreviewFontSize.FormattingEnabled = True
        Me.ComboBoxPreviewFontSize.Location = New System.Drawing.Point(200, 45)
        Me.ComboBoxPreviewFontSize.Name = "ComboBoxPreviewFontSize"
        Me.ComboBoxPreviewFontSize.Size = New System.Drawing.Size(72, 20)
        Me.ComboBoxPreviewFontSize.TabIndex = 15
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 98)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(138, 12)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "パターンリストのフォントサイズ"
        '
        'ComboBoxSearchFontSize
        '
        Me.ComboBoxSearchFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSearchFontSize.FormattingEnabled = True
        Me.ComboBoxSearchFontSize.Location = New System.Drawing.Point(200, 70)
        Me.ComboBoxSearchFontSize.Name = "ComboBoxSearchFontSize"
        Me.ComboBoxSearchFontSize.Size = New System.Drawing.Size(72, 20)
        Me.ComboBoxSearchFontSize.TabIndex = 16
        '
        'ComboBoxPatternListFontSize
        '
        Me.ComboBoxPatternListFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPatternListFontSize.FormattingEnabled = True
        Me.ComboBoxPatternListFontSize.Location = New System.Drawing.Point(200, 95)
        Me.ComboBoxPatternListFontSize.Name = "ComboBoxPatternListFontSize"
        Me.ComboBoxPatternListFontSize.Size = New System.Drawing.Size(72, 20)
        Me.ComboBoxPatternListFontSize.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 122)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 12)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "サンプル"
        '
        'TextBoxFontTest
        '
        Me.TextBoxFontTest.Location = New System.Drawing.Point(8, 137)
        Me.TextBoxFontTest.Multiline = True
        Me.TextBoxFontTest.Name = "TextBoxFontTest"
        Me.TextBoxFontTest.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxFontTest.Size = New System.Drawing.Size(350, 198)
        Me.TextBoxFontTest.TabIndex = 18
        Me.TextBoxFontTest.WordWrap = False
        '
        'ComboBoxBaseFontName
        '
        Me.ComboBoxBaseFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBaseFontName.FormattingEnabled = True
        Me.ComboBoxBaseFontName.Location = New System.Drawing.Point(50, 20)
        Me.ComboBoxBaseFontName.Name = "ComboBoxBaseFontName"
        Me.ComboBoxBaseFontName.Size = New System.Drawing.Size(222, 20)
        Me.ComboBoxBaseFontName.TabIndex = 14
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(179, 12)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "検索と置換の文字列のフォントサイズ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 12)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "フォント"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.ComboBoxIEver)
        Me.GroupBox13.Location = New System.Drawing.Point(8, 167)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(280, 50)
        Me.GroupBox13.TabIndex = 15
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "ブラウザプレビューのエミュレーション設定(*要再起動)"
        '
        'ComboBoxIEver
        '
        Me.ComboBoxIEver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxIEver.FormattingEnabled = True
        Me.ComboBoxIEver.Location = New System.Drawing.Point(8, 18)
        Me.ComboBoxIEver.Name = "ComboBoxIEver"
        Me.ComboBoxIEver.Size = New System.Drawing.Size(262, 20)
        Me.ComboBoxIEver.TabIndex = 10
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.NumericUpDownPatternHistory)
        Me.GroupBox3.Location = New System.Drawing.Point(287, 279)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(107, 51)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "操作履歴保持数"
        '
        'NumericUpDownPatternHistory
        '
        Me.NumericUpDownPatternHistory.Location = New System.Drawing.Point(15, 18)
        Me.NumericUpDownPatternHistory.Maximum = New Decimal(New Integer() {128, 0, 0, 0})
        Me.NumericUpDownPatternHistory.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDownPatternHistory.Name = "NumericUpDownPatternHistory"
        Me.NumericUpDownPatternHistory.Size = New System.Drawing.Size(50, 19)
        Me.NumericUpDownPatternHistory.TabIndex = 13
        Me.NumericUpDownPatternHistory.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.ComboBoxFilesDblClick)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(386, 50)
        Me.GroupBox11.TabIndex = 12
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "ファイルリストのダブルクリックの動作"
        '
        'ComboBoxFilesDblClick
        '
        Me.ComboBoxFilesDblClick.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFilesDblClick.FormattingEnabled = True
        Me.ComboBoxFilesDblClick.Location = New System.Drawing.Point(8, 18)
        Me.ComboBoxFilesDblClick.Name = "ComboBoxFilesDblClick"
        Me.ComboBoxFilesDblClick.Size = New System.Drawing.Size(360, 20)
        Me.ComboBoxFilesDblClick.TabIndex = 11
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.ComboBoxCsvLogCodePage)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 280)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(270, 50)
        Me.GroupBox10.TabIndex = 10
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "CSV出力やログファイルのコードページ"
        '
        'ComboBoxCsvLogCodePage
        '
        Me.ComboBoxCsvLogCodePage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCsvLogCodePage.FormattingEnabled = True
        Me.ComboBoxCsvLogCodePage.Location = New System.Drawing.Point(8, 18)
        Me.ComboBoxCsvLogCodePage.Name = "ComboBoxCsvLogCodePage"
        Me.ComboBoxCsvLogCodePage.Size = New System.Drawing.Size(252, 20)
        Me.ComboBoxCsvLogCodePage.TabIndex = 12
        '
        'GroupBoxListOpt3
        '
        Me.GroupBoxListOpt3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxListOpt3.Controls.Add(Me.ButtonWinMerge)
        Me.GroupBoxListOpt3.Controls.Add(Me.TextBoxWinMerge)
        Me.GroupBoxListOpt3.Controls.Add(Me.Label71)
        Me.GroupBoxListOpt3.Controls.Add(Me.ButtonFinalBGM)
        Me.GroupBoxListOpt3.Controls.Add(Me.ButtonRclickUserApp2)
        Me.GroupBoxListOpt3.Controls.Add(Me.ButtonRclickUserApp1)
        Me.GroupBoxListOpt3.Controls.Add(Me.TextBoxFinalBGM)
        Me.GroupBoxListOpt3.Controls.Add(Me.Label30)
        Me.GroupBoxListOpt3.Controls.Add(Me.TextBoxRclickUserApp2)
        Me.GroupBoxListOpt3.Controls.Add(Me.Label5)
        Me.GroupBoxListOpt3.Controls.Add(Me.TextBoxRclickUserApp1)
        Me.GroupBoxListOpt3.Controls.Add(Me.Label4)
        Me.GroupBoxListOpt3.Location = New System.Drawing.Point(8, 10)
        Me.GroupBoxListOpt3.Name = "GroupBoxListOpt3"
        Me.GroupBoxListOpt3.Size = New System.Drawing.Size(768, 151)
        Me.GroupBoxListOpt3.TabIndex = 1
        Me.GroupBoxListOpt3.TabStop = False
        Me.GroupBoxListOpt3.Text = "ユーザー指定のアプリケーションの登録と置換完了時のＢＧＭ登録"
        '
        'ButtonWinMerge
        '
        Me.ButtonWinMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonWinMerge.Location = New System.Drawing.Point(714, 114)
        Me.ButtonWinMerge.Name = "ButtonWinMerge"
        Me.ButtonWinMerge.Size = New System.Drawing.Size(48, 22)
        Me.ButtonWinMerge.TabIndex = 9
        Me.ButtonWinMerge.Text = "参照"
        Me.ButtonWinMerge.UseVisualStyleBackColor = True
        '
        'TextBoxWinMerge
        '
        Me.TextBoxWinMerge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxWinMerge.Location = New System.Drawing.Point(253, 115)
        Me.TextBoxWinMerge.Name = "TextBoxWinMerge"
        Me.TextBoxWinMerge.Size = New System.Drawing.Size(455, 19)
        Me.TextBoxWinMerge.TabIndex = 8
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(6, 118)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(213, 12)
        Me.Label71.TabIndex = 12
        Me.Label71.Text = "WinMerge 又は WinMergePortable の場所"
        '
        'ButtonFinalBGM
        '
        Me.ButtonFinalBGM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonFinalBGM.Location = New System.Drawing.Point(714, 84)
        Me.ButtonFinalBGM.Name = "ButtonFinalBGM"
        Me.ButtonFinalBGM.Size = New System.Drawing.Size(48, 22)
        Me.ButtonFinalBGM.TabIndex = 7
        Me.ButtonFinalBGM.Text = "参照"
        Me.ButtonFinalBGM.UseVisualStyleBackColor = True
        '
        'ButtonRclickUserApp2
        '
        Me.ButtonRclickUserApp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRclickUserApp2.Location = New System.Drawing.Point(714, 54)
        Me.ButtonRclickUserApp2.Name = "ButtonRclickUserApp2"
        Me.ButtonRclickUserApp2.Size = New System.Drawing.Size(48, 22)
        Me.ButtonRclickUserApp2.TabIndex = 5
        Me.ButtonRclickUserApp2.Text = "参照"
        Me.ButtonRclickUserApp2.UseVisualStyleBackColor = True
        '
        'ButtonRclickUserApp1
        '
        Me.ButtonRclickUserApp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRclickUserApp1.Location = New System.Drawing.Point(714, 24)
        Me.ButtonRclickUserApp1.Name = "ButtonRclickUserApp1"
        Me.ButtonRclickUserApp1.Size = New System.Drawing.Size(48, 22)
        Me.ButtonRclickUserApp1.TabIndex = 3
        Me.ButtonRclickUserApp1.Text = "参照"
        Me.ButtonRclickUserApp1.UseVisualStyleBackColor = True
        '
        'TextBoxFinalBGM
        '
        Me.TextBoxFinalBGM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxFinalBGM.Location = New System.Drawing.Point(253, 85)
        Me.TextBoxFinalBGM.Name = "TextBoxFinalBGM"
        Me.TextBoxFinalBGM.Size = New System.Drawing.Size(455, 19)
        Me.TextBoxFinalBGM.TabIndex = 6
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 88)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(172, 12)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "置換終了時のＢＧＭファイルの設定"
        '
        'TextBoxRclickUserApp2
        '
        Me.TextBoxRclickUserApp2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxRclickUserApp2.Location = New System.Drawing.Point(253, 55)
        Me.TextBoxRclickUserApp2.Name = "TextBoxRclickUserApp2"
        Me.TextBoxRclickUserApp2.Size = New System.Drawing.Size(455, 19)
        Me.TextBoxRclickUserApp2.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(242, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "右クリックのユーザー指定のアプリケーション２の設定"
        '
        'TextBoxRclickUserApp1
        '
        Me.TextBoxRclickUserApp1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxRclickUserApp1.Location = New System.Drawing.Point(253, 25)
        Me.TextBoxRclickUserApp1.Name = "TextBoxRclickUserApp1"
        Me.TextBoxRclickUserApp1.Size = New System.Drawing.Size(455, 19)
        Me.TextBoxRclickUserApp1.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(242, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "右クリックのユーザー指定のアプリケーション１の設定"
        '
        'TabPageExclusion
        '
        Me.TabPageExclusion.Controls.Add(Me.SplitContainer1)
        Me.TabPageExclusion.Location = New System.Drawing.Point(4, 22)
        Me.TabPageExclusion.Name = "TabPageExclusion"
        Me.TabPageExclusion.Size = New System.Drawing.Size(784, 520)
        Me.TabPageExclusion.TabIndex = 2
        Me.TabPageExclusion.Text = "除外フォルダとファイル"
        Me.TabPageExclusion.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox5)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox6)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 520)
        Me.SplitContainer1.SplitterDistance = 258
        Me.SplitContainer1.TabIndex = 21
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.Label76)
        Me.GroupBox5.Controls.Add(Me.ButtonExclusionFolderDel)
        Me.GroupBox5.Controls.Add(Me.ButtonExclusionFolderIns)
        Me.GroupBox5.Controls.Add(Me.ListViewExclusionFolder)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(772, 251)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "除外フォルダ"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(6, 18)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(532, 12)
        Me.Label76.TabIndex = 13
        Me.Label76.Text = "検索と置換の対象ファイルリストの登録で「フォルダ」ボタンでフォルダを追加するときに下記のフォルダを除外します。"
        '
        'ButtonExclusionFolderDel
        '
        Me.ButtonExclusionFolderDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExclusionFolderDel.Location = New System.Drawing.Point(697, 13)
        Me.ButtonExclusionFolderDel.Name = "ButtonExclusionFolderDel"
        Me.ButtonExclusionFolderDel.Size = New System.Drawing.Size(71, 23)
        Me.ButtonExclusionFolderDel.TabIndex = 4
        Me.ButtonExclusionFolderDel.Text = "削除"
        Me.ButtonExclusionFolderDel.UseVisualStyleBackColor = True
        '
        'ButtonExclusionFolderIns
        '
        Me.ButtonExclusionFolderIns.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExclusionFolderIns.Location = New System.Drawing.Point(620, 13)
        Me.ButtonExclusionFolderIns.Name = "ButtonExclusionFolderIns"
        Me.ButtonExclusionFolderIns.Size = New System.Drawing.Size(71, 23)
        Me.ButtonExclusionFolderIns.TabIndex = 3
        Me.ButtonExclusionFolderIns.Text = "登録"
        Me.ButtonExclusionFolderIns.UseVisualStyleBackColor = True
        '
        'ListViewExclusionFolder
        '
        Me.ListViewExclusionFolder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewExclusionFolder.CheckBoxes = True
        Me.ListViewExclusionFolder.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListViewExclusionFolder.FullRowSelect = True
        Me.ListViewExclusionFolder.GridLines = True
        Me.ListViewExclusionFolder.HideSelection = False
        Me.ListViewExclusionFolder.LabelWrap = False
        Me.ListViewExclusionFolder.Location = New System.Drawing.Point(4, 40)
        Me.ListViewExclusionFolder.Margin = New System.Windows.Forms.Padding(1)
        Me.ListViewExclusionFolder.MultiSelect = False
        Me.ListViewExclusionFolder.Name = "ListViewExclusionFolder"
        Me.ListViewExclusionFolder.Size = New System.Drawing.Size(764, 205)
        Me.ListViewExclusionFolder.TabIndex = 2
        Me.ListViewExclusionFolder.TabStop = False
        Me.ListViewExclusionFolder.UseCompatibleStateImageBehavior = False
        Me.ListViewExclusionFolder.View = System.Windows.Forms.View.Details
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label77)
        Me.GroupBox6.Controls.Add(Me.ButtonExclusionFileDel)
        Me.GroupBox6.Controls.Add(Me.ButtonExclusionFileIns)
        Me.GroupBox6.Controls.Add(Me.ListViewExclusionFile)
        Me.GroupBox6.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(772, 249)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "除外ファイル"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(6, 18)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(531, 12)
        Me.Label77.TabIndex = 14
        Me.Label77.Text = "検索と置換の対象ファイルリストの登録で「フォルダ」ボタンでフォルダを追加するときに下記のファイルを除外します。"
        '
        'ButtonExclusionFileDel
        '
        Me.ButtonExclusionFileDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExclusionFileDel.Location = New System.Drawing.Point(697, 13)
        Me.ButtonExclusionFileDel.Name = "ButtonExclusionFileDel"
        Me.ButtonExclusionFileDel.Size = New System.Drawing.Size(71, 23)
        Me.ButtonExclusionFileDel.TabIndex = 8
        Me.ButtonExclusionFileDel.Text = "削除"
        Me.ButtonExclusionFileDel.UseVisualStyleBackColor = True
        '
        'ButtonExclusionFileIns
        '
        Me.ButtonExclusionFileIns.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExclusionFileIns.Location = New System.Drawing.Point(620, 13)
        Me.ButtonExclusionFileIns.Name = "ButtonExclusionFileIns"
        Me.ButtonExclusionFileIns.Size = New System.Drawing.Size(71, 23)
        Me.ButtonExclusionFileIns.TabIndex = 7
        Me.ButtonExclusionFileIns.Text = "登録"
        Me.ButtonExclusionFileIns.UseVisualStyleBackColor = True
        '
        'ListViewExclusionFile
        '
        Me.ListViewExclusionFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewExclusionFile.CheckBoxes = True
        Me.ListViewExclusionFile.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListViewExclusionFile.FullRowSelect = True
        Me.ListViewExclusionFile.GridLines = True
        Me.ListViewExclusionFile.HideSelection = False
        Me.ListViewExclusionFile.LabelWrap = False
        Me.ListViewExclusionFile.Location = New System.Drawing.Point(4, 40)
        Me.ListViewExclusionFile.Margin = New System.Windows.Forms.Padding(1)
        Me.ListViewExclusionFile.MultiSelect = False
        Me.ListViewExclusionFile.Name = "ListViewExclusionFile"
        Me.ListViewExclusionFile.Size = New System.Drawing.Size(764, 204)
        Me.ListViewExclusionFile.TabIndex = 6
        Me.ListViewExclusionFile.TabStop = False
        Me.ListViewExclusionFile.UseCompatibleStateImageBehavior = False
        Me.ListViewExclusionFile.View = System.Windows.Forms.View.Details
        '
        'TabPageEncodingSetting
        '
        Me.TabPageEncodingSetting.Controls.Add(Me.GroupBox1)
        Me.TabPageEncodingSetting.Location = New System.Drawing.Point(4, 22)
        Me.TabPageEncodingSetting.Name = "TabPageEncodingSetting"
        Me.TabPageEncodingSetting.Size = New System.Drawing.Size(784, 520)
        Me.TabPageEncodingSetting.TabIndex = 3
        Me.TabPageEncodingSetting.Text = "コードページ判定設定"
        Me.TabPageEncodingSetting.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.ComboBoxCodeJudgmentVer)
        Me.GroupBox1.Controls.Add(Me.ButtonKantan)
        Me.GroupBox1.Controls.Add(Me.GroupBox12)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.ComboBoxCodeJudgment3)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.RadioButtonCodeJudgment3)
        Me.GroupBox1.Controls.Add(Me.RadioButtonCodeJudgment1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(768, 509)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(46, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 12)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "判定エンジン"
        '
        'ComboBoxCodeJudgmentVer
        '
        Me.ComboBoxCodeJudgmentVer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCodeJudgmentVer.FormattingEnabled = True
        Me.ComboBoxCodeJudgmentVer.Location = New System.Drawing.Point(120, 65)
        Me.ComboBoxCodeJudgmentVer.Name = "ComboBoxCodeJudgmentVer"
        Me.ComboBoxCodeJudgmentVer.Size = New System.Drawing.Size(78, 20)
        Me.ComboBoxCodeJudgmentVer.TabIndex = 24
        '
        'ButtonKantan
        '
        Me.ButtonKantan.Location = New System.Drawing.Point(586, 34)
        Me.ButtonKantan.Name = "ButtonKantan"
        Me.ButtonKantan.Size = New System.Drawing.Size(170, 34)
        Me.ButtonKantan.TabIndex = 23
        Me.ButtonKantan.Text = "かんたん設定"
        Me.ButtonKantan.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.RadioButtonMetaOption4)
        Me.GroupBox12.Controls.Add(Me.RadioButtonMetaOption3)
        Me.GroupBox12.Controls.Add(Me.NumericUpDownMetaByte)
        Me.GroupBox12.Controls.Add(Me.Label63)
        Me.GroupBox12.Controls.Add(Me.Label16)
        Me.GroupBox12.Controls.Add(Me.CheckBoxMetaMode)
        Me.GroupBox12.Controls.Add(Me.RadioButtonMetaOption2)
        Me.GroupBox12.Controls.Add(Me.RadioButtonMetaOption0)
        Me.GroupBox12.Controls.Add(Me.RadioButtonMetaOption1)
        Me.GroupBox12.Location = New System.Drawing.Point(35, 107)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(721, 145)
        Me.GroupBox12.TabIndex = 3
        Me.GroupBox12.TabStop = False
        '
        'RadioButtonMetaOption4
        '
        Me.RadioButtonMetaOption4.AutoSize = True
        Me.RadioButtonMetaOption4.Location = New System.Drawing.Point(32, 111)
        Me.RadioButtonMetaOption4.Name = "RadioButtonMetaOption4"
        Me.RadioButtonMetaOption4.Size = New System.Drawing.Size(316, 16)
        Me.RadioButtonMetaOption4.TabIndex = 10
        Me.RadioButtonMetaOption4.TabStop = True
        Me.RadioButtonMetaOption4.Text = "TextSS.net と Meta タグ の結果が一致しなければエラーとする"
        Me.RadioButtonMetaOption4.UseVisualStyleBackColor = True
        '
        'RadioButtonMetaOption3
        '
        Me.RadioButtonMetaOption3.AutoSize = True
        Me.RadioButtonMetaOption3.Location = New System.Drawing.Point(444, 86)
        Me.RadioButtonMetaOption3.Name = "RadioButtonMetaOption3"
        Me.RadioButtonMetaOption3.Size = New System.Drawing.Size(271, 16)
        Me.RadioButtonMetaOption3.TabIndex = 9
        Me.RadioButtonMetaOption3.TabStop = True
        Me.RadioButtonMetaOption3.Text = "TextSS.net で判断し、判定できなければエラーとする"
        Me.RadioButtonMetaOption3.UseVisualStyleBackColor = True
        '
        'NumericUpDownMetaByte
        '
        Me.NumericUpDownMetaByte.Increment = New Decimal(New Integer() {16, 0, 0, 0})
        Me.NumericUpDownMetaByte.Location = New System.Drawing.Point(648, 12)
        Me.NumericUpDownMetaByte.Maximum = New Decimal(New Integer() {65536, 0, 0, 0})
        Me.NumericUpDownMetaByte.Minimum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.NumericUpDownMetaByte.Name = "NumericUpDownMetaByte"
        Me.NumericUpDownMetaByte.Size = New System.Drawing.Size(61, 19)
        Me.NumericUpDownMetaByte.TabIndex = 5
        Me.NumericUpDownMetaByte.Value = New Decimal(New Integer() {1024, 0, 0, 0})
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(431, 15)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(211, 12)
        Me.Label63.TabIndex = 30
        Me.Label63.Text = "ファイルの先頭から Meta タグを探すバイト数"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(29, 39)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(423, 12)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "TextSS.net の判定と、Meta タグの charset の判定結果が異なる場合は次の動作を行う"
        '
        'CheckBoxMetaMode
        '
        Me.CheckBoxMetaMode.AutoSize = True
        Me.CheckBoxMetaMode.Location = New System.Drawing.Point(10, 15)
        Me.CheckBoxMetaMode.Name = "CheckBoxMetaMode"
        Me.CheckBoxMetaMode.Size = New System.Drawing.Size(255, 16)
        Me.CheckBoxMetaMode.TabIndex = 4
        Me.CheckBoxMetaMode.Text = "Meta タグの charset でコードページの判定を行う"
        Me.CheckBoxMetaMode.UseVisualStyleBackColor = True
        '
        'RadioButtonMetaOption2
        '
        Me.RadioButtonMetaOption2.AutoSize = True
        Me.RadioButtonMetaOption2.Location = New System.Drawing.Point(32, 86)
        Me.RadioButtonMetaOption2.Name = "RadioButtonMetaOption2"
        Me.RadioButtonMetaOption2.Size = New System.Drawing.Size(372, 16)
        Me.RadioButtonMetaOption2.TabIndex = 8
        Me.RadioButtonMetaOption2.TabStop = True
        Me.RadioButtonMetaOption2.Text = "TextSS.net で判断し、判定できなければ Meta タグ の結果で処理を続行"
        Me.RadioButtonMetaOption2.UseVisualStyleBackColor = True
        '
        'RadioButtonMetaOption0
        '
        Me.RadioButtonMetaOption0.AutoSize = True
        Me.RadioButtonMetaOption0.Location = New System.Drawing.Point(32, 61)
        Me.RadioButtonMetaOption0.Name = "RadioButtonMetaOption0"
        Me.RadioButtonMetaOption0.Size = New System.Drawing.Size(368, 16)
        Me.RadioButtonMetaOption0.TabIndex = 6
        Me.RadioButtonMetaOption0.TabStop = True
        Me.RadioButtonMetaOption0.Text = "Meta タグ で判断し、見つからなければ TextSS.net の結果で処理を続行"
        Me.RadioButtonMetaOption0.UseVisualStyleBackColor = True
        '
        'RadioButtonMetaOption1
        '
        Me.RadioButtonMetaOption1.AutoSize = True
        Me.RadioButtonMetaOption1.Location = New System.Drawing.Point(444, 61)
        Me.RadioButtonMetaOption1.Name = "RadioButtonMetaOption1"
        Me.RadioButtonMetaOption1.Size = New System.Drawing.Size(258, 16)
        Me.RadioButtonMetaOption1.TabIndex = 7
        Me.RadioButtonMetaOption1.TabStop = True
        Me.RadioButtonMetaOption1.Text = "Meta タグ で判断し、見つからなければエラーとする"
        Me.RadioButtonMetaOption1.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(29, 92)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(439, 12)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "さらに、HTML仕様のファイルの場合、Meta タグの charset でコードページの判定を行います。"
        '
        'ComboBoxCodeJudgment3
        '
        Me.ComboBoxCodeJudgment3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCodeJudgment3.FormattingEnabled = True
        Me.ComboBoxCodeJudgment3.Location = New System.Drawing.Point(207, 332)
        Me.ComboBoxCodeJudgment3.Name = "ComboBoxCodeJudgment3"
        Me.ComboBoxCodeJudgment3.Size = New System.Drawing.Size(220, 20)
        Me.ComboBoxCodeJudgment3.TabIndex = 20
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(31, 336)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(170, 12)
        Me.Label45.TabIndex = 20
        Me.Label45.Text = "ファイルの入出力を行うコードページ"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(31, 317)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(349, 12)
        Me.Label42.TabIndex = 19
        Me.Label42.Text = ".NET Framework のコードページを指定してファイルの入出力を行います。"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(29, 50)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(504, 12)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "S-JIS / JIS / EUC 及び UTF-8 / UTF-16 / UTF-32 、BOM有無 及び BE / LE の判定を行い" & _
            "ます。"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(29, 35)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(341, 12)
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "TextSS.net で独自にバイナリーレベルでコードページの判定を行います。"
        '
        'RadioButtonCodeJudgment3
        '
        Me.RadioButtonCodeJudgment3.AutoSize = True
        Me.RadioButtonCodeJudgment3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonCodeJudgment3.Location = New System.Drawing.Point(8, 297)
        Me.RadioButtonCodeJudgment3.Name = "RadioButtonCodeJudgment3"
        Me.RadioButtonCodeJudgment3.Size = New System.Drawing.Size(249, 17)
        Me.RadioButtonCodeJudgment3.TabIndex = 19
        Me.RadioButtonCodeJudgment3.Text = "手動指定　コードページを直接指定する"
        Me.RadioButtonCodeJudgment3.UseVisualStyleBackColor = True
        '
        'RadioButtonCodeJudgment1
        '
        Me.RadioButtonCodeJudgment1.AutoSize = True
        Me.RadioButtonCodeJudgment1.Checked = True
        Me.RadioButtonCodeJudgment1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonCodeJudgment1.Location = New System.Drawing.Point(8, 12)
        Me.RadioButtonCodeJudgment1.Name = "RadioButtonCodeJudgment1"
        Me.RadioButtonCodeJudgment1.Size = New System.Drawing.Size(718, 17)
        Me.RadioButtonCodeJudgment1.TabIndex = 2
        Me.RadioButtonCodeJudgment1.TabStop = True
        Me.RadioButtonCodeJudgment1.Text = "自動判定　日本語及び複数バイト文字(韓国語や中国語など)のHTML仕様のファイルに最適(Metaタ" & _
            "グと独自の２つの方法)"
        Me.RadioButtonCodeJudgment1.UseVisualStyleBackColor = True
        '
        'TabPageEncodingList
        '
        Me.TabPageEncodingList.Controls.Add(Me.ButtonClipCopy)
        Me.TabPageEncodingList.Controls.Add(Me.Label3)
        Me.TabPageEncodingList.Controls.Add(Me.Label2)
        Me.TabPageEncodingList.Controls.Add(Me.Label1)
        Me.TabPageEncodingList.Controls.Add(Me.ListViewEncoding)
        Me.TabPageEncodingList.Location = New System.Drawing.Point(4, 22)
        Me.TabPageEncodingList.Name = "TabPageEncodingList"
        Me.TabPageEncodingList.Size = New System.Drawing.Size(784, 520)
        Me.TabPageEncodingList.TabIndex = 4
        Me.TabPageEncodingList.Text = "コードページ一覧"
        Me.TabPageEncodingList.UseVisualStyleBackColor = True
        '
        'ButtonClipCopy
        '
        Me.ButtonClipCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClipCopy.Location = New System.Drawing.Point(655, 24)
        Me.ButtonClipCopy.Name = "ButtonClipCopy"
        Me.ButtonClipCopy.Size = New System.Drawing.Size(121, 24)
        Me.ButtonClipCopy.TabIndex = 7
        Me.ButtonClipCopy.Text = "ｸﾘｯﾌﾟﾎﾞｰﾄﾞにｺﾋﾟｰ"
        Me.ButtonClipCopy.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(437, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "WebName と EncodingName は Windows のバージョンにより表記が異なる場合があります。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(321, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "CodePage 0 は、お使いの Windows のデフォルトコードページです。"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(481, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "お使いの Windows の ANSI コード ページのエンコーディングの一覧を参考情報として表" & _
            "示しています。"
        '
        'ListViewEncoding
        '
        Me.ListViewEncoding.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewEncoding.GridLines = True
        Me.ListViewEncoding.HideSelection = False
        Me.ListViewEncoding.Location = New System.Drawing.Point(8, 55)
        Me.ListViewEncoding.Name = "ListViewEncoding"
        Me.ListViewEncoding.Size = New System.Drawing.Size(768, 457)
        Me.ListViewEncoding.TabIndex = 1
        Me.ListViewEncoding.UseCompatibleStateImageBehavior = False
        '
        'TabTextSS
        '
        Me.TabTextSS.Controls.Add(Me.GroupBox9)
        Me.TabTextSS.Controls.Add(Me.GroupBox8)
        Me.TabTextSS.Location = New System.Drawing.Point(4, 22)
        Me.TabTextSS.Name = "TabTextSS"
        Me.TabTextSS.Size = New System.Drawing.Size(784, 520)
        Me.TabTextSS.TabIndex = 8
        Me.TabTextSS.Text = "バージョン"
        Me.TabTextSS.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Controls.Add(Me.LinkLabelMinnano)
        Me.GroupBox9.Controls.Add(Me.Label10)
        Me.GroupBox9.Controls.Add(Me.LinkLabelNonSoft)
        Me.GroupBox9.Controls.Add(Me.LinkLabelQiita)
        Me.GroupBox9.Controls.Add(Me.LinkLabelToki)
        Me.GroupBox9.Controls.Add(Me.LinkLabelNyumon)
        Me.GroupBox9.Controls.Add(Me.Label64)
        Me.GroupBox9.Controls.Add(Me.LinkLabelDobon)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 239)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(768, 274)
        Me.GroupBox9.TabIndex = 8
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "参考"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(30, 210)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(280, 12)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "康煕部首の変換機能について参考にさせていただきました。"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelMinnano
        '
        Me.LinkLabelMinnano.AutoSize = True
        Me.LinkLabelMinnano.Location = New System.Drawing.Point(16, 190)
        Me.LinkLabelMinnano.Name = "LinkLabelMinnano"
        Me.LinkLabelMinnano.Size = New System.Drawing.Size(403, 12)
        Me.LinkLabelMinnano.TabIndex = 20
        Me.LinkLabelMinnano.TabStop = True
        Me.LinkLabelMinnano.Text = "【みんなの知識 ちょっと便利帳】漢字に見えて漢字でない康煕部首の検出と置き換え"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(30, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(482, 12)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "VB.NETにおけるコードページの判別方法や各種オブジェクトの操作方法を参考にさせてい" & _
            "ただきました。"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelNonSoft
        '
        Me.LinkLabelNonSoft.AutoSize = True
        Me.LinkLabelNonSoft.Location = New System.Drawing.Point(16, 140)
        Me.LinkLabelNonSoft.Name = "LinkLabelNonSoft"
        Me.LinkLabelNonSoft.Size = New System.Drawing.Size(46, 12)
        Me.LinkLabelNonSoft.TabIndex = 18
        Me.LinkLabelNonSoft.TabStop = True
        Me.LinkLabelNonSoft.Text = "NonSoft"
        '
        'LinkLabelQiita
        '
        Me.LinkLabelQiita.AutoSize = True
        Me.LinkLabelQiita.Location = New System.Drawing.Point(16, 120)
        Me.LinkLabelQiita.Name = "LinkLabelQiita"
        Me.LinkLabelQiita.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabelQiita.TabIndex = 16
        Me.LinkLabelQiita.TabStop = True
        Me.LinkLabelQiita.Text = "Qiita"
        '
        'LinkLabelToki
        '
        Me.LinkLabelToki.AutoSize = True
        Me.LinkLabelToki.Location = New System.Drawing.Point(16, 100)
        Me.LinkLabelToki.Name = "LinkLabelToki"
        Me.LinkLabelToki.Size = New System.Drawing.Size(103, 12)
        Me.LinkLabelToki.TabIndex = 7
        Me.LinkLabelToki.TabStop = True
        Me.LinkLabelToki.Text = "全ては時の中に．．．"
        '
        'LinkLabelNyumon
        '
        Me.LinkLabelNyumon.AutoSize = True
        Me.LinkLabelNyumon.Location = New System.Drawing.Point(16, 80)
        Me.LinkLabelNyumon.Name = "LinkLabelNyumon"
        Me.LinkLabelNyumon.Size = New System.Drawing.Size(140, 12)
        Me.LinkLabelNyumon.TabIndex = 6
        Me.LinkLabelNyumon.TabStop = True
        Me.LinkLabelNyumon.Text = "C# と VB.NET の入門サイト"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(30, 50)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(611, 12)
        Me.Label64.TabIndex = 11
        Me.Label64.Text = "VB.NETにおけるコードページの判別方法や正規表現の操作を参照にさせていただきました" & _
            "。説明を一部引用させていただきました。"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelDobon
        '
        Me.LinkLabelDobon.AutoSize = True
        Me.LinkLabelDobon.Location = New System.Drawing.Point(16, 30)
        Me.LinkLabelDobon.Name = "LinkLabelDobon"
        Me.LinkLabelDobon.Size = New System.Drawing.Size(145, 12)
        Me.LinkLabelDobon.TabIndex = 5
        Me.LinkLabelDobon.TabStop = True
        Me.LinkLabelDobon.Text = "DOBON.NET プログラミング道"
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.LinkLabelSupport)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.LinkLabelVector)
        Me.GroupBox8.Controls.Add(Me.LabelTitleTime)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Controls.Add(Me.LabelDPIxy)
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.LabelTextSScpu)
        Me.GroupBox8.Controls.Add(Me.Label70)
        Me.GroupBox8.Controls.Add(Me.LabelWorkingSet64)
        Me.GroupBox8.Controls.Add(Me.Label69)
        Me.GroupBox8.Controls.Add(Me.Label60)
        Me.GroupBox8.Controls.Add(Me.LinkLabelTextSS)
        Me.GroupBox8.Controls.Add(Me.LabelStartFrequencyTotal)
        Me.GroupBox8.Controls.Add(Me.LabelStartFirstTimeDay)
        Me.GroupBox8.Controls.Add(Me.Label67)
        Me.GroupBox8.Controls.Add(Me.Label66)
        Me.GroupBox8.Controls.Add(Me.LabelTextSSbit)
        Me.GroupBox8.Controls.Add(Me.LabelTextSSver)
        Me.GroupBox8.Controls.Add(Me.LabelCopyright)
        Me.GroupBox8.Controls.Add(Me.Label59)
        Me.GroupBox8.Controls.Add(Me.LabelTextSSbootDt)
        Me.GroupBox8.Controls.Add(Me.Label34)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 10)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(768, 223)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "TextSS.net"
        '
        'LinkLabelSupport
        '
        Me.LinkLabelSupport.AutoSize = True
        Me.LinkLabelSupport.Location = New System.Drawing.Point(151, 80)
        Me.LinkLabelSupport.Name = "LinkLabelSupport"
        Me.LinkLabelSupport.Size = New System.Drawing.Size(43, 12)
        Me.LinkLabelSupport.TabIndex = 40
        Me.LinkLabelSupport.TabStop = True
        Me.LinkLabelSupport.Text = "サポート"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(30, 140)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(302, 12)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "作者である WelviFen がVectorで紹介しているサイトです。"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelVector
        '
        Me.LinkLabelVector.AutoSize = True
        Me.LinkLabelVector.Location = New System.Drawing.Point(16, 120)
        Me.LinkLabelVector.Name = "LinkLabelVector"
        Me.LinkLabelVector.Size = New System.Drawing.Size(224, 12)
        Me.LinkLabelVector.TabIndex = 38
        Me.LinkLabelVector.TabStop = True
        Me.LinkLabelVector.Text = "Vectorで公開している TextSS.net のライブラリ"
        '
        'LabelTitleTime
        '
        Me.LabelTitleTime.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTitleTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTitleTime.Location = New System.Drawing.Point(641, 100)
        Me.LabelTitleTime.Name = "LabelTitleTime"
        Me.LabelTitleTime.Size = New System.Drawing.Size(75, 16)
        Me.LabelTitleTime.TabIndex = 9
        Me.LabelTitleTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(545, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 16)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "ﾀｲﾄﾙ表示(ﾐﾘ秒)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelDPIxy
        '
        Me.LabelDPIxy.BackColor = System.Drawing.SystemColors.Control
        Me.LabelDPIxy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelDPIxy.Location = New System.Drawing.Point(641, 75)
        Me.LabelDPIxy.Name = "LabelDPIxy"
        Me.LabelDPIxy.Size = New System.Drawing.Size(75, 16)
        Me.LabelDPIxy.TabIndex = 8
        Me.LabelDPIxy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(545, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 16)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "DPI（X:Y)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTextSScpu
        '
        Me.LabelTextSScpu.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTextSScpu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTextSScpu.Location = New System.Drawing.Point(232, 50)
        Me.LabelTextSScpu.Name = "LabelTextSScpu"
        Me.LabelTextSScpu.Size = New System.Drawing.Size(34, 16)
        Me.LabelTextSScpu.TabIndex = 4
        Me.LabelTextSScpu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(190, 50)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(46, 16)
        Me.Label70.TabIndex = 35
        Me.Label70.Text = "CPU数"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelWorkingSet64
        '
        Me.LabelWorkingSet64.BackColor = System.Drawing.SystemColors.Control
        Me.LabelWorkingSet64.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelWorkingSet64.Location = New System.Drawing.Point(641, 50)
        Me.LabelWorkingSet64.Name = "LabelWorkingSet64"
        Me.LabelWorkingSet64.Size = New System.Drawing.Size(75, 16)
        Me.LabelWorkingSet64.TabIndex = 7
        Me.LabelWorkingSet64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(545, 50)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(90, 16)
        Me.Label69.TabIndex = 33
        Me.Label69.Text = "物理メモリ使用量"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(30, 100)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(355, 12)
        Me.Label60.TabIndex = 31
        Me.Label60.Text = "作者である WelviFen が運営している TextSS.net の公式サイトです。"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelTextSS
        '
        Me.LinkLabelTextSS.AutoSize = True
        Me.LinkLabelTextSS.Location = New System.Drawing.Point(16, 80)
        Me.LinkLabelTextSS.Name = "LinkLabelTextSS"
        Me.LinkLabelTextSS.Size = New System.Drawing.Size(115, 12)
        Me.LinkLabelTextSS.TabIndex = 1
        Me.LinkLabelTextSS.TabStop = True
        Me.LinkLabelTextSS.Text = "TextSS.net 公式サイト"
        '
        'LabelStartFrequencyTotal
        '
        Me.LabelStartFrequencyTotal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelStartFrequencyTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelStartFrequencyTotal.Location = New System.Drawing.Point(455, 50)
        Me.LabelStartFrequencyTotal.Name = "LabelStartFrequencyTotal"
        Me.LabelStartFrequencyTotal.Size = New System.Drawing.Size(75, 16)
        Me.LabelStartFrequencyTotal.TabIndex = 6
        Me.LabelStartFrequencyTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelStartFirstTimeDay
        '
        Me.LabelStartFirstTimeDay.BackColor = System.Drawing.SystemColors.Control
        Me.LabelStartFirstTimeDay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelStartFirstTimeDay.Location = New System.Drawing.Point(455, 25)
        Me.LabelStartFirstTimeDay.Name = "LabelStartFirstTimeDay"
        Me.LabelStartFirstTimeDay.Size = New System.Drawing.Size(261, 16)
        Me.LabelStartFirstTimeDay.TabIndex = 5
        Me.LabelStartFirstTimeDay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(352, 50)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(90, 16)
        Me.Label67.TabIndex = 27
        Me.Label67.Text = "累積起動回数"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(352, 25)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(103, 16)
        Me.Label66.TabIndex = 26
        Me.Label66.Text = "初回起動日時"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTextSSbit
        '
        Me.LabelTextSSbit.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTextSSbit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTextSSbit.Location = New System.Drawing.Point(102, 50)
        Me.LabelTextSSbit.Name = "LabelTextSSbit"
        Me.LabelTextSSbit.Size = New System.Drawing.Size(75, 16)
        Me.LabelTextSSbit.TabIndex = 3
        Me.LabelTextSSbit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTextSSver
        '
        Me.LabelTextSSver.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTextSSver.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTextSSver.Location = New System.Drawing.Point(102, 25)
        Me.LabelTextSSver.Name = "LabelTextSSver"
        Me.LabelTextSSver.Size = New System.Drawing.Size(164, 16)
        Me.LabelTextSSver.TabIndex = 2
        Me.LabelTextSSver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelCopyright
        '
        Me.LabelCopyright.AutoSize = True
        Me.LabelCopyright.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelCopyright.Location = New System.Drawing.Point(16, 187)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(53, 12)
        Me.LabelCopyright.TabIndex = 2
        Me.LabelCopyright.Text = "製作著作"
        Me.LabelCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(16, 50)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(64, 16)
        Me.Label59.TabIndex = 1
        Me.Label59.Text = "動作ビット数"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTextSSbootDt
        '
        Me.LabelTextSSbootDt.Location = New System.Drawing.Point(16, 25)
        Me.LabelTextSSbootDt.Name = "LabelTextSSbootDt"
        Me.LabelTextSSbootDt.Size = New System.Drawing.Size(68, 16)
        Me.LabelTextSSbootDt.TabIndex = 0
        Me.LabelTextSSbootDt.Text = "Version"
        Me.LabelTextSSbootDt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(16, 172)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(707, 12)
        Me.Label34.TabIndex = 32
        Me.Label34.Text = "TextSS.net は WelviFen のフリーソフトウェアです。営利・非営利を問わず無償で使用" & _
            "することができます。著作権は WelviFen が所有します。"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 546)
        Me.Controls.Add(Me.TabControl1)
        Me.MinimumSize = New System.Drawing.Size(800, 579)
        Me.Name = "frmOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageBasicSetting1.ResumeLayout(False)
        Me.GroupBoxListOpt2.ResumeLayout(False)
        Me.GroupBoxListOpt1.ResumeLayout(False)
        Me.TabPageBasicSetting2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.NumericUpDownPatternHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBoxListOpt3.ResumeLayout(False)
        Me.GroupBoxListOpt3.PerformLayout()
        Me.TabPageExclusion.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPageEncodingSetting.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.NumericUpDownMetaByte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageEncodingList.ResumeLayout(False)
        Me.TabPageEncodingList.PerformLayout()
        Me.TabTextSS.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
