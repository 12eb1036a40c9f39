''' <summary>
''' The online update: the check against the update server stand-in, the download as *.new and
''' the restart through FileRenamer, and the dialog's options.
''' </summary>
Public Class UpdateTests
    ''' <summary>
    ''' The test output folder, which holds the programs, the camera plug-in and the certificate
    ''' files. A file placed here counts as one of the program's own files for the update check.
    ''' </summary>
    Private Shared ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' A copy of the camera plug-in as one of the program's files, version 1.0.0, and a newer
    ''' build of it in the server's folder: the same file with its version texts set to 9.0.0.
    ''' </summary>
    Private Shared Function OfferNewerPlugin(ByVal ServerFolder As IO.DirectoryInfo) As Byte()
        ' The local copy is written before Data is changed, so the program folder keeps version
        ' 1.0.0. Each UTF-16 "1.0.0" is then overwritten in place by "9.0.0". Both are 10 bytes,
        ' so the file's size and layout stay the same. The loop ends at Data.Length - Old.Length,
        ' so the last window still fits.
        Dim Data() As Byte = IO.File.ReadAllBytes(IO.Path.Combine(Bin, "In_DirectShow.dll"))
        IO.File.WriteAllBytes(IO.Path.Combine(Bin, "UpdPlugin.dll"), Data)
        Dim Old() As Byte = System.Text.Encoding.Unicode.GetBytes("1.0.0")
        Dim Newer() As Byte = System.Text.Encoding.Unicode.GetBytes("9.0.0")
        For i As Integer = 0 To Data.Length - Old.Length
            If Data.Skip(i).Take(Old.Length).SequenceEqual(Old) Then Array.Copy(Newer, 0, Data, i, Newer.Length)
        Next
        IO.File.WriteAllBytes(IO.Path.Combine(ServerFolder.FullName, "UpdPlugin.dll"), Data)
        Return Data
    End Function

    ''' <summary>
    ''' The pattern catches UpdPlugin.dll and its .new and .bak files from the download and restart,
    ''' so no later test sees them.
    ''' </summary>
    Private Shared Sub RemovePlugin()
        For Each fi As IO.FileInfo In New IO.DirectoryInfo(Bin).GetFiles("UpdPlugin.dll*")
            fi.Delete()
        Next
    End Sub

    Private Shared Function StartServer(ByVal Folder As IO.DirectoryInfo, ByRef Domain As String) As Process
        ' Port 0 lets the system pick a free port. The listener is stopped again so the server
        ' process can bind it.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim Port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Domain = "localhost:" & Port & "/update"
        ' The server answers over https with the localhost certificate that tests/run.sh makes and
        ' trusts; Mono's HttpListener takes a port's certificate from these files.
        Dim Certs As IO.DirectoryInfo = IO.Directory.CreateDirectory(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".mono", "httplistener"))
        For Each Ext As String In {".cer", ".pvk"}
            ' True overwrites certificate files left from an earlier run on the same port.
            IO.File.Copy(IO.Path.Combine(Bin, "localhost" & Ext), IO.Path.Combine(Certs.FullName, Port & Ext), True)
        Next
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(Bin, "UpdateServer.exe") & """ """ & Folder.FullName & """ https://" & Domain & "/") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Blocks until the server writes its first line, so no test connects before that.
        p.StandardOutput.ReadLine()
        Return p
    End Function

    Private Shared Function OpenUpdateDialog(ByVal f As CyreRel.frmCyreRel, ByVal Domain As String) As CyreRel.frmUpdateSoftware
        ' The dialog already exists in a private field of the main form. Pumping up to 15 s until
        ' TimerCheck is off lets any check begun at start finish before Domain is changed. The
        ' dialog is then opened the way a user does, through Properties and its Update button.
        Dim u As CyreRel.frmUpdateSoftware = CType(FieldOf(f, "fUpdateSoftware"), CyreRel.frmUpdateSoftware)
        Pump(15000, Function() Not u.TimerCheck.Enabled)
        u.Domain = Domain
        f.btnProperties.PerformClick()
        CType(FieldOf(f, "fProperties"), CyreRel.frmProperties).btnUpdate.PerformClick()
        Return u
    End Function

    Private Shared Sub Check(ByVal u As CyreRel.frmUpdateSoftware)
        ' The answer is queued before the click because the click can block in a modal message box
        ' that only the timer of AnswerDialogs can close. The check must end within 20 s, and the
        ' extra 300 ms handles messages that are still waiting.
        AnswerDialogs("OK")
        u.btnCheck.PerformClick()
        Assert.True(Pump(20000, Function() Not u.TimerCheck.Enabled))
        Pump(300)
    End Sub

    <Fact>
    Public Sub CheckListsTheNewerFileDownloadWritesItAsNewAndRestartPutsItInPlace()
        Dim ServerFolder As IO.DirectoryInfo = Kiosk.NewFolder
        Dim Newer() As Byte = OfferNewerPlugin(ServerFolder)
        ' A counter is appended until the file's MD5 digest holds the byte ";", which is also the
        ' server answer's separator.
        Dim Plain() As Byte = Newer
        Dim Counter As Integer = 0
        ' Each try appends the counter's 4 bytes to the unchanged Plain copy, not to the previous
        ' try. The padded file then replaces the one OfferNewerPlugin wrote.
        Do Until New Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(Newer).Contains(CByte(AscW(";"c)))
            Counter += 1
            Newer = Plain.Concat(BitConverter.GetBytes(Counter)).ToArray
        Loop
        IO.File.WriteAllBytes(IO.Path.Combine(ServerFolder.FullName, "UpdPlugin.dll"), Newer)
        Dim Domain As String = Nothing
        Dim Server As Process = StartServer(ServerFolder, Domain)
        Try
            UiThread.Run(Sub()
                             Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                             Try
                                 Dim u As CyreRel.frmUpdateSoftware = OpenUpdateDialog(f, Domain)
                                 Assert.True(u.Visible)
                                 Check(u)
                                 Assert.Equal(1, u.dgv.Rows.Count)
                                 Assert.Equal("9.0.0", u.dgv.Rows(0).Cells("dgv_onlineversion").Value.ToString)
                                 ' The size cell's Tag holds the byte count, which must match the
                                 ' padded file.
                                 Assert.Equal(Newer.Length, u.dgv.Rows(0).Cells("dgv_filesize").Tag)
                                 Assert.True(u.chkDownload.Enabled)

                                 AnswerDialogs("OK")
                                 ' Checking the box starts the download. The bytes must arrive as
                                 ' UpdPlugin.dll.new beside the plugin, and only then is Restart
                                 ' enabled.
                                 u.chkDownload.Checked = True
                                 Assert.Equal(Newer, IO.File.ReadAllBytes(IO.Path.Combine(Bin, "UpdPlugin.dll.new")))
                                 Assert.True(u.btnRestart.Enabled)

                                 ' After Restart the main form is hidden. Outside the UI thread
                                 ' the test waits up to 30 s for every FileRenamer process to end
                                 ' and for the .new file to vanish; then the plugin must hold the
                                 ' new bytes, with a .bak file kept.
                                 u.btnRestart.PerformClick()
                                 Assert.False(f.Visible)
                             Finally
                                 Kiosk.Close(f)
                             End Try
                         End Sub)
            Dim Until As DateTime = Now.AddSeconds(30)
            Do While (Kiosk.MonoProcesses("FileRenamer.exe").Count > 0 Or IO.File.Exists(IO.Path.Combine(Bin, "UpdPlugin.dll.new"))) And Now < Until
                Threading.Thread.Sleep(200)
            Loop
            Assert.False(Kiosk.MonoProcesses("FileRenamer.exe").Count > 0)
            Assert.Equal(Newer, IO.File.ReadAllBytes(IO.Path.Combine(Bin, "UpdPlugin.dll")))
            Assert.True(IO.File.Exists(IO.Path.Combine(Bin, "UpdPlugin.dll.bak")))
        Finally
            ' Runs even when an assertion fails, so no server or plugin file is left for the next
            ' test.
            Server.Kill()
            RemovePlugin()
        End Try
    End Sub

    <Fact>
    Public Sub WrongHashDeletesTheDownloadAndAStoppedServerOffersNothing()
        Dim ServerFolder As IO.DirectoryInfo = Kiosk.NewFolder
        OfferNewerPlugin(ServerFolder)
        Dim Domain As String = Nothing
        Dim Server As Process = StartServer(ServerFolder, Domain)
        Try
            UiThread.Run(Sub()
                             Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                             Try
                                 Dim u As CyreRel.frmUpdateSoftware = OpenUpdateDialog(f, Domain)
                                 Check(u)
                                 Assert.Equal(1, u.dgv.Rows.Count)
                                 ' The server's file changes after the check, so its digest no
                                 ' longer matches the listed one. The download is then deleted,
                                 ' and Restart stays off.
                                 IO.File.AppendAllText(IO.Path.Combine(ServerFolder.FullName, "UpdPlugin.dll"), "changed after the check")
                                 AnswerDialogs("OK")
                                 u.chkDownload.Checked = True
                                 Assert.False(IO.File.Exists(IO.Path.Combine(Bin, "UpdPlugin.dll.new")))
                                 Assert.False(u.btnRestart.Enabled)

                                 ' The server is killed and waited for, so the second check
                                 ' reaches no server. It then lists nothing and leaves Download
                                 ' disabled.
                                 Server.Kill()
                                 Server.WaitForExit()
                                 Check(u)
                                 Assert.Equal(0, u.dgv.Rows.Count)
                                 Assert.False(u.chkDownload.Enabled)
                             Finally
                                 Kiosk.Close(f)
                             End Try
                         End Sub)
        Finally
            If Not Server.HasExited Then Server.Kill()
            RemovePlugin()
        End Try
    End Sub

    <Fact>
    Public Sub BetaCheckAsksForTheProgramsExeUnderItsBetaName()
        Dim ServerFolder As IO.DirectoryInfo = Kiosk.NewFolder
        ' The test host runs as xunit.console, so its beta file is that name plus "_BETA".
        ' RemovePlugin empties the program folder of UpdPlugin, and the moved file is the only
        ' thing the server offers.
        Dim Beta As String = IO.Path.Combine(ServerFolder.FullName, "xunit.console_BETA.exe")
        OfferNewerPlugin(ServerFolder)
        RemovePlugin()
        IO.File.Move(IO.Path.Combine(ServerFolder.FullName, "UpdPlugin.dll"), Beta)
        Dim Domain As String = Nothing
        Dim Server As Process = StartServer(ServerFolder, Domain)
        Try
            UiThread.Run(Sub()
                             Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                             Try
                                 Dim u As CyreRel.frmUpdateSoftware = OpenUpdateDialog(f, Domain)
                                 ' Checking Beta asks a question that is answered Yes. That answer
                                 ' leaves a beta shortcut on the desktop, which is deleted before
                                 ' the check.
                                 AnswerDialogs("Yes")
                                 u.chkBeta.Checked = True
                                 IO.File.Delete(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "xunit.console_BETA.lnk"))
                                 Check(u)
                                 Assert.Equal(1, u.dgv.Rows.Count)
                                 Assert.Equal(IO.Path.Combine(Bin, "xunit.console_BETA.exe"), CType(u.dgv.Rows(0).Cells("dgv_object").Value, CyreRel.clsUpdateInfo).ModuleInfo.FileName)
                                 Assert.Equal("9.0.0", u.dgv.Rows(0).Cells("dgv_onlineversion").Value.ToString)
                             Finally
                                 Kiosk.Close(f)
                             End Try
                         End Sub)
        Finally
            Server.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub LogSelectionBetaShortcutAndTheDailyCheckAtStart()
        Dim ServerFolder As IO.DirectoryInfo = Kiosk.NewFolder
        Dim Domain As String = Nothing
        Dim Server As Process = StartServer(ServerFolder, Domain)
        Dim Entry As String = Process.GetCurrentProcess.MainModule.FileName
        Try
            UiThread.Run(Sub()
                             Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                             Try
                                 Dim u As CyreRel.frmUpdateSoftware = OpenUpdateDialog(f, Domain)
                                 ' With logging on, the check writes to rtbLog and to a log file
                                 ' under Bin/log named after the plugin, and that file records the
                                 ' request URL.
                                 u.chkLog.Checked = True
                                 AnswerDialogs("Yes")
                                 u.chkBeta.Checked = True
                                 Dim Shortcut As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "xunit.console_BETA.lnk")
                                 Assert.Contains("Exec=" & IO.Path.Combine(Bin, "xunit.console_BETA.exe"), IO.File.ReadAllText(Shortcut))
                                 IO.File.Delete(Shortcut)
                                 ' Beta is switched off again after the shortcut is checked, so
                                 ' the following check is a normal one.
                                 u.chkBeta.Checked = False

                                 Check(u)
                                 Assert.Contains("Reading online information", u.rtbLog.Text)
                                 Assert.Contains("/update/update.aspx?update=1&ENCODER=BASE64T&", IO.File.ReadAllText(IO.Path.Combine(Bin, "log", "In_DirectShow.dll.log")))
                                 Assert.True(u.dgv.Rows.Count > 2)
                                 ' Only row 1 is selected, so the two buttons must set and then
                                 ' clear dgv_use on that row alone.
                                 u.dgv.ClearSelection()
                                 u.dgv.Rows(1).Selected = True
                                 u.btnCheckSelected.PerformClick()
                                 Assert.Equal(True, u.dgv.Rows(1).Cells("dgv_use").Value)
                                 u.btnUncheckSelected.PerformClick()
                                 Assert.Equal(False, u.dgv.Rows(1).Cells("dgv_use").Value)
                             Finally
                                 Kiosk.Close(f)
                             End Try

                             ' The temp file's age decides the daily check: at 0 days TimerCheck
                             ' stays off, and at 2 days it starts, as Age > 1 states. After the
                             ' loop the file's write time is recent again, so activating a check
                             ' on a 2-day-old file refreshed it.
                             Dim Today As New IO.FileInfo(IO.Path.Combine(IO.Path.GetTempPath, "updatecheck_" & Kiosk.AppName & ".txt"))
                             IO.File.WriteAllText(Today.FullName, "CyreRel")
                             For Each Age As Integer In {0, 2}
                                 IO.File.SetLastWriteTime(Today.FullName, Now.AddDays(-Age))
                                 Dim Hidden As New CyreRel.frmUpdateSoftware With {.Domain = Domain}
                                 Hidden.UpdateCheckActive = True
                                 Assert.Equal(Age > 1, Hidden.TimerCheck.Enabled)
                                 Hidden.Dispose()
                             Next
                             Today.Refresh()
                             Assert.True(Today.LastWriteTime > Now.AddMinutes(-1))
                     End Sub)
        Finally
            Server.Kill()
        End Try
    End Sub
End Class
