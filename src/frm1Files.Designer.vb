Partial Class frm1Files
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PanelTitle = New System.Windows.Forms.Panel()
        Me.LabelTitle3 = New System.Windows.Forms.Label()
        Me.LabelTitle2 = New System.Windows.Forms.Label()
        Me.LabelTitle1 = New System.Windows.Forms.Label()
        Me.ButtonSite = New System.Windows.Forms.Button()
        Me.ButtonSpecialOperation = New System.Windows.Forms.Button()
        Me.ButtonRestoration = New System.Windows.Forms.Button()
        Me.ButtonBackup = New System.Windows.Forms.Button()
        Me.CheckedListBoxOption = New System.Windows.Forms.CheckedListBox()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.ButtonExtensionLoad = New System.Windows.Forms.Button()
        Me.ButtonExtensionSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxExtension = New System.Windows.Forms.ComboBox()
        Me.ButtonFile = New System.Windows.Forms.Button()
        Me.ButtonFolder = New System.Windows.Forms.Button()
        Me.LabelBate = New System.Windows.Forms.Label()
        Me.ConMenu_FileTssOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_FileRelationOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_FileNotePadOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_FileUserApp1Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator_01 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStripFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConMenu_FileUserApp2Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_FolderOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator_02 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConMenu_BakFileTssOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_BakFileNotePadOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_BakFileRelationOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_BakFileUserApp1Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_BakFileUserApp2Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator_03 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConMenu_WinMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator_04 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConMenu_AllBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_SelectBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator_05 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConMenu_AllRestoration = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_SelectRestoration = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator_06 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConMenu_Export = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator_08 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConMenu_SelectListClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator_09 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConMenu_ChkAllOn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_ChkAllOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConMenu_ChkAllOnXor = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelFileList = New System.Windows.Forms.Label()
        Me.LabelFileCount = New System.Windows.Forms.Label()
        Me.TssBar_Panel = New System.Windows.Forms.Panel()
        Me.TssBar_ButtonSetting = New System.Windows.Forms.Button()
        Me.TssBar_ButtonNext = New System.Windows.Forms.Button()
        Me.TssBar_ButtonHelp = New System.Windows.Forms.Button()
        Me.TssBar_ButtonBack = New System.Windows.Forms.Button()
        Me.TssBar_LabelComment1 = New System.Windows.Forms.Label()
        Me.TssBar_LabelEncMode = New System.Windows.Forms.Label()
        Me.TssBar_LabelTextEnc = New System.Windows.Forms.Label()
        Me.TimerWaitBerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListViewFiles = New System.Windows.Forms.ListView()
        Me.TabControlPreview = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.WebView2 = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.LabelColorHelp1 = New System.Windows.Forms.Label()
        Me.LabelColorHelp2 = New System.Windows.Forms.Label()
        Me.LabelColorHelp3 = New System.Windows.Forms.Label()
        Me.LabelColorHelp4 = New System.Windows.Forms.Label()
        Me.LabelColorHelp5 = New System.Windows.Forms.Label()
        Me.LabelColorHelp = New System.Windows.Forms.Label()
        Me.ToolStripSeparator_07 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConMenu_Inport = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBoxPreview = New TextBoxEnterMark()
        Me.GroupBox1.SuspendLayout()
        Me.PanelTitle.SuspendLayout()
        Me.ContextMenuStripFile.SuspendLayout()
        Me.TssBar_Panel.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControlPreview.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.WebView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.PanelTitle)
        Me.GroupBox1.Controls.Add(Me.ButtonSite)
        Me.GroupBox1.Controls.Add(Me.ButtonSpecialOperation)
        Me.GroupBox1.Controls.Add(Me.ButtonRestoration)
        Me.GroupBox1.Controls.Add(Me.ButtonBackup)
        Me.GroupBox1.Controls.Add(Me.CheckedListBoxOption)
        Me.GroupBox1.Controls.Add(Me.ButtonClear)
        Me.GroupBox1.Controls.Add(Me.ButtonExtensionLoad)
        Me.GroupBox1.Controls.Add(Me.ButtonExtensionSave)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ComboBoxExtension)
        Me.GroupBox1.Controls.Add(Me.ButtonFile)
        Me.GroupBox1.Controls.Add(Me.ButtonFolder)
        Me.GroupBox1.Controls.Add(Me.LabelBate)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(774, 110)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索と置換の対象ファイルリストの操作"
        '
        'PanelTitle
        '
        Me.PanelTitle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PanelTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.PanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelTitle.Controls.Add(Me.LabelTitle3)
        Me.PanelTitle.Controls.Add(Me.LabelTitle2)
        Me.PanelTitle.Controls.Add(Me.LabelTitle1)
        Me.PanelTitle.Location = New System.Drawing.Point(1000, 17)
        Me.PanelTitle.Name = "PanelTitle"
        Me.PanelTitle.Size = New System.Drawing.Size(299, 78)
        Me.PanelTitle.TabIndex = 17
        Me.PanelTitle.Visible = False
        '
        'LabelTitle3
        '
        Me.LabelTitle3.AutoSize = True
        Me.LabelTitle3.Font = New System.Drawing.Font("メイリオ", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTitle3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelTitle3.Location = New System.Drawing.Point(10, 52)
        Me.LabelTitle3.Name = "LabelTitle3"
        Me.LabelTitle3.Size = New System.Drawing.Size(270, 20)
        Me.LabelTitle3.TabIndex = 7
        Me.LabelTitle3.Text = "Copyright 1998-2022 By Zenrorex-Y"
        Me.LabelTitle3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTitle2
        '
        Me.LabelTitle2.AutoSize = True
        Me.LabelTitle2.Font = New System.Drawing.Font("メイリオ", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTitle2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelTitle2.Location = New System.Drawing.Point(25, 36)
        Me.LabelTitle2.Name = "LabelTitle2"
        Me.LabelTitle2.Size = New System.Drawing.Size(234, 20)
        Me.LabelTitle2.TabIndex = 6
        Me.LabelTitle2.Text = "Text Search and Substitute .NET"
        Me.LabelTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTitle1
        '
        Me.LabelTitle1.AutoSize = True
        Me.LabelTitle1.Font = New System.Drawing.Font("メイリオ", 24.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTitle1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelTitle1.Location = New System.Drawing.Point(0, 0)
        Me.LabelTitle1.Name = "LabelTitle1"
        Me.LabelTitle1.Size = New System.Drawing.Size(291, 48)
        Me.LabelTitle1.TabIndex = 5
        Me.LabelTitle1.Text = "TextSS.net 5.00"
        Me.LabelTitle1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonSite
        '
        Me.ButtonSite.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonSite.Location = New System.Drawing.Point(657, 48)
        Me.ButtonSite.Name = "ButtonSite"
        Me.ButtonSite.Size = New System.Drawing.Size(90, 28)
        Me.ButtonSite.TabIndex = 10
        Me.ButtonSite.Text = "公式サイト"
        Me.ButtonSite.UseVisualStyleBackColor = True
        '
        'ButtonSpecialOperation
        '
        Me.ButtonSpecialOperation.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonSpecialOperation.Location = New System.Drawing.Point(657, 15)
        Me.ButtonSpecialOperation.Name = "ButtonSpecialOperation"
        Me.ButtonSpecialOperation.Size = New System.Drawing.Size(90, 28)
        Me.ButtonSpecialOperation.TabIndex = 9
        Me.ButtonSpecialOperation.Text = "特殊操作"
        Me.ButtonSpecialOperation.UseVisualStyleBackColor = True
        '
        'ButtonRestoration
        '
        Me.ButtonRestoration.Location = New System.Drawing.Point(352, 69)
        Me.ButtonRestoration.Name = "ButtonRestoration"
        Me.ButtonRestoration.Size = New System.Drawing.Size(50, 28)
        Me.ButtonRestoration.TabIndex = 7
        Me.ButtonRestoration.Text = "復元"
        Me.ButtonRestoration.UseVisualStyleBackColor = True
        '
        'ButtonBackup
        '
        Me.ButtonBackup.Location = New System.Drawing.Point(268, 69)
        Me.ButtonBackup.Name = "ButtonBackup"
        Me.ButtonBackup.Size = New System.Drawing.Size(78, 28)
        Me.ButtonBackup.TabIndex = 6
        Me.ButtonBackup.Text = "バックアップ"
        Me.ButtonBackup.UseVisualStyleBackColor = True
        '
        'CheckedListBoxOption
        '
        Me.CheckedListBoxOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBoxOption.CheckOnClick = True
        Me.CheckedListBoxOption.FormattingEnabled = True
        Me.CheckedListBoxOption.Location = New System.Drawing.Point(421, 15)
        Me.CheckedListBoxOption.Name = "CheckedListBoxOption"
        Me.CheckedListBoxOption.ScrollAlwaysVisible = True
        Me.CheckedListBoxOption.Size = New System.Drawing.Size(219, 88)
        Me.CheckedListBoxOption.TabIndex = 8
        '
        'ButtonClear
        '
        Me.ButtonClear.Location = New System.Drawing.Point(200, 69)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(50, 28)
        Me.ButtonClear.TabIndex = 5
        Me.ButtonClear.Text = "クリア"
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'ButtonExtensionLoad
        '
        Me.ButtonExtensionLoad.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonExtensionLoad.Location = New System.Drawing.Point(145, 17)
        Me.ButtonExtensionLoad.Name = "ButtonExtensionLoad"
        Me.ButtonExtensionLoad.Size = New System.Drawing.Size(35, 18)
        Me.ButtonExtensionLoad.TabIndex = 2
        Me.ButtonExtensionLoad.Text = "削除"
        Me.ButtonExtensionLoad.UseVisualStyleBackColor = True
        '
        'ButtonExtensionSave
        '
        Me.ButtonExtensionSave.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonExtensionSave.Location = New System.Drawing.Point(106, 17)
        Me.ButtonExtensionSave.Name = "ButtonExtensionSave"
        Me.ButtonExtensionSave.Size = New System.Drawing.Size(35, 18)
        Me.ButtonExtensionSave.TabIndex = 1
        Me.ButtonExtensionSave.Text = "登録"
        Me.ButtonExtensionSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "拡張子（入力可能）"
        '
        'ComboBoxExtension
        '
        Me.ComboBoxExtension.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxExtension.FormattingEnabled = True
        Me.ComboBoxExtension.Location = New System.Drawing.Point(8, 37)
        Me.ComboBoxExtension.Name = "ComboBoxExtension"
        Me.ComboBoxExtension.Size = New System.Drawing.Size(395, 21)
        Me.ComboBoxExtension.TabIndex = 0
        '
        'ButtonFile
        '
        Me.ButtonFile.Location = New System.Drawing.Point(104, 69)
        Me.ButtonFile.Name = "ButtonFile"
        Me.ButtonFile.Size = New System.Drawing.Size(90, 28)
        Me.ButtonFile.TabIndex = 4
        Me.ButtonFile.Text = "ファイル追加"
        Me.ButtonFile.UseVisualStyleBackColor = True
        '
        'ButtonFolder
        '
        Me.ButtonFolder.AutoSize = True
        Me.ButtonFolder.Location = New System.Drawing.Point(8, 69)
        Me.ButtonFolder.Name = "ButtonFolder"
        Me.ButtonFolder.Size = New System.Drawing.Size(90, 28)
        Me.ButtonFolder.TabIndex = 3
        Me.ButtonFolder.Text = "フォルダ追加"
        Me.ButtonFolder.UseVisualStyleBackColor = True
        '
        'LabelBate
        '
        Me.LabelBate.BackColor = System.Drawing.SystemColors.Info
        Me.LabelBate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelBate.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LabelBate.Location = New System.Drawing.Point(209, 13)
        Me.LabelBate.Name = "LabelBate"
        Me.LabelBate.Size = New System.Drawing.Size(193, 19)
        Me.LabelBate.TabIndex = 23
        Me.LabelBate.Text = "評価目的のベータ版"
        Me.LabelBate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelBate.Visible = False
        '
        'ConMenu_FileTssOpen
        '
        Me.ConMenu_FileTssOpen.Name = "ConMenu_FileTssOpen"
        Me.ConMenu_FileTssOpen.ShortcutKeyDisplayString = "T"
        Me.ConMenu_FileTssOpen.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_FileTssOpen.Text = "ファイルをTextSS.netで開く"
        '
        'ConMenu_FileRelationOpen
        '
        Me.ConMenu_FileRelationOpen.Name = "ConMenu_FileRelationOpen"
        Me.ConMenu_FileRelationOpen.ShortcutKeyDisplayString = "A"
        Me.ConMenu_FileRelationOpen.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_FileRelationOpen.Text = "ファイルを関連アプリケーションで開く"
        '
        'ConMenu_FileNotePadOpen
        '
        Me.ConMenu_FileNotePadOpen.Name = "ConMenu_FileNotePadOpen"
        Me.ConMenu_FileNotePadOpen.ShortcutKeyDisplayString = "N"
        Me.ConMenu_FileNotePadOpen.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_FileNotePadOpen.Text = "ファイルをメモ帳で開く"
        '
        'ConMenu_FileUserApp1Open
        '
        Me.ConMenu_FileUserApp1Open.Name = "ConMenu_FileUserApp1Open"
        Me.ConMenu_FileUserApp1Open.ShortcutKeyDisplayString = "P"
        Me.ConMenu_FileUserApp1Open.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_FileUserApp1Open.Text = "ファイルをユーザー指定のアプリケーション１で開く"
        '
        'ToolStripSeparator_01
        '
        Me.ToolStripSeparator_01.Name = "ToolStripSeparator_01"
        Me.ToolStripSeparator_01.Size = New System.Drawing.Size(334, 6)
        '
        'ContextMenuStripFile
        '
        Me.ContextMenuStripFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConMenu_FileTssOpen, Me.ConMenu_FileNotePadOpen, Me.ConMenu_FileRelationOpen, Me.ConMenu_FileUserApp1Open, Me.ConMenu_FileUserApp2Open, Me.ToolStripSeparator_01, Me.ConMenu_FolderOpen, Me.ToolStripSeparator_02, Me.ConMenu_BakFileTssOpen, Me.ConMenu_BakFileNotePadOpen, Me.ConMenu_BakFileRelationOpen, Me.ConMenu_BakFileUserApp1Open, Me.ConMenu_BakFileUserApp2Open, Me.ToolStripSeparator_03, Me.ConMenu_WinMerge, Me.ToolStripSeparator_04, Me.ConMenu_AllBackup, Me.ConMenu_SelectBackup, Me.ToolStripSeparator_05, Me.ConMenu_AllRestoration, Me.ConMenu_SelectRestoration, Me.ToolStripSeparator_06, Me.ConMenu_Export, Me.ToolStripSeparator_07, Me.ConMenu_Inport, Me.ToolStripSeparator_08, Me.ConMenu_SelectListClear, Me.ToolStripSeparator_09, Me.ConMenu_ChkAllOn, Me.ConMenu_ChkAllOff, Me.ConMenu_ChkAllOnXor})
        Me.ContextMenuStripFile.Name = "ContextMenuStrip"
        Me.ContextMenuStripFile.ShowImageMargin = False
        Me.ContextMenuStripFile.Size = New System.Drawing.Size(338, 564)
        Me.ContextMenuStripFile.TabStop = True
        '
        'ConMenu_FileUserApp2Open
        '
        Me.ConMenu_FileUserApp2Open.Name = "ConMenu_FileUserApp2Open"
        Me.ConMenu_FileUserApp2Open.ShortcutKeyDisplayString = "R"
        Me.ConMenu_FileUserApp2Open.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_FileUserApp2Open.Text = "ファイルをユーザー指定のアプリケーション２で開く"
        '
        'ConMenu_FolderOpen
        '
        Me.ConMenu_FolderOpen.Name = "ConMenu_FolderOpen"
        Me.ConMenu_FolderOpen.ShortcutKeyDisplayString = "F"
        Me.ConMenu_FolderOpen.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_FolderOpen.Text = "フォルダを開く"
        '
        'ToolStripSeparator_02
        '
        Me.ToolStripSeparator_02.Name = "ToolStripSeparator_02"
        Me.ToolStripSeparator_02.Size = New System.Drawing.Size(334, 6)
        '
        'ConMenu_BakFileTssOpen
        '
        Me.ConMenu_BakFileTssOpen.Name = "ConMenu_BakFileTssOpen"
        Me.ConMenu_BakFileTssOpen.ShortcutKeyDisplayString = "Shift+T"
        Me.ConMenu_BakFileTssOpen.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_BakFileTssOpen.Text = "バックアップをTextSS.netで開く"
        '
        'ConMenu_BakFileNotePadOpen
        '
        Me.ConMenu_BakFileNotePadOpen.Name = "ConMenu_BakFileNotePadOpen"
        Me.ConMenu_BakFileNotePadOpen.ShortcutKeyDisplayString = "Shift+N"
        Me.ConMenu_BakFileNotePadOpen.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_BakFileNotePadOpen.Text = "バックアップをメモ帳で開く"
        '
        'ConMenu_BakFileRelationOpen
        '
        Me.ConMenu_BakFileRelationOpen.Name = "ConMenu_BakFileRelationOpen"
        Me.ConMenu_BakFileRelationOpen.ShortcutKeyDisplayString = "Shift+A"
        Me.ConMenu_BakFileRelationOpen.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_BakFileRelationOpen.Text = "バックアップを関連アプリケーションで開く"
        '
        'ConMenu_BakFileUserApp1Open
        '
        Me.ConMenu_BakFileUserApp1Open.Name = "ConMenu_BakFileUserApp1Open"
        Me.ConMenu_BakFileUserApp1Open.ShortcutKeyDisplayString = "Shift+P"
        Me.ConMenu_BakFileUserApp1Open.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_BakFileUserApp1Open.Text = "バックアップをユーザー指定のアプリケーション１で開く"
        '
        'ConMenu_BakFileUserApp2Open
        '
        Me.ConMenu_BakFileUserApp2Open.Name = "ConMenu_BakFileUserApp2Open"
        Me.ConMenu_BakFileUserApp2Open.ShortcutKeyDisplayString = "Shift+R"
        Me.ConMenu_BakFileUserApp2Open.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_BakFileUserApp2Open.Text = "バックアップをユーザー指定のアプリケーション２で開く"
        '
        'ToolStripSeparator_03
        '
        Me.ToolStripSeparator_03.Name = "ToolStripSeparator_03"
        Me.ToolStripSeparator_03.Size = New System.Drawing.Size(334, 6)
        '
        'ConMenu_WinMerge
        '
        Me.ConMenu_WinMerge.Name = "ConMenu_WinMerge"
        Me.ConMenu_WinMerge.ShortcutKeyDisplayString = "W"
        Me.ConMenu_WinMerge.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_WinMerge.Text = "ファイルとバックアップをWinMergeで比較する"
        '
        'ToolStripSeparator_04
        '
        Me.ToolStripSeparator_04.Name = "ToolStripSeparator_04"
        Me.ToolStripSeparator_04.Size = New System.Drawing.Size(334, 6)
        '
        'ConMenu_AllBackup
        '
        Me.ConMenu_AllBackup.Name = "ConMenu_AllBackup"
        Me.ConMenu_AllBackup.ShortcutKeyDisplayString = "B"
        Me.ConMenu_AllBackup.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_AllBackup.Text = "すべてのファイル(チェックボックスがON)をバックアップする"
        '
        'ConMenu_SelectBackup
        '
        Me.ConMenu_SelectBackup.Name = "ConMenu_SelectBackup"
        Me.ConMenu_SelectBackup.ShortcutKeyDisplayString = "Shift+B"
        Me.ConMenu_SelectBackup.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_SelectBackup.Text = "選択しているファイルをバックアップする"
        '
        'ToolStripSeparator_05
        '
        Me.ToolStripSeparator_05.Name = "ToolStripSeparator_05"
        Me.ToolStripSeparator_05.Size = New System.Drawing.Size(334, 6)
        '
        'ConMenu_AllRestoration
        '
        Me.ConMenu_AllRestoration.Name = "ConMenu_AllRestoration"
        Me.ConMenu_AllRestoration.ShortcutKeyDisplayString = "U"
        Me.ConMenu_AllRestoration.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_AllRestoration.Text = "すべてのファイル(チェックボックスがON)を復元する"
        '
        'ConMenu_SelectRestoration
        '
        Me.ConMenu_SelectRestoration.Name = "ConMenu_SelectRestoration"
        Me.ConMenu_SelectRestoration.ShortcutKeyDisplayString = "Shift+U"
        Me.ConMenu_SelectRestoration.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_SelectRestoration.Text = "選択しているファイルを復元する"
        '
        'ToolStripSeparator_06
        '
        Me.ToolStripSeparator_06.Name = "ToolStripSeparator_06"
        Me.ToolStripSeparator_06.Size = New System.Drawing.Size(334, 6)
        '
        'ConMenu_Export
        '
        Me.ConMenu_Export.Name = "ConMenu_Export"
        Me.ConMenu_Export.ShortcutKeyDisplayString = "E"
        Me.ConMenu_Export.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_Export.Text = "ファイルリストをエクスポート(CSV形式)"
        '
        'ToolStripSeparator_08
        '
        Me.ToolStripSeparator_08.Name = "ToolStripSeparator_08"
        Me.ToolStripSeparator_08.Size = New System.Drawing.Size(334, 6)
        '
        'ConMenu_SelectListClear
        '
        Me.ConMenu_SelectListClear.Name = "ConMenu_SelectListClear"
        Me.ConMenu_SelectListClear.ShortcutKeyDisplayString = "DEL"
        Me.ConMenu_SelectListClear.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_SelectListClear.Text = "選択しているファイルをファイルリストから削除する"
        '
        'ToolStripSeparator_09
        '
        Me.ToolStripSeparator_09.Name = "ToolStripSeparator_09"
        Me.ToolStripSeparator_09.Size = New System.Drawing.Size(334, 6)
        '
        'ConMenu_ChkAllOn
        '
        Me.ConMenu_ChkAllOn.Name = "ConMenu_ChkAllOn"
        Me.ConMenu_ChkAllOn.ShortcutKeyDisplayString = "O"
        Me.ConMenu_ChkAllOn.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_ChkAllOn.Text = "すべてのチェックボックスをONにする"
        '
        'ConMenu_ChkAllOff
        '
        Me.ConMenu_ChkAllOff.Name = "ConMenu_ChkAllOff"
        Me.ConMenu_ChkAllOff.ShortcutKeyDisplayString = "Z"
        Me.ConMenu_ChkAllOff.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_ChkAllOff.Text = "すべてのチェックボックスをOFFにする"
        '
        'ConMenu_ChkAllOnXor
        '
        Me.ConMenu_ChkAllOnXor.Name = "ConMenu_ChkAllOnXor"
        Me.ConMenu_ChkAllOnXor.ShortcutKeyDisplayString = "X"
        Me.ConMenu_ChkAllOnXor.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_ChkAllOnXor.Text = "すべてのチェックボックスのON/OFFを反転させる"
        '
        'LabelFileList
        '
        Me.LabelFileList.AutoSize = True
        Me.LabelFileList.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFileList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelFileList.Location = New System.Drawing.Point(2, 121)
        Me.LabelFileList.Name = "LabelFileList"
        Me.LabelFileList.Size = New System.Drawing.Size(183, 13)
        Me.LabelFileList.TabIndex = 5
        Me.LabelFileList.Text = "検索と置換の対象ファイルリスト"
        '
        'LabelFileCount
        '
        Me.LabelFileCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelFileCount.Location = New System.Drawing.Point(185, 118)
        Me.LabelFileCount.Name = "LabelFileCount"
        Me.LabelFileCount.Size = New System.Drawing.Size(83, 18)
        Me.LabelFileCount.TabIndex = 6
        Me.LabelFileCount.Text = "0"
        Me.LabelFileCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TssBar_Panel
        '
        Me.TssBar_Panel.BackColor = System.Drawing.SystemColors.Highlight
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonSetting)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonNext)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonHelp)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_ButtonBack)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_LabelComment1)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_LabelEncMode)
        Me.TssBar_Panel.Controls.Add(Me.TssBar_LabelTextEnc)
        Me.TssBar_Panel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TssBar_Panel.Location = New System.Drawing.Point(0, 512)
        Me.TssBar_Panel.Name = "TssBar_Panel"
        Me.TssBar_Panel.Size = New System.Drawing.Size(792, 34)
        Me.TssBar_Panel.TabIndex = 8
        '
        'TssBar_ButtonSetting
        '
        Me.TssBar_ButtonSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_ButtonSetting.BackColor = System.Drawing.SystemColors.Control
        Me.TssBar_ButtonSetting.Location = New System.Drawing.Point(513, 3)
        Me.TssBar_ButtonSetting.Name = "TssBar_ButtonSetting"
        Me.TssBar_ButtonSetting.Size = New System.Drawing.Size(54, 28)
        Me.TssBar_ButtonSetting.TabIndex = 17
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
        Me.TssBar_ButtonNext.TabIndex = 20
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
        Me.TssBar_ButtonHelp.TabIndex = 18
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
        Me.TssBar_ButtonBack.TabIndex = 19
        Me.TssBar_ButtonBack.UseVisualStyleBackColor = False
        '
        'TssBar_LabelComment1
        '
        Me.TssBar_LabelComment1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_LabelComment1.BackColor = System.Drawing.SystemColors.Highlight
        Me.TssBar_LabelComment1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TssBar_LabelComment1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.TssBar_LabelComment1.Location = New System.Drawing.Point(166, 4)
        Me.TssBar_LabelComment1.Name = "TssBar_LabelComment1"
        Me.TssBar_LabelComment1.Size = New System.Drawing.Size(325, 27)
        Me.TssBar_LabelComment1.TabIndex = 2
        Me.TssBar_LabelComment1.Text = "TextSS.net Ver 5.00"
        Me.TssBar_LabelComment1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 140)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListViewFiles)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControlPreview)
        Me.SplitContainer1.Size = New System.Drawing.Size(792, 370)
        Me.SplitContainer1.SplitterDistance = 176
        Me.SplitContainer1.TabIndex = 12
        Me.SplitContainer1.TabStop = False
        '
        'ListViewFiles
        '
        Me.ListViewFiles.AllowDrop = True
        Me.ListViewFiles.CheckBoxes = True
        Me.ListViewFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewFiles.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListViewFiles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListViewFiles.FullRowSelect = True
        Me.ListViewFiles.GridLines = True
        Me.ListViewFiles.HideSelection = False
        Me.ListViewFiles.LabelWrap = False
        Me.ListViewFiles.Location = New System.Drawing.Point(0, 0)
        Me.ListViewFiles.Margin = New System.Windows.Forms.Padding(1)
        Me.ListViewFiles.MultiSelect = False
        Me.ListViewFiles.Name = "ListViewFiles"
        Me.ListViewFiles.Size = New System.Drawing.Size(790, 174)
        Me.ListViewFiles.TabIndex = 13
        Me.ListViewFiles.TabStop = False
        Me.ListViewFiles.UseCompatibleStateImageBehavior = False
        Me.ListViewFiles.View = System.Windows.Forms.View.Details
        '
        'TabControlPreview
        '
        Me.TabControlPreview.Controls.Add(Me.TabPage1)
        Me.TabControlPreview.Controls.Add(Me.TabPage2)
        Me.TabControlPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPreview.ItemSize = New System.Drawing.Size(120, 18)
        Me.TabControlPreview.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPreview.Multiline = True
        Me.TabControlPreview.Name = "TabControlPreview"
        Me.TabControlPreview.SelectedIndex = 0
        Me.TabControlPreview.Size = New System.Drawing.Size(790, 188)
        Me.TabControlPreview.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControlPreview.TabIndex = 14
        Me.TabControlPreview.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.WebView2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(782, 162)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ブラウザプレビュー"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'WebView2
        '
        Me.WebView2.CreationProperties = Nothing
        Me.WebView2.DefaultBackgroundColor = System.Drawing.Color.White
        Me.WebView2.Location = New System.Drawing.Point(454, 57)
        Me.WebView2.Name = "WebView2"
        Me.WebView2.Size = New System.Drawing.Size(168, 56)
        Me.WebView2.TabIndex = 0
        Me.WebView2.ZoomFactor = 1.0R
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TextBoxPreview)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(782, 162)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "テキストプレビュー"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'LabelColorHelp1
        '
        Me.LabelColorHelp1.AutoSize = True
        Me.LabelColorHelp1.BackColor = System.Drawing.SystemColors.Window
        Me.LabelColorHelp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelColorHelp1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelColorHelp1.Location = New System.Drawing.Point(340, 120)
        Me.LabelColorHelp1.Name = "LabelColorHelp1"
        Me.LabelColorHelp1.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.LabelColorHelp1.Size = New System.Drawing.Size(87, 18)
        Me.LabelColorHelp1.TabIndex = 14
        Me.LabelColorHelp1.Text = "置換前の状態"
        Me.LabelColorHelp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelColorHelp2
        '
        Me.LabelColorHelp2.AutoSize = True
        Me.LabelColorHelp2.BackColor = System.Drawing.SystemColors.Window
        Me.LabelColorHelp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelColorHelp2.ForeColor = System.Drawing.Color.Blue
        Me.LabelColorHelp2.Location = New System.Drawing.Point(433, 120)
        Me.LabelColorHelp2.Name = "LabelColorHelp2"
        Me.LabelColorHelp2.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.LabelColorHelp2.Size = New System.Drawing.Size(107, 18)
        Me.LabelColorHelp2.TabIndex = 15
        Me.LabelColorHelp2.Text = "保存した置換結果"
        Me.LabelColorHelp2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelColorHelp3
        '
        Me.LabelColorHelp3.AutoSize = True
        Me.LabelColorHelp3.BackColor = System.Drawing.SystemColors.Window
        Me.LabelColorHelp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelColorHelp3.ForeColor = System.Drawing.Color.Green
        Me.LabelColorHelp3.Location = New System.Drawing.Point(546, 120)
        Me.LabelColorHelp3.Name = "LabelColorHelp3"
        Me.LabelColorHelp3.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.LabelColorHelp3.Size = New System.Drawing.Size(127, 18)
        Me.LabelColorHelp3.TabIndex = 16
        Me.LabelColorHelp3.Text = "保存してない置換結果"
        Me.LabelColorHelp3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelColorHelp4
        '
        Me.LabelColorHelp4.AutoSize = True
        Me.LabelColorHelp4.BackColor = System.Drawing.SystemColors.Window
        Me.LabelColorHelp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelColorHelp4.ForeColor = System.Drawing.Color.Orange
        Me.LabelColorHelp4.Location = New System.Drawing.Point(679, 120)
        Me.LabelColorHelp4.Name = "LabelColorHelp4"
        Me.LabelColorHelp4.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.LabelColorHelp4.Size = New System.Drawing.Size(41, 18)
        Me.LabelColorHelp4.TabIndex = 17
        Me.LabelColorHelp4.Text = "警告"
        Me.LabelColorHelp4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelColorHelp5
        '
        Me.LabelColorHelp5.AutoSize = True
        Me.LabelColorHelp5.BackColor = System.Drawing.SystemColors.Window
        Me.LabelColorHelp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelColorHelp5.ForeColor = System.Drawing.Color.Red
        Me.LabelColorHelp5.Location = New System.Drawing.Point(727, 120)
        Me.LabelColorHelp5.Name = "LabelColorHelp5"
        Me.LabelColorHelp5.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.LabelColorHelp5.Size = New System.Drawing.Size(44, 18)
        Me.LabelColorHelp5.TabIndex = 18
        Me.LabelColorHelp5.Text = "エラー"
        Me.LabelColorHelp5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelColorHelp
        '
        Me.LabelColorHelp.AutoSize = True
        Me.LabelColorHelp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelColorHelp.Location = New System.Drawing.Point(273, 121)
        Me.LabelColorHelp.Name = "LabelColorHelp"
        Me.LabelColorHelp.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.LabelColorHelp.Size = New System.Drawing.Size(65, 16)
        Me.LabelColorHelp.TabIndex = 19
        Me.LabelColorHelp.Text = "色の説明"
        Me.LabelColorHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStripSeparator_07
        '
        Me.ToolStripSeparator_07.Name = "ToolStripSeparator_07"
        Me.ToolStripSeparator_07.Size = New System.Drawing.Size(334, 6)
        '
        'ConMenu_Inport
        '
        Me.ConMenu_Inport.Name = "ConMenu_Inport"
        Me.ConMenu_Inport.ShortcutKeyDisplayString = "I"
        Me.ConMenu_Inport.Size = New System.Drawing.Size(337, 22)
        Me.ConMenu_Inport.Text = "ファイルリストにインポート(CSV形式)"
        '
        'TextBoxPreview
        '
        Me.TextBoxPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxPreview.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPreview.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxPreview.Location = New System.Drawing.Point(0, -1)
        Me.TextBoxPreview.Multiline = True
        Me.TextBoxPreview.Name = "TextBoxPreview"
        Me.TextBoxPreview.ReadOnly = True
        Me.TextBoxPreview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxPreview.Size = New System.Drawing.Size(782, 165)
        Me.TextBoxPreview.TabIndex = 16
        Me.TextBoxPreview.TabStop = False
        Me.TextBoxPreview.WordWrap = False
        '
        'frm1Files
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 546)
        Me.Controls.Add(Me.LabelColorHelp)
        Me.Controls.Add(Me.LabelColorHelp5)
        Me.Controls.Add(Me.LabelColorHelp4)
        Me.Controls.Add(Me.LabelColorHelp3)
        Me.Controls.Add(Me.LabelColorHelp2)
        Me.Controls.Add(Me.LabelColorHelp1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TssBar_Panel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LabelFileList)
        Me.Controls.Add(Me.LabelFileCount)
        Me.MinimumSize = New System.Drawing.Size(800, 579)
        Me.Name = "frm1Files"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelTitle.ResumeLayout(False)
        Me.PanelTitle.PerformLayout()
        Me.ContextMenuStripFile.ResumeLayout(False)
        Me.TssBar_Panel.ResumeLayout(False)
        Me.TssBar_Panel.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControlPreview.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.WebView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
