<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpecialOperation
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
        Me.TabControlSpecialOperation = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TextBox3_ExtSub = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox3_ExtSrc = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonHelp_3 = New System.Windows.Forms.Button()
        Me.ButtonRun_3 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ButtonHelp_1 = New System.Windows.Forms.Button()
        Me.ButtonRun_1 = New System.Windows.Forms.Button()
        Me.ButtonFolder_1 = New System.Windows.Forms.Button()
        Me.CheckBox1_2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1_1 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListViewDir = New System.Windows.Forms.ListView()
        Me.LabelHideMes = New System.Windows.Forms.Label()
        Me.TabControlSpecialOperation.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlSpecialOperation
        '
        Me.TabControlSpecialOperation.Controls.Add(Me.TabPage3)
        Me.TabControlSpecialOperation.Controls.Add(Me.TabPage1)
        Me.TabControlSpecialOperation.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControlSpecialOperation.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControlSpecialOperation.ItemSize = New System.Drawing.Size(120, 19)
        Me.TabControlSpecialOperation.Location = New System.Drawing.Point(0, 0)
        Me.TabControlSpecialOperation.Name = "TabControlSpecialOperation"
        Me.TabControlSpecialOperation.SelectedIndex = 0
        Me.TabControlSpecialOperation.Size = New System.Drawing.Size(592, 141)
        Me.TabControlSpecialOperation.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControlSpecialOperation.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TextBox3_ExtSub)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.TextBox3_ExtSrc)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.ButtonHelp_3)
        Me.TabPage3.Controls.Add(Me.ButtonRun_3)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(584, 114)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "拡張子の置換"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TextBox3_ExtSub
        '
        Me.TextBox3_ExtSub.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3_ExtSub.Location = New System.Drawing.Point(290, 39)
        Me.TextBox3_ExtSub.Name = "TextBox3_ExtSub"
        Me.TextBox3_ExtSub.Size = New System.Drawing.Size(86, 20)
        Me.TextBox3_ExtSub.TabIndex = 2
        Me.TextBox3_ExtSub.Text = ".htM"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(213, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "置換拡張子"
        '
        'TextBox3_ExtSrc
        '
        Me.TextBox3_ExtSrc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3_ExtSrc.Location = New System.Drawing.Point(97, 39)
        Me.TextBox3_ExtSrc.Name = "TextBox3_ExtSrc"
        Me.TextBox3_ExtSrc.Size = New System.Drawing.Size(86, 20)
        Me.TextBox3_ExtSrc.TabIndex = 1
        Me.TextBox3_ExtSrc.Text = ".htm"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "検索拡張子"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(370, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "複数の拡張子を指定したり、ワイルドカードを指定することはできません。"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(305, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "拡張子は .htm のように . (ﾄﾞｯﾄ)を付けて入力してください。"
        '
        'ButtonHelp_3
        '
        Me.ButtonHelp_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonHelp_3.Location = New System.Drawing.Point(522, 6)
        Me.ButtonHelp_3.Name = "ButtonHelp_3"
        Me.ButtonHelp_3.Size = New System.Drawing.Size(54, 26)
        Me.ButtonHelp_3.TabIndex = 4
        Me.ButtonHelp_3.Text = "ﾍﾙﾌﾟ"
        Me.ButtonHelp_3.UseVisualStyleBackColor = True
        '
        'ButtonRun_3
        '
        Me.ButtonRun_3.AutoSize = True
        Me.ButtonRun_3.Location = New System.Drawing.Point(477, 83)
        Me.ButtonRun_3.Name = "ButtonRun_3"
        Me.ButtonRun_3.Size = New System.Drawing.Size(91, 25)
        Me.ButtonRun_3.TabIndex = 3
        Me.ButtonRun_3.Text = "置換を実行"
        Me.ButtonRun_3.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(288, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "ファイルリストに登録したファイルの拡張子を置換します。"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ButtonHelp_1)
        Me.TabPage1.Controls.Add(Me.ButtonRun_1)
        Me.TabPage1.Controls.Add(Me.ButtonFolder_1)
        Me.TabPage1.Controls.Add(Me.CheckBox1_2)
        Me.TabPage1.Controls.Add(Me.CheckBox1_1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(584, 114)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "バックアップの削除"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ButtonHelp_1
        '
        Me.ButtonHelp_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonHelp_1.Location = New System.Drawing.Point(522, 6)
        Me.ButtonHelp_1.Name = "ButtonHelp_1"
        Me.ButtonHelp_1.Size = New System.Drawing.Size(54, 26)
        Me.ButtonHelp_1.TabIndex = 5
        Me.ButtonHelp_1.Text = "ﾍﾙﾌﾟ"
        Me.ButtonHelp_1.UseVisualStyleBackColor = True
        '
        'ButtonRun_1
        '
        Me.ButtonRun_1.AutoSize = True
        Me.ButtonRun_1.Location = New System.Drawing.Point(477, 83)
        Me.ButtonRun_1.Name = "ButtonRun_1"
        Me.ButtonRun_1.Size = New System.Drawing.Size(91, 25)
        Me.ButtonRun_1.TabIndex = 4
        Me.ButtonRun_1.Text = "削除を実行"
        Me.ButtonRun_1.UseVisualStyleBackColor = True
        '
        'ButtonFolder_1
        '
        Me.ButtonFolder_1.AutoSize = True
        Me.ButtonFolder_1.Location = New System.Drawing.Point(380, 83)
        Me.ButtonFolder_1.Name = "ButtonFolder_1"
        Me.ButtonFolder_1.Size = New System.Drawing.Size(91, 25)
        Me.ButtonFolder_1.TabIndex = 3
        Me.ButtonFolder_1.Text = "フォルダを選択"
        Me.ButtonFolder_1.UseVisualStyleBackColor = True
        '
        'CheckBox1_2
        '
        Me.CheckBox1_2.AutoSize = True
        Me.CheckBox1_2.Checked = True
        Me.CheckBox1_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1_2.Location = New System.Drawing.Point(29, 52)
        Me.CheckBox1_2.Name = "CheckBox1_2"
        Me.CheckBox1_2.Size = New System.Drawing.Size(123, 17)
        Me.CheckBox1_2.TabIndex = 2
        Me.CheckBox1_2.Text = "ゴミ箱に移動させる"
        Me.CheckBox1_2.UseVisualStyleBackColor = True
        '
        'CheckBox1_1
        '
        Me.CheckBox1_1.AutoSize = True
        Me.CheckBox1_1.Checked = True
        Me.CheckBox1_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1_1.Location = New System.Drawing.Point(29, 32)
        Me.CheckBox1_1.Name = "CheckBox1_1"
        Me.CheckBox1_1.Size = New System.Drawing.Size(190, 17)
        Me.CheckBox1_1.TabIndex = 1
        Me.CheckBox1_1.Text = "サブフォルダのファイルも追加する"
        Me.CheckBox1_1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(324, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "選択したフォルダ内のバックアップ(拡張子 *.bak)を削除します。"
        '
        'ListViewDir
        '
        Me.ListViewDir.AllowDrop = True
        Me.ListViewDir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewDir.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListViewDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListViewDir.FullRowSelect = True
        Me.ListViewDir.GridLines = True
        Me.ListViewDir.HideSelection = False
        Me.ListViewDir.LabelWrap = False
        Me.ListViewDir.Location = New System.Drawing.Point(0, 141)
        Me.ListViewDir.Margin = New System.Windows.Forms.Padding(1)
        Me.ListViewDir.MultiSelect = False
        Me.ListViewDir.Name = "ListViewDir"
        Me.ListViewDir.Size = New System.Drawing.Size(592, 225)
        Me.ListViewDir.TabIndex = 50
        Me.ListViewDir.TabStop = False
        Me.ListViewDir.UseCompatibleStateImageBehavior = False
        Me.ListViewDir.View = System.Windows.Forms.View.Details
        Me.ListViewDir.Visible = False
        '
        'LabelHideMes
        '
        Me.LabelHideMes.AutoSize = True
        Me.LabelHideMes.Location = New System.Drawing.Point(12, 153)
        Me.LabelHideMes.Name = "LabelHideMes"
        Me.LabelHideMes.Size = New System.Drawing.Size(321, 12)
        Me.LabelHideMes.TabIndex = 51
        Me.LabelHideMes.Text = "結果はファイルリストに表示されるため、ここには何も表示されません。"
        Me.LabelHideMes.Visible = False
        '
        'frmSpecialOperation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 366)
        Me.Controls.Add(Me.ListViewDir)
        Me.Controls.Add(Me.TabControlSpecialOperation)
        Me.Controls.Add(Me.LabelHideMes)
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "frmSpecialOperation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.TabControlSpecialOperation.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabControlSpecialOperation As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents ListViewDir As ListView
    Friend WithEvents Label1 As Label
    Friend WithEvents CheckBox1_2 As CheckBox
    Friend WithEvents CheckBox1_1 As CheckBox
    Friend WithEvents ButtonRun_1 As Button
    Friend WithEvents ButtonFolder_1 As Button
    Friend WithEvents ButtonHelp_1 As Button
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents ButtonHelp_3 As Button
    Friend WithEvents ButtonRun_3 As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents LabelHideMes As Label
    Friend WithEvents TextBox3_ExtSub As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox3_ExtSrc As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
End Class
