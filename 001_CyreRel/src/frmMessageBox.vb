''' <summary>
''' Keeps a single message form alive for reuse: closing it only hides it unless AllowExit is set,
''' and ShowMessage can start a countdown that shows the remaining ticks on the OK button and hides
''' the form when it runs out. ShowMessage and the timer share UnvisibleTime.
''' </summary>
Public Class frmMessageBox
    Private UnvisibleTime As Integer
    Public AllowExit As Boolean

    Public Sub ShowMessage(ByVal Message As String, Optional ByVal AutoUnvisibleSeconds As Integer = 10)
        lblMessage.Text = Message
        ' A countdown of an earlier message ends here.
        TimerUnvisible.Enabled = False
        btnOK.Text = "OK"

        ' Zero or a negative value leaves the message up until OK is pressed.
        If AutoUnvisibleSeconds > 0 Then
            UnvisibleTime = AutoUnvisibleSeconds

            TimerUnvisible.Enabled = True
        End If
        Me.Show()

        Dim OldVal As Boolean = Me.TopMost

        ' Switching TopMost on and back brings the form to the front without leaving it always on
        ' top.
        Me.TopMost = True
        Me.TopMost = OldVal
    End Sub

    Private Sub TimerUnvisible_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUnvisible.Tick
        btnOK.Text = "OK (" & UnvisibleTime & "s)"
        btnOK.Refresh()
        UnvisibleTime -= 1

        ' The button shows 10 down to 0 for a 10-second setting, and the form closes on the tick
        ' after it shows 0.
        If UnvisibleTime < 0 Then
            TimerUnvisible.Enabled = False
            Close()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The countdown stops too, so it does not close the hidden form later.
        TimerUnvisible.Enabled = False
        Close()
    End Sub

    Private Sub frmMessageBox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' While AllowExit is False, closing a visible form is turned into hiding it, so the same
        ' instance can be shown again.
        If AllowExit = False And Me.Visible = True Then
            e.Cancel = True
            Me.Visible = False

            Exit Sub
        End If
    End Sub
End Class
