<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAssist
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TextBoxHelp = New System.Windows.Forms.TextBox()
        Me.PanelBin = New System.Windows.Forms.Panel()
        Me.ComboBoxBinCodeType = New System.Windows.Forms.ComboBox()
        Me.LabelBinCodeType = New System.Windows.Forms.Label()
        Me.ButtonBinPaste = New System.Windows.Forms.Button()
        Me.ButtonBinCnv = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxAfter = New System.Windows.Forms.TextBox()
        Me.TextBoxBefore = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxBinType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelBin.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxHelp
        '
        Me.TextBoxHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxHelp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.3!)
        Me.TextBoxHelp.Location = New System.Drawing.Point(0, 151)
        Me.TextBoxHelp.Multiline = True
        Me.TextBoxHelp.Name = "TextBoxHelp"
        Me.TextBoxHelp.ReadOnly = True
        Me.TextBoxHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxHelp.Size = New System.Drawing.Size(484, 112)
        Me.TextBoxHelp.TabIndex = 6
        Me.TextBoxHelp.TabStop = False
        Me.TextBoxHelp.WordWrap = False
        '
        'PanelBin
        '
        Me.PanelBin.Controls.Add(Me.ComboBoxBinCodeType)
        Me.PanelBin.Controls.Add(Me.LabelBinCodeType)
        Me.PanelBin.Controls.Add(Me.ButtonBinPaste)
        Me.PanelBin.Controls.Add(Me.ButtonBinCnv)
        Me.PanelBin.Controls.Add(Me.Label4)
        Me.PanelBin.Controls.Add(Me.TextBoxAfter)
        Me.PanelBin.Controls.Add(Me.TextBoxBefore)
        Me.PanelBin.Controls.Add(Me.Label3)
        Me.PanelBin.Controls.Add(Me.ComboBoxBinType)
        Me.PanelBin.Controls.Add(Me.Label1)
        Me.PanelBin.Location = New System.Drawing.Point(0, 0)
        Me.PanelBin.Name = "PanelBin"
        Me.PanelBin.Size = New System.Drawing.Size(484, 151)
        Me.PanelBin.TabIndex = 2
        '
        'ComboBoxBinCodeType
        '
        Me.ComboBoxBinCodeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBinCodeType.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxBinCodeType.FormattingEnabled = True
        Me.ComboBoxBinCodeType.Location = New System.Drawing.Point(287, 6)
        Me.ComboBoxBinCodeType.Name = "ComboBoxBinCodeType"
        Me.ComboBoxBinCodeType.Size = New System.Drawing.Size(185, 20)
        Me.ComboBoxBinCodeType.TabIndex = 1
        '
        'LabelBinCodeType
        '
        Me.LabelBinCodeType.AutoSize = True
        Me.LabelBinCodeType.Location = New System.Drawing.Point(219, 9)
        Me.LabelBinCodeType.Name = "LabelBinCodeType"
        Me.LabelBinCodeType.Size = New System.Drawing.Size(62, 12)
        Me.LabelBinCodeType.TabIndex = 12
        Me.LabelBinCodeType.Text = "コードページ"
        '
        'ButtonBinPaste
        '
        Me.ButtonBinPaste.Location = New System.Drawing.Point(145, 128)
        Me.ButtonBinPaste.Name = "ButtonBinPaste"
        Me.ButtonBinPaste.Size = New System.Drawing.Size(169, 21)
        Me.ButtonBinPaste.TabIndex = 5
        Me.ButtonBinPaste.Text = "変換結果を検索側に貼り付け"
        Me.ButtonBinPaste.UseVisualStyleBackColor = True
        '
        'ButtonBinCnv
        '
        Me.ButtonBinCnv.Location = New System.Drawing.Point(67, 128)
        Me.ButtonBinCnv.Name = "ButtonBinCnv"
        Me.ButtonBinCnv.Size = New System.Drawing.Size(72, 21)
        Me.ButtonBinCnv.TabIndex = 4
        Me.ButtonBinCnv.Text = "変換"
        Me.ButtonBinCnv.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "変換後"
        '
        'TextBoxAfter
        '
        Me.TextBoxAfter.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxAfter.Location = New System.Drawing.Point(67, 80)
        Me.TextBoxAfter.Multiline = True
        Me.TextBoxAfter.Name = "TextBoxAfter"
        Me.TextBoxAfter.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxAfter.Size = New System.Drawing.Size(405, 45)
        Me.TextBoxAfter.TabIndex = 3
        '
        'TextBoxBefore
        '
        Me.TextBoxBefore.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxBefore.Location = New System.Drawing.Point(67, 30)
        Me.TextBoxBefore.Multiline = True
        Me.TextBoxBefore.Name = "TextBoxBefore"
        Me.TextBoxBefore.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxBefore.Size = New System.Drawing.Size(405, 45)
        Me.TextBoxBefore.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "変換元"
        '
        'ComboBoxBinType
        '
        Me.ComboBoxBinType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBinType.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxBinType.FormattingEnabled = True
        Me.ComboBoxBinType.Location = New System.Drawing.Point(67, 6)
        Me.ComboBoxBinType.Name = "ComboBoxBinType"
        Me.ComboBoxBinType.Size = New System.Drawing.Size(136, 20)
        Me.ComboBoxBinType.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "変換方法"
        '
        'frmAssist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 262)
        Me.Controls.Add(Me.TextBoxHelp)
        Me.Controls.Add(Me.PanelBin)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(500, 300)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "frmAssist"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.PanelBin.ResumeLayout(False)
        Me.PanelBin.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxHelp As TextBox
    Friend WithEvents PanelBin As Panel
    Friend WithEvents ComboBoxBinType As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxAfter As TextBox
    Friend WithEvents TextBoxBefore As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ButtonBinPaste As Button
    Friend WithEvents ButtonBinCnv As Button
    Friend WithEvents LabelBinCodeType As Label
    Friend WithEvents ComboBoxBinCodeType As ComboBox
End Class
