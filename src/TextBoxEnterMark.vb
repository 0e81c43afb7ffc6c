''' <summary>
''' Text box that, once the base control has handled window message 15, raises Painted with a
''' temporary Graphics for drawing over the control.
''' </summary>
Public Class TextBoxEnterMark
    Inherits TextBox

    Public Event Painted(ByVal sender As Object, ByVal e As PaintEventArgs)

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base handler runs first so that anything drawn in Painted handlers lands on top of
        ' the control's own drawing.
        MyBase.WndProc(m)
        If m.Msg = 15 Then
            Using g As Graphics = CreateGraphics()
                ' The clip rectangle is empty, and the Graphics is disposed once handlers return,
                ' so handlers must not keep it.
                RaiseEvent Painted(Me, New PaintEventArgs(g, New Rectangle()))
            End Using
        End If
    End Sub

End Class
