' Wait dialog that centres itself on its owner and lets the user cancel a running wait. Pressing
' Cancel pauses frm1Files' refresh timer and asks for confirmation, then restarts the timer and
' moves G_WaitTimeStart past the paused period before setting Gble_WaitBarCansel.
Imports System.Windows.Forms

Public Class frmWait
    Private Sub frmWait_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Dim Client As Drawing.Size

            Client = Me.ClientSize
            ' Needs Owner to be set; if it is not, the exception goes to mdlMain_Error. Example:
            ' an owner 800 wide and a form 300 wide gives an X offset of 250.
            Me.Location = New Point(Me.Owner.Location.X + ((Me.Owner.Width - Me.Width) \ 2), Me.Owner.Location.Y + ((Me.Owner.Height - Me.Height) \ 2))
            Me.ProgressBar1.Location = New Point((Client.Width - Me.ProgressBar1.Width) \ 2, Me.ProgressBar1.Location.Y)

        Catch ex As Exception
            mdlMain_Error(Me, ex, "ウェイトバー")
        End Try

    End Sub

    Private Sub ButtonCansel_Click(sender As Object, e As EventArgs) Handles ButtonCansel.Click
        Dim ret As Integer

        With frm1Files
            .TimerWaitBerRefresh.Stop()
        End With

        ' The mask keeps the tick count non-negative after it wraps.
        G_WaitTimeStop1 = Environment.TickCount And &H7FFFFFFF

        Gble_WaitMessageBox = True

        If G_WaitTaskbarProgress = True Then
            Try
                ' Modes 0 and 2 set the taskbar state on frm1Files and mode 1 on frm3Beginning;
                ' errors are ignored.
                Select Case G_WaitScreenMode
                    Case 0, 2
                        mdlWindows7API_TaskbarSetProgressState_Indeterminate(frm1Files.Handle) 'プログレスバー表示
                    Case 1
                        mdlWindows7API_TaskbarSetProgressState_Indeterminate(frm3Beginning.Handle) 'プログレスバー表示
                End Select
            Catch ex As Exception

            End Try
        End If

        ret = MsgBox("本当にキャンセルしますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, G_Title & LabelTitle.Text)
        If ret = MsgBoxResult.No Then
            ' This shifts the start time forward by the paused time. Example: start 1000, stop
            ' 5000, now 8000 gives 4000, so the elapsed time is still 4000.
            G_WaitTimeStart = (Environment.TickCount And &H7FFFFFFF) + (G_WaitTimeStart - G_WaitTimeStop1)

            With frm1Files
                .TimerWaitBerRefresh.Start()
            End With

            Gble_WaitBarCansel = False
            Gble_WaitMessageBox = False

        Else
            G_WaitTimeStart = G_WaitTimeStart + ((Environment.TickCount And &H7FFFFFFF) - G_WaitTimeStop1)

            With frm1Files
                .TimerWaitBerRefresh.Start()

            End With

            Gble_WaitBarCansel = True
            Gble_WaitMessageBox = False

        End If

    End Sub
End Class
