Partial Class frm2StringSet
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerRight = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerRightUpDown = New System.Windows.Forms.SplitContainer()
        Me.TextBoxComment = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxType = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBoxSearc = New System.Windows.Forms.GroupBox()
        Me.ComboBoxBinSearch = New System.Windows.Forms.ComboBox()
        Me.ComboBoxEnhanc = New System.Windows.Forms.ComboBox()
        Me.LabelEnhanc = New System.Windows.Forms.Label()
        Me.ButtonSearchHojyo = New System.Windows.Forms.Button()
        Me.ButtonSearchClear = New System.Windows.Forms.Button()
        Me.ButtonSearchReload = New System.Windows.Forms.Button()
        Me.ButtonSearchLoad = New System.Windows.Forms.Button()
        Me.CheckedListBoxSearch = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxEnhanc = New System.Windows.Forms.CheckedListBox()
        Me.LabelSearchCount = New System.Windows.Forms.Label()
        Me.GroupBoxSubst = New System.Windows.Forms.GroupBox()
        Me.ComboBoxBinSubst = New System.Windows.Forms.ComboBox()
        Me.ButtonSubstHojyo = New System.Windows.Forms.Button()
        Me.ButtonSubstClear = New System.Windows.Forms.Button()
        Me.ButtonSubstReload = New System.Windows.Forms.Button()
        Me.ButtonSubstLoad = New System.Windows.Forms.Button()
        Me.CheckedListBoxSubst = New System.Windows.Forms.CheckedListBox()
        Me.LabelSubstCount = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBoxTest = New System.Windows.Forms.GroupBox()
        Me.ComboBoxBinCp = New System.Windows.Forms.ComboBox()
        Me.ButtonTestRun_EditPattern = New System.Windows.Forms.Button()
        Me.ButtonTestRun_AllPattern = New System.Windows.Forms.Button()
        Me.ButtonTestClear = New System.Windows.Forms.Button()
        Me.ButtonTestReload = New System.Windows.Forms.Button()
        Me.ButtonTestLoad = New System.Windows.Forms.Button()
        Me.LabelTestCount = New System.Windows.Forms.Label()
        Me.GroupBoxTestAns = New System.Windows.Forms.GroupBox()
        Me.ComboBoxTestAnsCP = New System.Windows.Forms.ComboBox()
        Me.ButtonOpen = New System.Windows.Forms.Button()
        Me.ComboBoxOpen = New System.Windows.Forms.ComboBox()
        Me.LabelTestAnsCount = New System.Windows.Forms.Label()
        Me.GroupBoxList = New System.Windows.Forms.GroupBox()
        Me.LabelHistoryCount = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ListViewPattern = New System.Windows.Forms.ListView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonPatternCopyPaste_Update = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckedListBoxPattern = New System.Windows.Forms.CheckedListBox()
        Me.ButtonPatternCopyPaste_Insert = New System.Windows.Forms.Button()
        Me.ButtonPatternCopyPaste_Copy = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonPatternDelete = New System.Windows.Forms.Button()
        Me.ButtonPatternNew = New System.Windows.Forms.Button()
        Me.ButtonPatternDown = New System.Windows.Forms.Button()
        Me.ButtonPatternUp = New System.Windows.Forms.Button()
        Me.ButtonTextListCopy = New System.Windows.Forms.Button()
        Me.ButtonTextListRename = New System.Windows.Forms.Button()
        Me.ButtonTextListDelete = New System.Windows.Forms.Button()
        Me.ButtonTextListMake = New System.Windows.Forms.Button()
        Me.ComboBoxTextList = New System.Windows.Forms.ComboBox()
        Me.TssBar_Panel = New System.Windows.Forms.Panel()
        Me.TssBar_ButtonSetting = New System.Windows.Forms.Button()
        Me.TssBar_ButtonNext = New System.Windows.Forms.Button()
        Me.TssBar_ButtonHelp = New System.Windows.Forms.Button()
        Me.TssBar_ButtonBack = New System.Windows.Forms.Button()
        Me.TssBar_LabelComment2 = New System.Windows.Forms.Label()
        Me.TssBar_LabelEncMode = New System.Windows.Forms.Label()
        Me.TssBar_LabelTextEnc = New System.Windows.Forms.Label()
        Me.ContextMenuStripPattern = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStrip_RowInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip_RowCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip_RowDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip_UNDO = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip_REDO = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip_PatternCopyOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip_PatternCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip_PatternInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip_PatternUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip_PatternExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip_PatternImp = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBoxSearch = New TextSS.net.TextBoxEnterMark()
        Me.TextBoxSubst = New TextSS.net.TextBoxEnterMark()
        Me.TextBoxTest = New TextSS.net.TextBoxEnterMark()
        Me.TextBoxTestAns = New TextSS.net.TextBoxEnterMark()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.SplitContainerRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRight.Panel1.SuspendLayout()
        Me.SplitContainerRight.Panel2.SuspendLayout()
        Me.SplitContainerRight.SuspendLayout()
        CType(Me.SplitContainerRightUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRightUpDown.Panel1.SuspendLayout()
        Me.SplitContainerRightUpDown.Panel2.SuspendLayout()
        Me.SplitContainerRightUpDown.SuspendLayout()
        Me.GroupBoxSearc.SuspendLayout()
        Me.GroupBoxSubst.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBoxTest.SuspendLayout()
        Me.GroupBoxTestAns.SuspendLayout()
        Me.GroupBoxList.SuspendLayout()
        Me.TssBar_Panel.SuspendLayout()
        Me.ContextMenuStripPattern.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.SplitContainerRight)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.GroupBoxList)
        Me.SplitContainerMain.Size = New System.Drawing.Size(792, 512)
        Me.SplitContainerMain.SplitterDistance = 541
        Me.SplitContainerMain.TabIndex = 0
        '
        'SplitContainerRight
        '
        Me.SplitContainerRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainerRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerRight.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerRight.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerRight.Name = "SplitContainerRight"
        Me.SplitContainerRight.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerRight.Panel1
        '
        Me.SplitContainerRight.Panel1.Controls.Add(Me.SplitContainerRightUpDown)
        '
        'SplitContainerRight.Panel2
        '
        Me.SplitContainerRight.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainerRight.Size = New System.Drawing.Size(541, 512)
        Me.SplitContainerRight.SplitterDistance = 297
        Me.SplitContainerRight.TabIndex = 0
        '
        'SplitContainerRightUpDown
        '
        Me.SplitContainerRightUpDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainerRightUpDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerRightUpDown.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerRightUpDown.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerRightUpDown.Name = "SplitContainerRightUpDown"
        Me.SplitContainerRightUpDown.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerRightUpDown.Panel1
        '
        Me.SplitContainerRightUpDown.Panel1.Controls.Add(Me.TextBoxComment)
        Me.SplitContainerRightUpDown.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainerRightUpDown.Panel1.Controls.Add(Me.ComboBoxType)
        Me.SplitContainerRightUpDown.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainerRightUpDown.Panel1.Controls.Add(Me.GroupBoxSearc)
        '
        'SplitContainerRightUpDown.Panel2
        '
        Me.SplitContainerRightUpDown.Panel2.Controls.Add(Me.GroupBoxSubst)
        Me.SplitContainerRightUpDown.Size = New System.Drawing.Size(541, 297)
        Me.SplitContainerRightUpDown.SplitterDistance = 150
        Me.SplitContainerRightUpDown.TabIndex = 0
        '
        'TextBoxComment
        '
        Me.TextBoxComment.Location = New System.Drawing.Point(300, 5)
        Me.TextBoxComment.MaxLength = 128
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.TextBoxComment.Size = New System.Drawing.Size(232, 19)
        Me.TextBoxComment.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(260, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 20)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "コメント"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxType.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxType.FormattingEnabled = True
        Me.ComboBoxType.Location = New System.Drawing.Point(65, 5)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(169, 20)
        Me.ComboBoxType.TabIndex = 0
        Me.ComboBoxType.Tag = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 20)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "置換方法"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBoxSearc
        '
        Me.GroupBoxSearc.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBoxSearc.Controls.Add(Me.ComboBoxBinSearch)
        Me.GroupBoxSearc.Controls.Add(Me.ComboBoxEnhanc)
        Me.GroupBoxSearc.Controls.Add(Me.LabelEnhanc)
        Me.GroupBoxSearc.Controls.Add(Me.ButtonSearchHojyo)
        Me.GroupBoxSearc.Controls.Add(Me.ButtonSearchClear)
        Me.GroupBoxSearc.Controls.Add(Me.ButtonSearchReload)
        Me.GroupBoxSearc.Controls.Add(Me.ButtonSearchLoad)
        Me.GroupBoxSearc.Controls.Add(Me.CheckedListBoxSearch)
        Me.GroupBoxSearc.Controls.Add(Me.CheckedListBoxEnhanc)
        Me.GroupBoxSearc.Controls.Add(Me.TextBoxSearch)
        Me.GroupBoxSearc.Controls.Add(Me.LabelSearchCount)
        Me.GroupBoxSearc.Location = New System.Drawing.Point(3, 31)
        Me.GroupBoxSearc.Name = "GroupBoxSearc"
        Me.GroupBoxSearc.Size = New System.Drawing.Size(533, 115)
        Me.GroupBoxSearc.TabIndex = 2
        Me.GroupBoxSearc.TabStop = False
        Me.GroupBoxSearc.Text = "検索する文字列"
        '
        'ComboBoxBinSearch
        '
        Me.ComboBoxBinSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxBinSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBinSearch.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxBinSearch.FormattingEnabled = True
        Me.ComboBoxBinSearch.Location = New System.Drawing.Point(317, 71)
        Me.ComboBoxBinSearch.Name = "ComboBoxBinSearch"
        Me.ComboBoxBinSearch.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxBinSearch.TabIndex = 11
        Me.ComboBoxBinSearch.Tag = ""
        Me.ComboBoxBinSearch.Visible = False
        '
        'ComboBoxEnhanc
        '
        Me.ComboBoxEnhanc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEnhanc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxEnhanc.FormattingEnabled = True
        Me.ComboBoxEnhanc.Location = New System.Drawing.Point(370, 30)
        Me.ComboBoxEnhanc.Name = "ComboBoxEnhanc"
        Me.ComboBoxEnhanc.Size = New System.Drawing.Size(145, 20)
        Me.ComboBoxEnhanc.TabIndex = 10
        Me.ComboBoxEnhanc.Tag = ""
        Me.ComboBoxEnhanc.Visible = False
        '
        'LabelEnhanc
        '
        Me.LabelEnhanc.AutoSize = True
        Me.LabelEnhanc.Location = New System.Drawing.Point(368, 15)
        Me.LabelEnhanc.Name = "LabelEnhanc"
        Me.LabelEnhanc.Size = New System.Drawing.Size(108, 12)
        Me.LabelEnhanc.TabIndex = 10
        Me.LabelEnhanc.Text = "出力時のコードページ"
        Me.LabelEnhanc.Visible = False
        '
        'ButtonSearchHojyo
        '
        Me.ButtonSearchHojyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSearchHojyo.Location = New System.Drawing.Point(318, 92)
        Me.ButtonSearchHojyo.Name = "ButtonSearchHojyo"
        Me.ButtonSearchHojyo.Size = New System.Drawing.Size(44, 20)
        Me.ButtonSearchHojyo.TabIndex = 5
        Me.ButtonSearchHojyo.Text = "補助"
        Me.ButtonSearchHojyo.UseVisualStyleBackColor = True
        '
        'ButtonSearchClear
        '
        Me.ButtonSearchClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSearchClear.Location = New System.Drawing.Point(487, 92)
        Me.ButtonSearchClear.Name = "ButtonSearchClear"
        Me.ButtonSearchClear.Size = New System.Drawing.Size(40, 20)
        Me.ButtonSearchClear.TabIndex = 8
        Me.ButtonSearchClear.Text = "ｸﾘｱ"
        Me.ButtonSearchClear.UseVisualStyleBackColor = True
        '
        'ButtonSearchReload
        '
        Me.ButtonSearchReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSearchReload.Location = New System.Drawing.Point(428, 92)
        Me.ButtonSearchReload.Name = "ButtonSearchReload"
        Me.ButtonSearchReload.Size = New System.Drawing.Size(55, 20)
        Me.ButtonSearchReload.TabIndex = 7
        Me.ButtonSearchReload.Text = "再読込"
        Me.ButtonSearchReload.UseVisualStyleBackColor = True
        '
        'ButtonSearchLoad
        '
        Me.ButtonSearchLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSearchLoad.Location = New System.Drawing.Point(364, 92)
        Me.ButtonSearchLoad.Name = "ButtonSearchLoad"
        Me.ButtonSearchLoad.Size = New System.Drawing.Size(60, 20)
        Me.ButtonSearchLoad.TabIndex = 6
        Me.ButtonSearchLoad.Text = "ファイル"
        Me.ButtonSearchLoad.UseVisualStyleBackColor = True
        '
        'CheckedListBoxSearch
        '
        Me.CheckedListBoxSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBoxSearch.CheckOnClick = True
        Me.CheckedListBoxSearch.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckedListBoxSearch.FormattingEnabled = True
        Me.CheckedListBoxSearch.Location = New System.Drawing.Point(7, 72)
        Me.CheckedListBoxSearch.Name = "CheckedListBoxSearch"
        Me.CheckedListBoxSearch.ScrollAlwaysVisible = True
        Me.CheckedListBoxSearch.Size = New System.Drawing.Size(305, 46)
        Me.CheckedListBoxSearch.TabIndex = 4
        '
        'CheckedListBoxEnhanc
        '
        Me.CheckedListBoxEnhanc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBoxEnhanc.CheckOnClick = True
        Me.CheckedListBoxEnhanc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckedListBoxEnhanc.FormattingEnabled = True
        Me.CheckedListBoxEnhanc.Location = New System.Drawing.Point(7, 15)
        Me.CheckedListBoxEnhanc.Name = "CheckedListBoxEnhanc"
        Me.CheckedListBoxEnhanc.ScrollAlwaysVisible = True
        Me.CheckedListBoxEnhanc.Size = New System.Drawing.Size(355, 4)
        Me.CheckedListBoxEnhanc.TabIndex = 9
        Me.CheckedListBoxEnhanc.Visible = False
        '
        'LabelSearchCount
        '
        Me.LabelSearchCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSearchCount.BackColor = System.Drawing.Color.Transparent
        Me.LabelSearchCount.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelSearchCount.Location = New System.Drawing.Point(321, 72)
        Me.LabelSearchCount.Name = "LabelSearchCount"
        Me.LabelSearchCount.Size = New System.Drawing.Size(205, 20)
        Me.LabelSearchCount.TabIndex = 4
        Me.LabelSearchCount.Text = "文字:#####  改行:#####"
        Me.LabelSearchCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelSearchCount.UseMnemonic = False
        '
        'GroupBoxSubst
        '
        Me.GroupBoxSubst.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBoxSubst.Controls.Add(Me.ComboBoxBinSubst)
        Me.GroupBoxSubst.Controls.Add(Me.ButtonSubstHojyo)
        Me.GroupBoxSubst.Controls.Add(Me.ButtonSubstClear)
        Me.GroupBoxSubst.Controls.Add(Me.ButtonSubstReload)
        Me.GroupBoxSubst.Controls.Add(Me.ButtonSubstLoad)
        Me.GroupBoxSubst.Controls.Add(Me.CheckedListBoxSubst)
        Me.GroupBoxSubst.Controls.Add(Me.TextBoxSubst)
        Me.GroupBoxSubst.Controls.Add(Me.LabelSubstCount)
        Me.GroupBoxSubst.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxSubst.Name = "GroupBoxSubst"
        Me.GroupBoxSubst.Size = New System.Drawing.Size(533, 137)
        Me.GroupBoxSubst.TabIndex = 12
        Me.GroupBoxSubst.TabStop = False
        Me.GroupBoxSubst.Text = "置換する文字列"
        '
        'ComboBoxBinSubst
        '
        Me.ComboBoxBinSubst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxBinSubst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBinSubst.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxBinSubst.FormattingEnabled = True
        Me.ComboBoxBinSubst.Location = New System.Drawing.Point(317, 93)
        Me.ComboBoxBinSubst.Name = "ComboBoxBinSubst"
        Me.ComboBoxBinSubst.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxBinSubst.TabIndex = 19
        Me.ComboBoxBinSubst.Tag = ""
        Me.ComboBoxBinSubst.Visible = False
        '
        'ButtonSubstHojyo
        '
        Me.ButtonSubstHojyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSubstHojyo.Location = New System.Drawing.Point(317, 114)
        Me.ButtonSubstHojyo.Name = "ButtonSubstHojyo"
        Me.ButtonSubstHojyo.Size = New System.Drawing.Size(44, 20)
        Me.ButtonSubstHojyo.TabIndex = 15
        Me.ButtonSubstHojyo.Text = "補助"
        Me.ButtonSubstHojyo.UseVisualStyleBackColor = True
        '
        'ButtonSubstClear
        '
        Me.ButtonSubstClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSubstClear.Location = New System.Drawing.Point(487, 114)
        Me.ButtonSubstClear.Name = "ButtonSubstClear"
        Me.ButtonSubstClear.Size = New System.Drawing.Size(40, 20)
        Me.ButtonSubstClear.TabIndex = 18
        Me.ButtonSubstClear.Text = "ｸﾘｱ"
        Me.ButtonSubstClear.UseVisualStyleBackColor = True
        '
        'ButtonSubstReload
        '
        Me.ButtonSubstReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSubstReload.Location = New System.Drawing.Point(428, 114)
        Me.ButtonSubstReload.Name = "ButtonSubstReload"
        Me.ButtonSubstReload.Size = New System.Drawing.Size(55, 20)
        Me.ButtonSubstReload.TabIndex = 17
        Me.ButtonSubstReload.Text = "再読込"
        Me.ButtonSubstReload.UseVisualStyleBackColor = True
        '
        'ButtonSubstLoad
        '
        Me.ButtonSubstLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSubstLoad.Location = New System.Drawing.Point(363, 114)
        Me.ButtonSubstLoad.Name = "ButtonSubstLoad"
        Me.ButtonSubstLoad.Size = New System.Drawing.Size(60, 20)
        Me.ButtonSubstLoad.TabIndex = 16
        Me.ButtonSubstLoad.Text = "ファイル"
        Me.ButtonSubstLoad.UseVisualStyleBackColor = True
        '
        'CheckedListBoxSubst
        '
        Me.CheckedListBoxSubst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBoxSubst.CheckOnClick = True
        Me.CheckedListBoxSubst.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckedListBoxSubst.FormattingEnabled = True
        Me.CheckedListBoxSubst.Location = New System.Drawing.Point(7, 94)
        Me.CheckedListBoxSubst.Name = "CheckedListBoxSubst"
        Me.CheckedListBoxSubst.ScrollAlwaysVisible = True
        Me.CheckedListBoxSubst.Size = New System.Drawing.Size(305, 46)
        Me.CheckedListBoxSubst.TabIndex = 14
        '
        'LabelSubstCount
        '
        Me.LabelSubstCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSubstCount.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelSubstCount.Location = New System.Drawing.Point(321, 94)
        Me.LabelSubstCount.Name = "LabelSubstCount"
        Me.LabelSubstCount.Size = New System.Drawing.Size(205, 20)
        Me.LabelSubstCount.TabIndex = 7
        Me.LabelSubstCount.Text = "文字:#####  改行:#####"
        Me.LabelSubstCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelSubstCount.UseMnemonic = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBoxTest)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBoxTestAns)
        Me.SplitContainer1.Size = New System.Drawing.Size(541, 211)
        Me.SplitContainer1.SplitterDistance = 119
        Me.SplitContainer1.TabIndex = 0
        '
        'GroupBoxTest
        '
        Me.GroupBoxTest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxTest.BackColor = System.Drawing.Color.White
        Me.GroupBoxTest.Controls.Add(Me.ComboBoxBinCp)
        Me.GroupBoxTest.Controls.Add(Me.ButtonTestRun_EditPattern)
        Me.GroupBoxTest.Controls.Add(Me.ButtonTestRun_AllPattern)
        Me.GroupBoxTest.Controls.Add(Me.TextBoxTest)
        Me.GroupBoxTest.Controls.Add(Me.ButtonTestClear)
        Me.GroupBoxTest.Controls.Add(Me.ButtonTestReload)
        Me.GroupBoxTest.Controls.Add(Me.ButtonTestLoad)
        Me.GroupBoxTest.Controls.Add(Me.LabelTestCount)
        Me.GroupBoxTest.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxTest.Name = "GroupBoxTest"
        Me.GroupBoxTest.Size = New System.Drawing.Size(533, 112)
        Me.GroupBoxTest.TabIndex = 20
        Me.GroupBoxTest.TabStop = False
        Me.GroupBoxTest.Text = "テストする文字列"
        '
        'ComboBoxBinCp
        '
        Me.ComboBoxBinCp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxBinCp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBinCp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxBinCp.FormattingEnabled = True
        Me.ComboBoxBinCp.Location = New System.Drawing.Point(182, 88)
        Me.ComboBoxBinCp.Name = "ComboBoxBinCp"
        Me.ComboBoxBinCp.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxBinCp.TabIndex = 28
        Me.ComboBoxBinCp.Tag = ""
        Me.ComboBoxBinCp.Visible = False
        '
        'ButtonTestRun_EditPattern
        '
        Me.ButtonTestRun_EditPattern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTestRun_EditPattern.Location = New System.Drawing.Point(8, 69)
        Me.ButtonTestRun_EditPattern.Name = "ButtonTestRun_EditPattern"
        Me.ButtonTestRun_EditPattern.Size = New System.Drawing.Size(157, 20)
        Me.ButtonTestRun_EditPattern.TabIndex = 22
        Me.ButtonTestRun_EditPattern.Text = "編集中のパターンでテスト"
        Me.ButtonTestRun_EditPattern.UseVisualStyleBackColor = True
        '
        'ButtonTestRun_AllPattern
        '
        Me.ButtonTestRun_AllPattern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTestRun_AllPattern.Location = New System.Drawing.Point(8, 89)
        Me.ButtonTestRun_AllPattern.Name = "ButtonTestRun_AllPattern"
        Me.ButtonTestRun_AllPattern.Size = New System.Drawing.Size(157, 20)
        Me.ButtonTestRun_AllPattern.TabIndex = 23
        Me.ButtonTestRun_AllPattern.Text = "すべてのパターンでテスト"
        Me.ButtonTestRun_AllPattern.UseVisualStyleBackColor = True
        '
        'ButtonTestClear
        '
        Me.ButtonTestClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonTestClear.Location = New System.Drawing.Point(487, 89)
        Me.ButtonTestClear.Name = "ButtonTestClear"
        Me.ButtonTestClear.Size = New System.Drawing.Size(40, 20)
        Me.ButtonTestClear.TabIndex = 27
        Me.ButtonTestClear.Text = "ｸﾘｱ"
        Me.ButtonTestClear.UseVisualStyleBackColor = True
        '
        'ButtonTestReload
        '
        Me.ButtonTestReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonTestReload.Location = New System.Drawing.Point(428, 89)
        Me.ButtonTestReload.Name = "ButtonTestReload"
        Me.ButtonTestReload.Size = New System.Drawing.Size(55, 20)
        Me.ButtonTestReload.TabIndex = 26
        Me.ButtonTestReload.Text = "再読込"
        Me.ButtonTestReload.UseVisualStyleBackColor = True
        '
        'ButtonTestLoad
        '
        Me.ButtonTestLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonTestLoad.Location = New System.Drawing.Point(363, 89)
        Me.ButtonTestLoad.Name = "ButtonTestLoad"
        Me.ButtonTestLoad.Size = New System.Drawing.Size(60, 20)
        Me.ButtonTestLoad.TabIndex = 25
        Me.ButtonTestLoad.Text = "ファイル"
        Me.ButtonTestLoad.UseVisualStyleBackColor = True
        '
        'LabelTestCount
        '
        Me.LabelTestCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTestCount.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTestCount.Location = New System.Drawing.Point(321, 72)
        Me.LabelTestCount.Name = "LabelTestCount"
        Me.LabelTestCount.Size = New System.Drawing.Size(205, 20)
        Me.LabelTestCount.TabIndex = 14
        Me.LabelTestCount.Text = "文字:#####  改行:#####"
        Me.LabelTestCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTestCount.UseMnemonic = False
        '
        'GroupBoxTestAns
        '
        Me.GroupBoxTestAns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxTestAns.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GroupBoxTestAns.Controls.Add(Me.ComboBoxTestAnsCP)
        Me.GroupBoxTestAns.Controls.Add(Me.ButtonOpen)
        Me.GroupBoxTestAns.Controls.Add(Me.ComboBoxOpen)
        Me.GroupBoxTestAns.Controls.Add(Me.TextBoxTestAns)
        Me.GroupBoxTestAns.Controls.Add(Me.LabelTestAnsCount)
        Me.GroupBoxTestAns.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxTestAns.Name = "GroupBoxTestAns"
        Me.GroupBoxTestAns.Size = New System.Drawing.Size(533, 80)
        Me.GroupBoxTestAns.TabIndex = 29
        Me.GroupBoxTestAns.TabStop = False
        Me.GroupBoxTestAns.Text = "テスト結果"
        '
        'ComboBoxTestAnsCP
        '
        Me.ComboBoxTestAnsCP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxTestAnsCP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTestAnsCP.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxTestAnsCP.FormattingEnabled = True
        Me.ComboBoxTestAnsCP.Location = New System.Drawing.Point(182, 56)
        Me.ComboBoxTestAnsCP.Name = "ComboBoxTestAnsCP"
        Me.ComboBoxTestAnsCP.Size = New System.Drawing.Size(135, 20)
        Me.ComboBoxTestAnsCP.TabIndex = 33
        Me.ComboBoxTestAnsCP.Tag = ""
        '
        'ButtonOpen
        '
        Me.ButtonOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonOpen.Location = New System.Drawing.Point(127, 58)
        Me.ButtonOpen.Name = "ButtonOpen"
        Me.ButtonOpen.Size = New System.Drawing.Size(45, 20)
        Me.ButtonOpen.TabIndex = 32
        Me.ButtonOpen.Text = "開く"
        Me.ButtonOpen.UseVisualStyleBackColor = True
        '
        'ComboBoxOpen
        '
        Me.ComboBoxOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxOpen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxOpen.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxOpen.FormattingEnabled = True
        Me.ComboBoxOpen.Location = New System.Drawing.Point(8, 58)
        Me.ComboBoxOpen.Name = "ComboBoxOpen"
        Me.ComboBoxOpen.Size = New System.Drawing.Size(110, 20)
        Me.ComboBoxOpen.TabIndex = 31
        Me.ComboBoxOpen.Tag = ""
        '
        'LabelTestAnsCount
        '
        Me.LabelTestAnsCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTestAnsCount.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTestAnsCount.Location = New System.Drawing.Point(297, 56)
        Me.LabelTestAnsCount.Name = "LabelTestAnsCount"
        Me.LabelTestAnsCount.Size = New System.Drawing.Size(230, 20)
        Me.LabelTestAnsCount.TabIndex = 15
        Me.LabelTestAnsCount.Text = "文字:#####  改行:#####"
        Me.LabelTestAnsCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxList
        '
        Me.GroupBoxList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxList.Controls.Add(Me.LabelHistoryCount)
        Me.GroupBoxList.Controls.Add(Me.Label10)
        Me.GroupBoxList.Controls.Add(Me.ListViewPattern)
        Me.GroupBoxList.Controls.Add(Me.Label7)
        Me.GroupBoxList.Controls.Add(Me.Label9)
        Me.GroupBoxList.Controls.Add(Me.Label8)
        Me.GroupBoxList.Controls.Add(Me.Label4)
        Me.GroupBoxList.Controls.Add(Me.Label2)
        Me.GroupBoxList.Controls.Add(Me.ButtonPatternCopyPaste_Update)
        Me.GroupBoxList.Controls.Add(Me.Label5)
        Me.GroupBoxList.Controls.Add(Me.CheckedListBoxPattern)
        Me.GroupBoxList.Controls.Add(Me.ButtonPatternCopyPaste_Insert)
        Me.GroupBoxList.Controls.Add(Me.ButtonPatternCopyPaste_Copy)
        Me.GroupBoxList.Controls.Add(Me.Label1)
        Me.GroupBoxList.Controls.Add(Me.ButtonPatternDelete)
        Me.GroupBoxList.Controls.Add(Me.ButtonPatternNew)
        Me.GroupBoxList.Controls.Add(Me.ButtonPatternDown)
        Me.GroupBoxList.Controls.Add(Me.ButtonPatternUp)
        Me.GroupBoxList.Controls.Add(Me.ButtonTextListCopy)
        Me.GroupBoxList.Controls.Add(Me.ButtonTextListRename)
        Me.GroupBoxList.Controls.Add(Me.ButtonTextListDelete)
        Me.GroupBoxList.Controls.Add(Me.ButtonTextListMake)
        Me.GroupBoxList.Controls.Add(Me.ComboBoxTextList)
        Me.GroupBoxList.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxList.Name = "GroupBoxList"
        Me.GroupBoxList.Size = New System.Drawing.Size(236, 504)
        Me.GroupBoxList.TabIndex = 34
        Me.GroupBoxList.TabStop = False
        Me.GroupBoxList.Text = "検索と置換のパターンリスト"
        '
        'LabelHistoryCount
        '
        Me.LabelHistoryCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelHistoryCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelHistoryCount.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHistoryCount.Location = New System.Drawing.Point(172, 342)
        Me.LabelHistoryCount.Name = "LabelHistoryCount"
        Me.LabelHistoryCount.Size = New System.Drawing.Size(51, 13)
        Me.LabelHistoryCount.TabIndex = 57
        Me.LabelHistoryCount.Text = "0"
        Me.LabelHistoryCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(121, 343)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 11)
        Me.Label10.TabIndex = 56
        Me.Label10.Text = "操作履歴"
        '
        'ListViewPattern
        '
        Me.ListViewPattern.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewPattern.CheckBoxes = True
        Me.ListViewPattern.FullRowSelect = True
        Me.ListViewPattern.GridLines = True
        Me.ListViewPattern.HideSelection = False
        Me.ListViewPattern.LabelWrap = False
        Me.ListViewPattern.Location = New System.Drawing.Point(7, 17)
        Me.ListViewPattern.MultiSelect = False
        Me.ListViewPattern.Name = "ListViewPattern"
        Me.ListViewPattern.Size = New System.Drawing.Size(224, 314)
        Me.ListViewPattern.TabIndex = 35
        Me.ListViewPattern.UseCompatibleStateImageBehavior = False
        Me.ListViewPattern.View = System.Windows.Forms.View.Details
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(22, 307)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 12)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "貼り付けバッファ"
        Me.Label7.Visible = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 291)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 12)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "貼り付けバッファ"
        Me.Label9.Visible = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 273)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 12)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "貼り付けバッファ"
        Me.Label8.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 257)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 12)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "貼り付けバッファ"
        Me.Label4.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 341)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 12)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "行の操作"
        '
        'ButtonPatternCopyPaste_Update
        '
        Me.ButtonPatternCopyPaste_Update.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonPatternCopyPaste_Update.Location = New System.Drawing.Point(121, 382)
        Me.ButtonPatternCopyPaste_Update.Name = "ButtonPatternCopyPaste_Update"
        Me.ButtonPatternCopyPaste_Update.Size = New System.Drawing.Size(103, 20)
        Me.ButtonPatternCopyPaste_Update.TabIndex = 41
        Me.ButtonPatternCopyPaste_Update.Text = "貼り付け(上書)"
        Me.ButtonPatternCopyPaste_Update.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 229)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 12)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "ｺﾋﾟｰ&&ﾍﾟｰｽﾄ対象"
        Me.Label5.Visible = False
        '
        'CheckedListBoxPattern
        '
        Me.CheckedListBoxPattern.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBoxPattern.CheckOnClick = True
        Me.CheckedListBoxPattern.FormattingEnabled = True
        Me.CheckedListBoxPattern.Location = New System.Drawing.Point(116, 229)
        Me.CheckedListBoxPattern.Name = "CheckedListBoxPattern"
        Me.CheckedListBoxPattern.ScrollAlwaysVisible = True
        Me.CheckedListBoxPattern.Size = New System.Drawing.Size(102, 102)
        Me.CheckedListBoxPattern.TabIndex = 42
        Me.CheckedListBoxPattern.Visible = False
        '
        'ButtonPatternCopyPaste_Insert
        '
        Me.ButtonPatternCopyPaste_Insert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonPatternCopyPaste_Insert.Location = New System.Drawing.Point(121, 406)
        Me.ButtonPatternCopyPaste_Insert.Name = "ButtonPatternCopyPaste_Insert"
        Me.ButtonPatternCopyPaste_Insert.Size = New System.Drawing.Size(103, 20)
        Me.ButtonPatternCopyPaste_Insert.TabIndex = 42
        Me.ButtonPatternCopyPaste_Insert.Text = "貼り付け(挿入)"
        Me.ButtonPatternCopyPaste_Insert.UseVisualStyleBackColor = True
        '
        'ButtonPatternCopyPaste_Copy
        '
        Me.ButtonPatternCopyPaste_Copy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonPatternCopyPaste_Copy.Location = New System.Drawing.Point(121, 358)
        Me.ButtonPatternCopyPaste_Copy.Name = "ButtonPatternCopyPaste_Copy"
        Me.ButtonPatternCopyPaste_Copy.Size = New System.Drawing.Size(103, 20)
        Me.ButtonPatternCopyPaste_Copy.TabIndex = 40
        Me.ButtonPatternCopyPaste_Copy.Text = "コピー（選択行)"
        Me.ButtonPatternCopyPaste_Copy.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 437)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(193, 12)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "編集している検索と置換のパターンリスト"
        '
        'ButtonPatternDelete
        '
        Me.ButtonPatternDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonPatternDelete.Location = New System.Drawing.Point(12, 382)
        Me.ButtonPatternDelete.Name = "ButtonPatternDelete"
        Me.ButtonPatternDelete.Size = New System.Drawing.Size(103, 20)
        Me.ButtonPatternDelete.TabIndex = 37
        Me.ButtonPatternDelete.Text = "行の削除"
        Me.ButtonPatternDelete.UseVisualStyleBackColor = True
        '
        'ButtonPatternNew
        '
        Me.ButtonPatternNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonPatternNew.Location = New System.Drawing.Point(12, 358)
        Me.ButtonPatternNew.Name = "ButtonPatternNew"
        Me.ButtonPatternNew.Size = New System.Drawing.Size(103, 20)
        Me.ButtonPatternNew.TabIndex = 36
        Me.ButtonPatternNew.Text = "行の追加"
        Me.ButtonPatternNew.UseVisualStyleBackColor = True
        '
        'ButtonPatternDown
        '
        Me.ButtonPatternDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonPatternDown.Location = New System.Drawing.Point(67, 406)
        Me.ButtonPatternDown.Name = "ButtonPatternDown"
        Me.ButtonPatternDown.Size = New System.Drawing.Size(48, 20)
        Me.ButtonPatternDown.TabIndex = 39
        Me.ButtonPatternDown.Text = "↓"
        Me.ButtonPatternDown.UseVisualStyleBackColor = True
        '
        'ButtonPatternUp
        '
        Me.ButtonPatternUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonPatternUp.Location = New System.Drawing.Point(12, 406)
        Me.ButtonPatternUp.Name = "ButtonPatternUp"
        Me.ButtonPatternUp.Size = New System.Drawing.Size(48, 20)
        Me.ButtonPatternUp.TabIndex = 38
        Me.ButtonPatternUp.Text = "↑"
        Me.ButtonPatternUp.UseVisualStyleBackColor = True
        '
        'ButtonTextListCopy
        '
        Me.ButtonTextListCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTextListCopy.Location = New System.Drawing.Point(151, 478)
        Me.ButtonTextListCopy.Name = "ButtonTextListCopy"
        Me.ButtonTextListCopy.Size = New System.Drawing.Size(40, 20)
        Me.ButtonTextListCopy.TabIndex = 47
        Me.ButtonTextListCopy.Text = "複写"
        Me.ButtonTextListCopy.UseVisualStyleBackColor = True
        '
        'ButtonTextListRename
        '
        Me.ButtonTextListRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTextListRename.Location = New System.Drawing.Point(105, 478)
        Me.ButtonTextListRename.Name = "ButtonTextListRename"
        Me.ButtonTextListRename.Size = New System.Drawing.Size(40, 20)
        Me.ButtonTextListRename.TabIndex = 46
        Me.ButtonTextListRename.Text = "変更"
        Me.ButtonTextListRename.UseVisualStyleBackColor = True
        '
        'ButtonTextListDelete
        '
        Me.ButtonTextListDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTextListDelete.Location = New System.Drawing.Point(59, 478)
        Me.ButtonTextListDelete.Name = "ButtonTextListDelete"
        Me.ButtonTextListDelete.Size = New System.Drawing.Size(40, 20)
        Me.ButtonTextListDelete.TabIndex = 45
        Me.ButtonTextListDelete.Text = "削除"
        Me.ButtonTextListDelete.UseVisualStyleBackColor = True
        '
        'ButtonTextListMake
        '
        Me.ButtonTextListMake.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTextListMake.Location = New System.Drawing.Point(12, 478)
        Me.ButtonTextListMake.Name = "ButtonTextListMake"
        Me.ButtonTextListMake.Size = New System.Drawing.Size(40, 20)
        Me.ButtonTextListMake.TabIndex = 44
        Me.ButtonTextListMake.Text = "作成"
        Me.ButtonTextListMake.UseVisualStyleBackColor = True
        '
        'ComboBoxTextList
        '
        Me.ComboBoxTextList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxTextList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTextList.FormattingEnabled = True
        Me.ComboBoxTextList.Location = New System.Drawing.Point(12, 452)
        Me.ComboBoxTextList.Name = "ComboBoxTextList"
        Me.ComboBoxTextList.Size = New System.Drawing.Size(218, 20)
        Me.ComboBoxTextList.TabIndex = 43
        '
        'TssBar_Panel
        '
        Me.TssBar_Panel.BackColor = System.Drawing.SystemColors.Highlight
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonSetting)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonNext)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonHelp)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonBack)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_LabelComment2)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_LabelEncMode)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_LabelTextEnc)
        Me.TssBar_Panel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TssBar_Panel.Location = New System.Drawing.Point(0, 512)
        Me.TssBar_Panel.Name = "TssBar_Panel"
        Me.TssBar_Panel.Size = New System.Drawing.Size(792, 34)
        Me.TssBar_Panel.TabIndex = 9
        '
        'TssBar_ButtonSetting
        '
        Me.TssBar_ButtonSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_ButtonSetting.BackColor = System.Drawing.SystemColors.Control
        Me.TssBar_ButtonSetting.Location = New System.Drawing.Point(513, 3)
        Me.TssBar_ButtonSetting.Name = "TssBar_ButtonSetting"
        Me.TssBar_ButtonSetting.Size = New System.Drawing.Size(54, 28)
        Me.TssBar_ButtonSetting.TabIndex = 46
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
        Me.TssBar_ButtonNext.TabIndex = 49
        Me.TssBar_ButtonNext.Text = "次へ"
        Me.TssBar_ButtonNext.UseVisualStyleBackColor = False
        '
        'TssBar_ButtonHelp
        '
        Me.TssBar_ButtonHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_ButtonHelp.BackColor = System.Drawing.SystemColors.Control
        Me.TssBar_ButtonHelp.Location = New System.Drawing.Point(573, 3)
        Me.TssBar_ButtonHelp.Name = "TssBar_ButtonHelp"
        Me.TssBar_ButtonHelp.Size = New System.Drawing.Size(54, 28)
        Me.TssBar_ButtonHelp.TabIndex = 47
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
        Me.TssBar_ButtonBack.TabIndex = 48
        Me.TssBar_ButtonBack.Text = "戻る"
        Me.TssBar_ButtonBack.UseVisualStyleBackColor = False
        '
        'TssBar_LabelComment2
        '
        Me.TssBar_LabelComment2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_LabelComment2.BackColor = System.Drawing.SystemColors.Highlight
        Me.TssBar_LabelComment2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TssBar_LabelComment2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.TssBar_LabelComment2.Location = New System.Drawing.Point(166, 4)
        Me.TssBar_LabelComment2.Name = "TssBar_LabelComment2"
        Me.TssBar_LabelComment2.Size = New System.Drawing.Size(325, 27)
        Me.TssBar_LabelComment2.TabIndex = 2
        Me.TssBar_LabelComment2.Text = "TextSS.net Ver 5.00"
        Me.TssBar_LabelComment2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'ContextMenuStripPattern
        '
        Me.ContextMenuStripPattern.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStrip_RowInsert, Me.ToolStrip_RowCopy, Me.ToolStripSeparator1, Me.ToolStrip_RowDelete, Me.ToolStripSeparator2, Me.ToolStrip_UNDO, Me.ToolStrip_REDO, Me.ToolStripSeparator4, Me.ToolStrip_PatternCopyOne, Me.ToolStrip_PatternCopy, Me.ToolStrip_PatternInsert, Me.ToolStrip_PatternUpdate, Me.ToolStripSeparator3, Me.ToolStrip_PatternExp, Me.ToolStrip_PatternImp})
        Me.ContextMenuStripPattern.Name = "ContextMenuStripPattern"
        Me.ContextMenuStripPattern.Size = New System.Drawing.Size(269, 270)
        '
        'ToolStrip_RowInsert
        '
        Me.ToolStrip_RowInsert.Name = "ToolStrip_RowInsert"
        Me.ToolStrip_RowInsert.ShortcutKeyDisplayString = "I"
        Me.ToolStrip_RowInsert.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_RowInsert.Text = "行の追加"
        '
        'ToolStrip_RowCopy
        '
        Me.ToolStrip_RowCopy.Name = "ToolStrip_RowCopy"
        Me.ToolStrip_RowCopy.ShortcutKeyDisplayString = "F"
        Me.ToolStrip_RowCopy.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_RowCopy.Text = "行の複写"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(265, 6)
        '
        'ToolStrip_RowDelete
        '
        Me.ToolStrip_RowDelete.Name = "ToolStrip_RowDelete"
        Me.ToolStrip_RowDelete.ShortcutKeyDisplayString = "D"
        Me.ToolStrip_RowDelete.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_RowDelete.Text = "行の削除"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(265, 6)
        '
        'ToolStrip_UNDO
        '
        Me.ToolStrip_UNDO.Name = "ToolStrip_UNDO"
        Me.ToolStrip_UNDO.ShortcutKeyDisplayString = "U"
        Me.ToolStrip_UNDO.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_UNDO.Text = "元に戻す"
        '
        'ToolStrip_REDO
        '
        Me.ToolStrip_REDO.Name = "ToolStrip_REDO"
        Me.ToolStrip_REDO.ShortcutKeyDisplayString = "R"
        Me.ToolStrip_REDO.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_REDO.Text = "やり直し"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(265, 6)
        '
        'ToolStrip_PatternCopyOne
        '
        Me.ToolStrip_PatternCopyOne.Name = "ToolStrip_PatternCopyOne"
        Me.ToolStrip_PatternCopyOne.ShortcutKeyDisplayString = "C"
        Me.ToolStrip_PatternCopyOne.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_PatternCopyOne.Text = "コピー（選択行)"
        '
        'ToolStrip_PatternCopy
        '
        Me.ToolStrip_PatternCopy.Name = "ToolStrip_PatternCopy"
        Me.ToolStrip_PatternCopy.ShortcutKeyDisplayString = "O"
        Me.ToolStrip_PatternCopy.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_PatternCopy.Text = "コピー（すべての行)"
        '
        'ToolStrip_PatternInsert
        '
        Me.ToolStrip_PatternInsert.Name = "ToolStrip_PatternInsert"
        Me.ToolStrip_PatternInsert.ShortcutKeyDisplayString = "P"
        Me.ToolStrip_PatternInsert.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_PatternInsert.Text = "貼り付け（選択行の下に新規挿入）"
        '
        'ToolStrip_PatternUpdate
        '
        Me.ToolStrip_PatternUpdate.Name = "ToolStrip_PatternUpdate"
        Me.ToolStrip_PatternUpdate.ShortcutKeyDisplayString = "T"
        Me.ToolStrip_PatternUpdate.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_PatternUpdate.Text = "貼り付け（選択行に上書き）"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(265, 6)
        '
        'ToolStrip_PatternExp
        '
        Me.ToolStrip_PatternExp.Name = "ToolStrip_PatternExp"
        Me.ToolStrip_PatternExp.ShortcutKeyDisplayString = "E"
        Me.ToolStrip_PatternExp.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_PatternExp.Text = "エクスポート"
        '
        'ToolStrip_PatternImp
        '
        Me.ToolStrip_PatternImp.Name = "ToolStrip_PatternImp"
        Me.ToolStrip_PatternImp.ShortcutKeyDisplayString = "M"
        Me.ToolStrip_PatternImp.Size = New System.Drawing.Size(268, 22)
        Me.ToolStrip_PatternImp.Text = "インポート"
        '
        'TextBoxSearch
        '
        Me.TextBoxSearch.AcceptsTab = True
        Me.TextBoxSearch.AllowDrop = True
        Me.TextBoxSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBoxSearch.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxSearch.Location = New System.Drawing.Point(7, 15)
        Me.TextBoxSearch.Multiline = True
        Me.TextBoxSearch.Name = "TextBoxSearch"
        Me.TextBoxSearch.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxSearch.Size = New System.Drawing.Size(519, 55)
        Me.TextBoxSearch.TabIndex = 3
        Me.TextBoxSearch.WordWrap = False
        '
        'TextBoxSubst
        '
        Me.TextBoxSubst.AcceptsTab = True
        Me.TextBoxSubst.AllowDrop = True
        Me.TextBoxSubst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBoxSubst.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxSubst.Location = New System.Drawing.Point(7, 15)
        Me.TextBoxSubst.Multiline = True
        Me.TextBoxSubst.Name = "TextBoxSubst"
        Me.TextBoxSubst.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxSubst.Size = New System.Drawing.Size(519, 77)
        Me.TextBoxSubst.TabIndex = 13
        Me.TextBoxSubst.WordWrap = False
        '
        'TextBoxTest
        '
        Me.TextBoxTest.AcceptsTab = True
        Me.TextBoxTest.AllowDrop = True
        Me.TextBoxTest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBoxTest.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxTest.Location = New System.Drawing.Point(7, 15)
        Me.TextBoxTest.Multiline = True
        Me.TextBoxTest.Name = "TextBoxTest"
        Me.TextBoxTest.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxTest.Size = New System.Drawing.Size(519, 51)
        Me.TextBoxTest.TabIndex = 21
        '
        'TextBoxTestAns
        '
        Me.TextBoxTestAns.AcceptsTab = True
        Me.TextBoxTestAns.AllowDrop = True
        Me.TextBoxTestAns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBoxTestAns.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxTestAns.Location = New System.Drawing.Point(7, 14)
        Me.TextBoxTestAns.Multiline = True
        Me.TextBoxTestAns.Name = "TextBoxTestAns"
        Me.TextBoxTestAns.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxTestAns.Size = New System.Drawing.Size(519, 43)
        Me.TextBoxTestAns.TabIndex = 30
        '
        'frm2StringSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 546)
        Me.Controls.Add(Me.TssBar_Panel)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.MinimumSize = New System.Drawing.Size(800, 580)
        Me.Name = "frm2StringSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form1"
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.SplitContainerRight.Panel1.ResumeLayout(False)
        Me.SplitContainerRight.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRight.ResumeLayout(False)
        Me.SplitContainerRightUpDown.Panel1.ResumeLayout(False)
        Me.SplitContainerRightUpDown.Panel1.PerformLayout()
        Me.SplitContainerRightUpDown.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerRightUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRightUpDown.ResumeLayout(False)
        Me.GroupBoxSearc.ResumeLayout(False)
        Me.GroupBoxSearc.PerformLayout()
        Me.GroupBoxSubst.ResumeLayout(False)
        Me.GroupBoxSubst.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBoxTest.ResumeLayout(False)
        Me.GroupBoxTest.PerformLayout()
        Me.GroupBoxTestAns.ResumeLayout(False)
        Me.GroupBoxTestAns.PerformLayout()
        Me.GroupBoxList.ResumeLayout(False)
        Me.GroupBoxList.PerformLayout()
        Me.TssBar_Panel.ResumeLayout(False)
        Me.TssBar_Panel.PerformLayout()
        Me.ContextMenuStripPattern.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
