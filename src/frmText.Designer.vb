<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmText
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelFileName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxCodePage = New System.Windows.Forms.ComboBox()
        Me.TssBar_ButtonHelp = New System.Windows.Forms.Button()
        Me.LabelCount = New System.Windows.Forms.Label()
        Me.LabelUtfBom = New System.Windows.Forms.Label()
        Me.CheckBoxScroll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox = New TextSS.net.TextBoxEnterMark()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ファイル名"
        '
        'LabelFileName
        '
        Me.LabelFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelFileName.BackColor = System.Drawing.SystemColors.Control
        Me.LabelFileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelFileName.Location = New System.Drawing.Point(77, 23)
        Me.LabelFileName.Name = "LabelFileName"
        Me.LabelFileName.Size = New System.Drawing.Size(701, 15)
        Me.LabelFileName.TabIndex = 2
        Me.LabelFileName.Text = "ファイル名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "コードページ"
        '
        'ComboBoxCodePage
        '
        Me.ComboBoxCodePage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCodePage.FormattingEnabled = True
        Me.ComboBoxCodePage.Location = New System.Drawing.Point(77, 44)
        Me.ComboBoxCodePage.Name = "ComboBoxCodePage"
        Me.ComboBoxCodePage.Size = New System.Drawing.Size(153, 20)
        Me.ComboBoxCodePage.TabIndex = 3
        '
        'TssBar_ButtonHelp
        '
        Me.TssBar_ButtonHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TssBar_ButtonHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TssBar_ButtonHelp.Location = New System.Drawing.Point(724, 46)
        Me.TssBar_ButtonHelp.Name = "TssBar_ButtonHelp"
        Me.TssBar_ButtonHelp.Size = New System.Drawing.Size(54, 26)
        Me.TssBar_ButtonHelp.TabIndex = 7
        Me.TssBar_ButtonHelp.Text = "ﾍﾙﾌﾟ"
        Me.TssBar_ButtonHelp.UseVisualStyleBackColor = True
        '
        'LabelCount
        '
        Me.LabelCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCount.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelCount.Location = New System.Drawing.Point(451, 45)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(267, 20)
        Me.LabelCount.TabIndex = 6
        Me.LabelCount.Text = "文字:#####  改行:#####"
        Me.LabelCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelUtfBom
        '
        Me.LabelUtfBom.AutoSize = True
        Me.LabelUtfBom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelUtfBom.Location = New System.Drawing.Point(236, 47)
        Me.LabelUtfBom.Name = "LabelUtfBom"
        Me.LabelUtfBom.Size = New System.Drawing.Size(52, 14)
        Me.LabelUtfBom.TabIndex = 4
        Me.LabelUtfBom.Text = "BOM有り"
        '
        'CheckBoxScroll
        '
        Me.CheckBoxScroll.AutoSize = True
        Me.CheckBoxScroll.Location = New System.Drawing.Point(324, 46)
        Me.CheckBoxScroll.Name = "CheckBoxScroll"
        Me.CheckBoxScroll.Size = New System.Drawing.Size(101, 16)
        Me.CheckBoxScroll.TabIndex = 5
        Me.CheckBoxScroll.Text = "横スクロールする"
        Me.CheckBoxScroll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Highlight
        Me.GroupBox1.Controls.Add(Me.CheckBoxScroll)
        Me.GroupBox1.Controls.Add(Me.LabelUtfBom)
        Me.GroupBox1.Controls.Add(Me.LabelCount)
        Me.GroupBox1.Controls.Add(Me.TssBar_ButtonHelp)
        Me.GroupBox1.Controls.Add(Me.ComboBoxCodePage)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.LabelFileName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 467)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(784, 75)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ファイルの操作"
        '
        'TextBox
        '
        Me.TextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox.BackColor = System.Drawing.Color.White
        Me.TextBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox.Location = New System.Drawing.Point(0, 0)
        Me.TextBox.Multiline = True
        Me.TextBox.Name = "TextBox"
        Me.TextBox.ReadOnly = True
        Me.TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox.Size = New System.Drawing.Size(784, 463)
        Me.TextBox.TabIndex = 0
        Me.TextBox.WordWrap = False
        '
        'frmText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 542)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBox)
        Me.MinimumSize = New System.Drawing.Size(800, 580)
        Me.Name = "frmText"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents LabelFileName As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxCodePage As ComboBox
    Friend WithEvents TssBar_ButtonHelp As Button
    Friend WithEvents LabelCount As Label
    Friend WithEvents LabelUtfBom As Label
    Friend WithEvents CheckBoxScroll As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBox As TextBoxEnterMark
End Class
