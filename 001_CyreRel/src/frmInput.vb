Public Class frmInput
    Public Event OnOk(ByVal value As String)
    Public Event OnAbort()
    Public Event OnWordChange(ByVal value As String)

    ''' <summary>
    ''' Applies one touch-keyboard key: RET appends a line break, CLR empties the box, &lt; drops
    ''' the last character or line break, anything else is appended.
    ''' </summary>
    Sub Key(ByVal value As String)
        If value = "RET" Then
            value = vbCrLf
        End If
        If value = "CLR" Then
            txtInput.Text = ""
        ElseIf value = "<" Then
            ' On empty text the length is -1, so Substring throws and the empty Catch leaves the
            ' box empty.
            Try
                txtInput.Text = txtInput.Text.Substring(0, txtInput.Text.Length - If(txtInput.Text.EndsWith(vbCrLf), 2, 1))
            Catch
            End Try
        Else
            txtInput.Text &= value
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent OnAbort()
        Me.Visible = False
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        RaiseEvent OnOk(Me.txtInput.Text)
        Me.Visible = False
    End Sub

    Private Sub txtInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInput.TextChanged
        RaiseEvent OnWordChange(txtInput.Text)
    End Sub
End Class
