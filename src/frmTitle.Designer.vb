<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTitle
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
        Me.LabelTitle2 = New System.Windows.Forms.Label
        Me.LabelTitle1 = New System.Windows.Forms.Label
        Me.LabelTitle3 = New System.Windows.Forms.Label
        Me.LabelU = New System.Windows.Forms.Label
        Me.LabelD = New System.Windows.Forms.Label
        Me.LabelL = New System.Windows.Forms.Label
        Me.LabelR = New System.Windows.Forms.Label
        Me.SuspendLayout()
        'LabelTitle2
        Me.LabelTitle2.Font = New System.Drawing.Font("メイリオ", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTitle2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelTitle2.Location = New System.Drawing.Point(17, 39)
        Me.LabelTitle2.Name = "LabelTitle2"
        Me.LabelTitle2.Size = New System.Drawing.Size(632, 28)
        Me.LabelTitle2.TabIndex = 2
        Me.LabelTitle2.Text = "Text Search and Substitute.net Version 5.xx"
        Me.LabelTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabelTitle1
        Me.LabelTitle1.AutoSize = True
        Me.LabelTitle1.Font = New System.Drawing.Font("メイリオ", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTitle1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelTitle1.Location = New System.Drawing.Point(17, 10)
        Me.LabelTitle1.Name = "LabelTitle1"
        Me.LabelTitle1.Size = New System.Drawing.Size(632, 36)
        Me.LabelTitle1.TabIndex = 4
        Me.LabelTitle1.Text = "複数のHTML&&テキストファイルを一括置換 TextSS.net"
        Me.LabelTitle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'LabelTitle3
        Me.LabelTitle3.Font = New System.Drawing.Font("メイリオ", 12.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTitle3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LabelTitle3.Location = New System.Drawing.Point(17, 68)
        Me.LabelTitle3.Name = "LabelTitle3"
        Me.LabelTitle3.Size = New System.Drawing.Size(632, 28)
        Me.LabelTitle3.TabIndex = 5
        Me.LabelTitle3.Text = "99th Anniversary. Copyright 1998-2022 By Zenrorex-Y"
        Me.LabelTitle3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LabelU
        Me.LabelU.BackColor = System.Drawing.Color.White
        Me.LabelU.Location = New System.Drawing.Point(0, 0)
        Me.LabelU.Name = "LabelU"
        Me.LabelU.Size = New System.Drawing.Size(669, 4)
        Me.LabelU.TabIndex = 6
        'LabelD
        Me.LabelD.BackColor = System.Drawing.Color.White
        Me.LabelD.Location = New System.Drawing.Point(0, 101)
        Me.LabelD.Name = "LabelD"
        Me.LabelD.Size = New System.Drawing.Size(669, 4)
        Me.LabelD.TabIndex = 7
        'LabelL
        Me.LabelL.BackColor = System.Drawing.Color.White
        Me.LabelL.Location = New System.Drawing.Point(0, 0)
        Me.LabelL.Name = "LabelL"
        Me.LabelL.Size = New System.Drawing.Size(4, 105)
        Me.LabelL.TabIndex = 8
        'LabelR
        Me.LabelR.BackColor = System.Drawing.Color.White
        Me.LabelR.Location = New System.Drawing.Point(665, 0)
        Me.LabelR.Name = "LabelR"
        Me.LabelR.Size = New System.Drawing.Size(4, 105)
        Me.LabelR.TabIndex = 9
        'frmTitle
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(669, 105)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelR)
        Me.Controls.Add(Me.LabelL)
        Me.Controls.Add(Me.LabelD)
        Me.Controls.Add(Me.LabelU)
        Me.Controls.Add(Me.LabelTitle2)
        Me.Controls.Add(Me.LabelTitle3)
        Me.Controls.Add(Me.LabelTitle1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(669, 105)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(669, 105)
        Me.Name = "frmTitle"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelTitle2 As System.Windows.Forms.Label
    Friend WithEvents LabelTitle1 As System.Windows.Forms.Label
    Friend WithEvents LabelTitle3 As System.Windows.Forms.Label
    Friend WithEvents LabelU As System.Windows.Forms.Label
    Friend WithEvents LabelD As System.Windows.Forms.Label
    Friend WithEvents LabelL As System.Windows.Forms.Label
    Friend WithEvents LabelR As System.Windows.Forms.Label
End Class
