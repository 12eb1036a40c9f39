' A settings window that turns button clicks and checkbox changes into key/value pairs raised
' through ExecuteCommand, leaving the owning code to act on them. The keyboard and buzzer checkbox
' states are saved to the VB application settings store under the "Properties" section. Initialize
' reads those states back, along with the database folder. Initialize must be called before the
' form is shown. Closing only hides the form, so the owner can show the same instance again.
Imports CyreRel.TB.Imaging

Public Class frmProperties

    Public Event ExecuteCommand(ByVal Key As String, ByVal Value As String)

    Private Sub frmProperties_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While the form is visible, closing is cancelled and the form is hidden instead. Its
        ' controls and values stay alive for the next show.
        If Me.Visible = True Then
            e.Cancel = True
            Me.Visible = False
        Else

        End If
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        RaiseEvent ExecuteCommand("Update", "Show")
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        RaiseEvent ExecuteCommand("Register", "Software")
    End Sub

    Private Sub chkWindowsKeyboard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWindowsKeyboard.CheckedChanged
        ' The Boolean Checked value is converted to the string "True" or "False". That string goes
        ' to the event and the stored setting, and Initialize turns it back with
        ' Convert.ToBoolean.
        RaiseEvent ExecuteCommand("Keyboard", chkWindowsKeyboard.Checked)
        SaveSetting(My.Application.Info.ProductName, "Properties", "Keyboard", chkWindowsKeyboard.Checked)

    End Sub

    Private Sub frmProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub chkBuzzer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBuzzer.CheckedChanged
        RaiseEvent ExecuteCommand("UseBuzzer", chkBuzzer.Checked)
        SaveSetting(My.Application.Info.ProductName, "Properties", "UseBuzzer", chkBuzzer.Checked)
    End Sub

    Private Sub btnBuzzerSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuzzerSettings.Click
        RaiseEvent ExecuteCommand("ShowBuzzer", Nothing)

    End Sub

    Private Sub btnVideoFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVideoFormat.Click
        RaiseEvent ExecuteCommand("ShowVideoFormat", Nothing)
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub Initialize()
        ' Each checkbox's current state is the default when nothing is stored. Assigning a
        ' different value fires CheckedChanged, which raises the event and saves the setting
        ' again.
        chkWindowsKeyboard.Checked = Convert.ToBoolean(GetSetting(My.Application.Info.ProductName, "Properties", "Keyboard", chkWindowsKeyboard.Checked))
        chkBuzzer.Checked = Convert.ToBoolean(GetSetting(My.Application.Info.ProductName, "Properties", "UseBuzzer", chkBuzzer.Checked))
        Me.Icon = IconFromBitmap(New Bitmap(16, 16))
        ' With no stored value, the default is the user's Pictures folder plus "\" plus the
        ' product name.
        txtDatabaseFolder.Text = GetSetting(My.Application.Info.ProductName, "Properties", "DatabaseFolder", Environment.GetFolderPath(Environment.SpecialFolder.MyPictures) + "\" + Application.ProductName)
    End Sub

    Private Sub btnSearchFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchFolder.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDatabaseFolder.Text = FolderBrowserDialog1.SelectedPath
        Else

        End If
    End Sub

    Private Sub txtDatabaseFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDatabaseFolder.TextChanged

    End Sub


    Private Sub btnSetDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDatabase.Click
        ' The folder is not saved here; it only goes out through the event. The message tells the
        ' user the change applies after a restart.
        RaiseEvent ExecuteCommand("DatabaseFolder", txtDatabaseFolder.Text)
        MsgBox("Änderung erst nach Neustart der Software aktiv")
    End Sub

    Private Sub btnBackupDataBase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackupDataBase.Click

        If FolderBrowserDialog2.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try

                ' The backup uses the stored folder, with the same default as Initialize, not the
                ' textbox. A path that was typed but never applied is not backed up.
                Dim DatabaseCurrent As String = GetSetting(My.Application.Info.ProductName, "Properties", "DatabaseFolder", Environment.GetFolderPath(Environment.SpecialFolder.MyPictures) + "\" + Application.ProductName)
                ' Overwrite is True, so files with the same name in the chosen target are
                ' replaced. Any exception is shown in a message box.
                My.Computer.FileSystem.CopyDirectory(DatabaseCurrent, FolderBrowserDialog2.SelectedPath, True)
                MsgBox("Auftrag erfolgreich abgeschlossen!")
            Catch ex As Exception
                MsgBox("Fehler während des Backups: " + ex.Message)
            End Try
        Else

        End If
    End Sub
End Class
