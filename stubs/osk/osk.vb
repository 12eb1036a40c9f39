' Stand-in for Windows' on-screen keyboard (osk.exe), a program of the Windows host. It only shows
' a keyboard window, so that the kiosk's "Windows Keyboard" option opens one; its keys type nothing.
Public Module modOsk
    Public Sub Main()
        Dim f As New Form With {.Text = "On-Screen Keyboard", .Width = 620, .Height = 160}
        Dim Keys As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        For Each c As Char In "QWERTZUIOPASDFGHJKLYXCVBNM"
            Keys.Controls.Add(New Button With {.Text = c, .Width = 40, .Height = 40})
        Next
        f.Controls.Add(Keys)
        Application.Run(f)
    End Sub
End Module
