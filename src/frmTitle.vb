''' <summary>
''' Load stretches four edge labels to the form's full width or height, pinning the bottom and right
''' ones to the far edges.
''' </summary>
Public NotInheritable Class frmTitle
    Private Sub frmTitle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LabelU.Width = Me.Width
        Me.LabelD.Width = Me.Width
        Me.LabelD.Top = Me.Height - Me.LabelD.Height
        Me.LabelL.Height = Me.Height
        Me.LabelR.Height = Me.Height
        Me.LabelR.Left = Me.Width - Me.LabelR.Width
    End Sub

End Class
