<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmWait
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
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ButtonCansel = New System.Windows.Forms.Button()
        Me.LabelNokori1 = New System.Windows.Forms.Label()
        Me.LabelNokori2 = New System.Windows.Forms.Label()
        Me.LabelMultiThread = New System.Windows.Forms.Label()
        Me.LabelMessage = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelTitle
        '
        Me.LabelTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.LabelTitle.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelTitle.Location = New System.Drawing.Point(12, 9)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(263, 27)
        Me.LabelTitle.TabIndex = 0
        Me.LabelTitle.Text = "しばらくお待ちください"
        Me.LabelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Green
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 45)
        Me.ProgressBar1.MarqueeAnimationSpeed = 0
        Me.ProgressBar1.Maximum = 0
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(380, 27)
        Me.ProgressBar1.TabIndex = 1
        '
        'ButtonCansel
        '
        Me.ButtonCansel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonCansel.Location = New System.Drawing.Point(292, 9)
        Me.ButtonCansel.Name = "ButtonCansel"
        Me.ButtonCansel.Size = New System.Drawing.Size(94, 27)
        Me.ButtonCansel.TabIndex = 0
        Me.ButtonCansel.Text = "キャンセル"
        Me.ButtonCansel.UseVisualStyleBackColor = False
        Me.ButtonCansel.Visible = False
        '
        'LabelNokori1
        '
        Me.LabelNokori1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelNokori1.Location = New System.Drawing.Point(8, 75)
        Me.LabelNokori1.Name = "LabelNokori1"
        Me.LabelNokori1.Size = New System.Drawing.Size(54, 16)
        Me.LabelNokori1.TabIndex = 4
        Me.LabelNokori1.Text = "残り時間"
        Me.LabelNokori1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNokori2
        '
        Me.LabelNokori2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelNokori2.Location = New System.Drawing.Point(68, 75)
        Me.LabelNokori2.Name = "LabelNokori2"
        Me.LabelNokori2.Size = New System.Drawing.Size(167, 16)
        Me.LabelNokori2.TabIndex = 5
        Me.LabelNokori2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMultiThread
        '
        Me.LabelMultiThread.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMultiThread.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelMultiThread.Location = New System.Drawing.Point(227, 75)
        Me.LabelMultiThread.Name = "LabelMultiThread"
        Me.LabelMultiThread.Size = New System.Drawing.Size(161, 16)
        Me.LabelMultiThread.TabIndex = 6
        Me.LabelMultiThread.Text = "MultiThread(CPU x 99)"
        Me.LabelMultiThread.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelMultiThread.Visible = False
        '
        'LabelMessage
        '
        Me.LabelMessage.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelMessage.Location = New System.Drawing.Point(8, 92)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(380, 16)
        Me.LabelMessage.TabIndex = 7
        Me.LabelMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmWait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(397, 120)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelMessage)
        Me.Controls.Add(Me.LabelMultiThread)
        Me.Controls.Add(Me.LabelNokori2)
        Me.Controls.Add(Me.LabelNokori1)
        Me.Controls.Add(Me.ButtonCansel)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.LabelTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmWait"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LabelTitle As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents ButtonCansel As Button
    Friend WithEvents LabelNokori1 As Label
    Friend WithEvents LabelNokori2 As Label
    Friend WithEvents LabelMultiThread As Label
    Friend WithEvents LabelMessage As Label
End Class
