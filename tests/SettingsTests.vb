''' <summary>
''' The jobs behind the P, ?, print and X buttons and the buzzer.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' Presses a key on the X display, as a person or the buzzer does, and waits for the program.
    ''' </summary>
    Private Shared Sub PressKey(ByVal Target As Form, ByVal KeyName As String)
        ' The window is activated first so the synthetic key arrives at this form.
        Target.Activate()
        Pump(200)
        ' The keystroke is sent to the window by its handle through an external X tool; stderr is
        ' redirected so its output stays off the test log.
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", "key --window " & Target.Handle.ToInt64 & " " & KeyName) With {.UseShellExecute = False, .RedirectStandardError = True})
            Do Until p.HasExited
                ' The loop pumps in 20 ms steps while the tool runs, so the form can process the
                ' key during that time.
                Pump(20)
            Loop
        End Using
        Pump(300)
    End Sub

    <Fact>
    Public Sub BuzzerKeyTakesAPhotoAndTheBuzzerFormLogsAndStoresIt()
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Try
                             ' The key hook is switched on directly through the form's private
                             ' field.
                             CType(FieldOf(f, "cKeyHook"), CyreRel.clsKeyHook).KeyHookEnable = True
                             f.btnProperties.PerformClick()
                             Dim Props As CyreRel.frmProperties = CType(FieldOf(f, "fProperties"), CyreRel.frmProperties)
                             Assert.True(Props.Visible)
                             ' Unchecking and then checking the box fires the change twice, ending
                             ' in a stored "True".
                             Props.chkBuzzer.Checked = False
                             Props.chkBuzzer.Checked = True
                             Assert.Equal("True", GetSetting(Kiosk.AppName, "Properties", "UseBuzzer"))
                             Props.btnBuzzerSettings.PerformClick()
                             Dim Buzzer As CyreRel.frmKeyHook = CType(FieldOf(f, "fKeyHook"), CyreRel.frmKeyHook)
                             Assert.True(Buzzer.Visible)
                             Buzzer.txtLParam_VkCode.Text = CInt(Keys.F9).ToString
                             Buzzer.btnSave.PerformClick()
                             ' Keys.F9 is 120, and that is the value saved as the hook's key code.
                             Assert.Equal("120", GetSetting(Kiosk.AppName, "KeyHook", "LParam_VkCode"))

                             ' F8 (code 119) is not the saved key: it is only logged and does not
                             ' take a photo.
                             PressKey(f, "F8")
                             Assert.False(f.chkTakeFoto.Checked)
                             Assert.Contains("vkCode: 119", Buzzer.rtb.Text)
                             Assert.Contains("flags: 128", Buzzer.rtb.Text)
                             ' The saved key starts a photo and shows the input form.
                             PressKey(f, "F9")
                             Assert.True(f.chkTakeFoto.Checked)
                             Assert.True(CType(FieldOf(f, "fInput"), Form).Visible)
                             For i As Integer = 1 To 6
                                 PressKey(f, "a")
                             Next
                             ' After more presses the log stays at or under 200 characters.
                             Assert.True(Buzzer.rtb.TextLength <= 200)

                             ' Closing only hides the form; the next click shows the same instance
                             ' again.
                             Buzzer.Close()
                             Assert.False(Buzzer.Visible)
                             Props.btnBuzzerSettings.PerformClick()
                             Assert.True(Buzzer.Visible)
                             Buzzer.btnDefault.PerformClick()
                             ' The default button resets the key code to 175.
                             Assert.Equal(175, Buzzer.lParamVkCode)
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub
    <Fact>
    Public Sub WindowsKeyboardOptionStartsTheKeyboardStandInAndHidesTheTouchKeyboard()
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Try
                             f.chkKeyboardView.Checked = True
                             ' This waits until the keyboard's move timer stops, so the open
                             ' height below is the final one.
                             Pump(1500, Function() Not f.TimerKeyboardMove.Enabled)
                             Dim Open As Integer = f.SplitContainerMainAndKeyBoard.Panel2.Height
                             f.btnProperties.PerformClick()
                             Dim Props As CyreRel.frmProperties = CType(FieldOf(f, "fProperties"), CyreRel.frmProperties)
                             Props.chkWindowsKeyboard.Checked = True
                             Assert.True(Pump(3000, Function() Kiosk.MonoProcesses("osk.exe").Count > 0))
                             Assert.True(Pump(1500, Function() Not f.TimerKeyboardMove.Enabled))
                             ' Once it is running, the panel of the touch keyboard shrinks below
                             ' its open height.
                             Assert.True(f.SplitContainerMainAndKeyBoard.Panel2.Height < Open)
                             Assert.Equal("True", GetSetting(Kiosk.AppName, "Properties", "Keyboard"))
                             Props.chkWindowsKeyboard.Checked = False
                             Assert.Equal("False", GetSetting(Kiosk.AppName, "Properties", "Keyboard"))
                         Finally
                             For Each Id As Integer In Kiosk.MonoProcesses("osk.exe")
                                 Process.GetProcessById(Id).Kill()
                             Next
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub PropertiesDialogSetsTheDatabaseFolderForTheNextStartAndBacksItUp()
        UiThread.Run(Sub()
                         Dim Db As IO.DirectoryInfo = Kiosk.NewFolder
                         Kiosk.AddPhotos(Db, "Garten", "a")
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Db)
                         Dim NewDb As IO.DirectoryInfo = Kiosk.NewFolder
                         Try
                             f.btnProperties.PerformClick()
                             Dim Props As CyreRel.frmProperties = CType(FieldOf(f, "fProperties"), CyreRel.frmProperties)
                             Assert.True(Props.Visible)
                             ' The camera stops playing while the properties dialog is open.
                             Assert.False(Kiosk.Camera(f).Play)
                             Props.Close()
                             Assert.False(Props.Visible)
                             ' Closing the dialog only hides it; the form is reused when the
                             ' button is pressed again.
                             Assert.False(Props.IsDisposed)
                             f.btnProperties.PerformClick()

                             Props.btnUpdate.PerformClick()
                             Assert.True(CType(FieldOf(f, "fUpdateSoftware"), Form).Visible)
                             CType(FieldOf(f, "fUpdateSoftware"), Form).Hide()

                             AnswerDialogs("OK")
                             Props.btnVideoFormat.PerformClick()

                             Dim Backup As IO.DirectoryInfo = Kiosk.NewFolder
                             ' The folder browser is given its path in advance, so the backup
                             ' copies the photo folders into Backup.
                             Props.FolderBrowserDialog2.SelectedPath = Backup.FullName
                             AnswerDialogs("OK", "OK")
                             Props.btnBackupDataBase.PerformClick()
                             Assert.True(IO.File.Exists(IO.Path.Combine(Backup.FullName, "Garten", "a.jpg")))

                             Props.txtDatabaseFolder.Text = NewDb.FullName
                             AnswerDialogs("OK")
                             Props.btnSetDatabase.PerformClick()
                             ' Setting the database folder only stores it; it takes effect at the
                             ' next start, which follows below.
                             Assert.Equal(NewDb.FullName, GetSetting(Kiosk.AppName, "Properties", "DatabaseFolder"))
                         Finally
                             Kiosk.Close(f)
                         End Try
                         ' A fresh application object builds a new main window, which stands for
                         ' the next start of the program.
                         Dim Again As CyreRel.frmCyreRel = CType(MainFormOf(New CyreRel.My.MyApplication), CyreRel.frmCyreRel)
                         Again.Show()
                         ' The start timer is stopped right after Show.
                         Again.TimerStart.Enabled = False
                         Try
                             ' The new window opens the folder that was stored, both in the
                             ' thumbnails and in the dialog's text box.
                             Assert.Equal(NewDb.FullName, Again.UcThumbnail1.BaseDirectory.FullName)
                             Assert.Equal(NewDb.FullName, CType(FieldOf(Again, "fProperties"), CyreRel.frmProperties).txtDatabaseFolder.Text)
                         Finally
                             Kiosk.Close(Again)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub RegisteringWithAWrongPasswordLeavesTheDemoAndPutsTheFingerprintInTheClipboard()
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Try
                             ' An unregistered program marks its title with " DEMO".
                             Assert.EndsWith(" DEMO", f.Text)
                             f.btnProperties.PerformClick()
                             Dim Props As CyreRel.frmProperties = CType(FieldOf(f, "fProperties"), CyreRel.frmProperties)
                             AnswerDialogs("OK")
                             Props.btnRegister.PerformClick()
                             ' The clipboard text holds the lower-cased machine name as the
                             ' fingerprint.
                             Assert.Contains("fingerprint: '" & Environment.MachineName.ToLower & "'", Clipboard.GetText)
                             ' A wrong password leaves no licence file beside the program.
                             Assert.False(IO.File.Exists(CyreRel.TB.SystemMain.modSystem.AppPath() & "license.dat"))
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub AboutBoxCopiesItsTextWithThePartnerFirstAndMovesItsBackground()
        ' The partner file is written beside the program before the start and deleted in Finally.
        Dim Partner As String = CyreRel.TB.SystemMain.modSystem.AppPath() & "partner.txt"
        IO.File.WriteAllText(Partner, "Partner GmbH")
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Try
                             f.btnAbout.PerformClick()
                             Dim About As CyreRel.frmGlobalAbout = CType(FieldOf(f, "fAbout"), CyreRel.frmGlobalAbout)
                             Assert.True(About.Visible)
                             Dim Background As Image = About.TableLayoutPanel1.BackgroundImage
                             ' The background image object is replaced within two seconds, which
                             ' shows the background moves.
                             Assert.True(Pump(2000, Function() About.TableLayoutPanel1.BackgroundImage IsNot Background))
                             AnswerDialogs("OK")
                             About.btnClipboard.PerformClick()
                             ' The copied text begins with the partner file's contents, ahead of
                             ' the application details.
                             Assert.StartsWith("Partner GmbH", Clipboard.GetText)
                             Assert.Contains("Application: ", Clipboard.GetText)
                             AnswerDialogs("OK")
                             About.btnScreenshot.PerformClick()
                             Assert.True(Clipboard.ContainsImage)
                             About.btnOk.PerformClick()
                             Assert.False(About.Visible)
                         Finally
                             IO.File.Delete(Partner)
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub PrintSaysItStartsAndThreeSecondsLaterThatNoPrinterWasFound()
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Try
                             Dim Message As CyreRel.frmMessageBox = CType(FieldOf(f, "fMessageBox"), CyreRel.frmMessageBox)
                             f.btnPrint.PerformClick()
                             Assert.Equal("Ausdruck wird gestartet...", Message.lblMessage.Text)
                             Pump(2500)
                             ' After 2.5 seconds the start message is still shown unchanged.
                             Assert.Equal("Ausdruck wird gestartet...", Message.lblMessage.Text)
                             ' Within about a further 1.5 seconds it is replaced by the no-printer
                             ' message, roughly three seconds after the click.
                             Assert.True(Pump(1500, Function() Message.lblMessage.Text.StartsWith("Kein Fotodrucker")))
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub CloseAsksAndOnYesReleasesTheKeyHookAndTheCamera()
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Dim Hook As CyreRel.clsKeyHook = CType(FieldOf(f, "cKeyHook"), CyreRel.clsKeyHook)
                         Hook.KeyHookEnable = True
                         ' Answering "No" keeps the window open and the camera connected.
                         AnswerDialogs("No")
                         f.btnClose.PerformClick()
                         Assert.True(f.Visible)
                         Assert.True(Kiosk.Camera(f).IsConnected)
                         ' Answering "Yes" disconnects the camera, turns off the key hook and
                         ' hides the window.
                         AnswerDialogs("Yes")
                         f.btnClose.PerformClick()
                         Assert.False(Kiosk.Camera(f).IsConnected)
                         Assert.False(Hook.KeyHookEnable)
                         Assert.False(f.Visible)
                         ' Kiosk.Close still runs for the window that was already hidden.
                         Kiosk.Close(f)
                     End Sub)
    End Sub
End Class
