''' <summary>
''' エラーダイアログ
''' </summary>
Public Class frmError
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    Private Sub frmError_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Show the shared application title with a fatal-error suffix.
        Me.Text = TextSSnet_FormTitle() & " - 致命的エラー"
    End Sub

    ''' <summary>
    ''' OKクリック
    ''' </summary>
    Private Sub ButtonOk_Click(sender As Object, e As EventArgs) Handles ButtonOk.Click
        ' The control box is hidden, so this button is the only way to dismiss the dialog.
        Me.Close()
    End Sub
End Class
