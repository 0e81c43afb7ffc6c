<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKantan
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
        Me.GroupBoxFiles = New System.Windows.Forms.GroupBox()
        Me.RadioButtonHtml = New System.Windows.Forms.RadioButton()
        Me.RadioButtonText = New System.Windows.Forms.RadioButton()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBoxFiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxFiles
        '
        Me.GroupBoxFiles.Controls.Add(Me.RadioButtonHtml)
        Me.GroupBoxFiles.Controls.Add(Me.RadioButtonText)
        Me.GroupBoxFiles.Location = New System.Drawing.Point(12, 12)
        Me.GroupBoxFiles.Name = "GroupBoxFiles"
        Me.GroupBoxFiles.Size = New System.Drawing.Size(450, 80)
        Me.GroupBoxFiles.TabIndex = 0
        Me.GroupBoxFiles.TabStop = False
        Me.GroupBoxFiles.Text = "置換するファイルは主に"
        '
        'RadioButtonHtml
        '
        Me.RadioButtonHtml.AutoSize = True
        Me.RadioButtonHtml.Location = New System.Drawing.Point(16, 24)
        Me.RadioButtonHtml.Name = "RadioButtonHtml"
        Me.RadioButtonHtml.TabIndex = 0
        Me.RadioButtonHtml.Text = "HTML（Metaタグで文字コードを指定している）"
        Me.RadioButtonHtml.UseVisualStyleBackColor = True
        '
        'RadioButtonText
        '
        Me.RadioButtonText.AutoSize = True
        Me.RadioButtonText.Location = New System.Drawing.Point(16, 50)
        Me.RadioButtonText.Name = "RadioButtonText"
        Me.RadioButtonText.TabIndex = 1
        Me.RadioButtonText.Text = "テキスト（Metaタグがない）"
        Me.RadioButtonText.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(236, 104)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(110, 32)
        Me.ButtonOk.TabIndex = 1
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(352, 104)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(110, 32)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'frmKantan
        '
        Me.AcceptButton = Me.ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(474, 148)
        Me.Controls.Add(Me.GroupBoxFiles)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKantan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "かんたん設定"
        Me.GroupBoxFiles.ResumeLayout(False)
        Me.GroupBoxFiles.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBoxFiles As GroupBox
    Friend WithEvents RadioButtonHtml As RadioButton
    Friend WithEvents RadioButtonText As RadioButton
    Friend WithEvents ButtonOk As Button
    Friend WithEvents ButtonCancel As Button
End Class
