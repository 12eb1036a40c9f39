' Keeps two public integers, a flags value and a virtual-key code, in step with two text boxes,
' and stores the box texts in per-user settings under the "KeyHook" section. Loading saved text in
' the constructor fires the TextChanged handlers, which set the fields. Closing while visible only
' hides the form, so the same instance and its values stay usable.
Imports CyreRel.TB.Math.modMath
Public Class frmKeyHook
    Public LParamFlags%
    Public lParamVkCode%

    Private Sub frmKeyHook_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.Visible = True Then
            e.Cancel = True
            Me.Visible = False
        End If

    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        txtLParam_Flags.Text = ""
        ' Clears the flags box and sets the key code to the integer value of Keys.VolumeUp.
        txtLParam_VkCode.Text = CInt(Keys.VolumeUp).ToString
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveSetting(Application.ProductName, "KeyHook", "LParam_Flags", txtLParam_Flags.Text)
        SaveSetting(Application.ProductName, "KeyHook", "LParam_VkCode", txtLParam_VkCode.Text)
    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        txtLParam_Flags.Text = GetSetting(Application.ProductName, "KeyHook", "LParam_Flags", txtLParam_Flags.Text)
        ' The designer text is the fallback when nothing has been saved yet.
        txtLParam_VkCode.Text = GetSetting(Application.ProductName, "KeyHook", "LParam_VkCode", txtLParam_VkCode.Text)
    End Sub

    Private Sub txtLParam_Flags_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLParam_Flags.TextChanged
        ' Runs on every edit, so the field always follows the box's current text.
        LParamFlags = CInt(myVal(txtLParam_Flags.Text))
    End Sub

    Private Sub txtLParam_VkCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLParam_VkCode.TextChanged
        lParamVkCode = CInt(myVal(txtLParam_VkCode.Text))
    End Sub
End Class
