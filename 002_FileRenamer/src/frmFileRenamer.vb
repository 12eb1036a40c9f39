''' <summary>
''' A folder-wide batch renamer: a FileSystemEnumerator walks the chosen folder, and each file it
''' reports becomes a grid row holding its folder, its current name and the name that mask1 and
''' mask2 produce. Rows whose names differ are marked CHANGED, and ExecuteRenamer later renames only
''' those rows, keeping any file it would overwrite as ".bak". Command-line switches can fill the
''' fields and set timer tags, so the form can scan, rename, optionally start a program, and then
''' close with no user input. _Abort, _FirstExe and _Found are reset by RefreshFolders and then
''' updated by the enumerator's event handlers.
''' </summary>
Public Class frmFileRenamer

    ''' <summary>
    ''' WithEvents wires the DirectoryFound and FileFound handlers below to this enumerator.
    ''' </summary>
    Private WithEvents cFileSystemEnumerator As New FileSystemEnumerator
    Private _Abort As Boolean
    ''' <summary>
    ''' Time of the last Application.DoEvents call, shared by DirectoryFound (200 ms gap) and
    ''' Renamer (500 ms gap) so the UI stays responsive during long scans without pumping messages
    ''' on every item.
    ''' </summary>
    Private _OldD As Date = Now
    ''' <summary>
    ''' Full path of the first ".exe" met during a scan when chkFirstExe is checked; an empty value
    ''' means none has been found yet.
    ''' </summary>
    Private _FirstExe As String = ""
    ''' <summary>
    ''' Countdown shown in the title by TimerAutoClose, reset to 10 whenever auto-close starts.
    ''' </summary>
    Private _AutoCloseSeconds As Integer = 10
    Private _Found As Integer 'Contatore dei file trovati

    Private Sub frmFileRenamer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The folder defaults to the application's directory, and a folder= switch read next
        ' replaces it.
        FolderBrowserDialog1.SelectedPath = My.Application.Info.DirectoryPath
        Me.txtFolder.Text = Me.FolderBrowserDialog1.SelectedPath

        ExtractCommandArgs()

        ' The tag holds the number given by autorun=, and only the value 1 starts the timer.
        If Me.TimerAutoRun.Tag = 1 Then
            Me.TimerAutoRun.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Matches each argument against every prefix without regard to case, and keeps the value's
    ''' case but drops all double quotes; for example "/mask1=*.txt" sets mask1 to "*.txt". If
    ''' autorun, autoclose or autoexe has text that is not a number, Convert.ToInt16 throws; autoexe
    ''' checks the box for any non-zero number.
    ''' </summary>
    Private Sub ExtractCommandArgs()
        'Check the type of command prompt argument
        Dim CommandLine As String
        Dim CommandLineArgs As String
        Dim cList() As String = {"folder=", "run=", "mask1=", "mask2=", "autorun=", "autoclose=", "autoexe="}
        For Each CommandLine In My.Application.CommandLineArgs
            For Each c As String In cList
                If CommandLine.StartsWith("-") Then CommandLine = CommandLine.Remove(0, 1)
                If CommandLine.StartsWith("/") Then CommandLine = CommandLine.Remove(0, 1)
                If CommandLine.ToLower.StartsWith(c) Then
                    CommandLineArgs = CommandLine.Remove(0, c.Length)
                    Select Case c.ToLower
                        Case "folder="
                            Me.txtFolder.Text = CommandLineArgs.Replace("""", "")
                        Case "run="
                            Me.txtRunFile.Text = CommandLineArgs.Replace("""", "")
                        Case "mask1="
                            Me.txtMask1.Text = CommandLineArgs.Replace("""", "")
                        Case "mask2="
                            Me.txtMask2.Text = CommandLineArgs.Replace("""", "")
                        Case "autorun="
                            Me.TimerAutoRun.Tag = Convert.ToInt16(CommandLineArgs)
                        Case "autoclose="
                            Me.TimerAutoClose.Tag = Convert.ToInt16(CommandLineArgs)
                        Case "autoexe="
                            Me.chkFirstExe.Checked = Convert.ToBoolean(Convert.ToInt16(CommandLineArgs))
                    End Select
                End If
            Next
        Next

    End Sub

    Private Sub btnChooseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChooseFolder.Click
        Try
            ' If the textbox path is refused by the dialog, the dialog starts from the
            ' application's directory instead.
            Me.FolderBrowserDialog1.SelectedPath = Me.txtFolder.Text
        Catch ex As Exception
            Me.FolderBrowserDialog1.SelectedPath = My.Application.Info.DirectoryPath
        End Try
        If Me.FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtFolder.Text = Me.FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub btnRefreshFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshFolder.Click
        RefreshFolders()
    End Sub

    ''' <summary>
    ''' Clears the grid and the per-scan state before enumerating again, so counts and the first-exe
    ''' choice start fresh on every scan; lblWait stays visible for the length of the Enumerate
    ''' call.
    ''' </summary>
    Private Sub RefreshFolders()
        Me.lblWait.Visible = True

        Me.dgv.Rows.Clear()
        Me._Found = 0
        Me._Abort = False
        Me._FirstExe = ""
        Me.cFileSystemEnumerator.StartDirectory = New System.IO.DirectoryInfo(Me.txtFolder.Text)
        Me.cFileSystemEnumerator.Enumerate()

        Me.lblWait.Visible = False
    End Sub

    Private Sub cFileSystemEnumerator_DirectoryFound(ByVal Directory As System.IO.DirectoryInfo, ByRef ContinueRecursion As Boolean) Handles cFileSystemEnumerator.DirectoryFound

        If Now.Subtract(_OldD).TotalMilliseconds > 200 Then
            _OldD = Now
            Application.DoEvents()
        End If
        If Not IsNothing(Directory) AndAlso Not IsNothing(Directory.Name) Then Me.ToolStripStatusLabelWork.Text = Directory.Name

        ' Passes the Abort button's flag back through ContinueRecursion; the DoEvents call above
        ' is what lets a click on Abort be handled during a scan.
        ContinueRecursion = Not _Abort

    End Sub

    Private Sub cFileSystemEnumerator_FileFound(ByVal File As System.IO.FileInfo) Handles cFileSystemEnumerator.FileFound
        Me.ToolStripStatusLabelWork.Text = File.Name

        ' Only the first executable is kept, because _FirstExe stops being empty once it is set.
        If Me._FirstExe.Length = 0 And Me.chkFirstExe.Checked Then
            If File.Extension.ToLower = ".exe" Then
                Me._FirstExe = File.FullName
                Me.txtRunFile.Text = Me._FirstExe
            End If
        End If

        Dim riga As Integer = Me.dgv.Rows.Add(New Object() {"", File.DirectoryName, File.Name, Renamer(File.Name)})


        ' Only rows whose new name differs are marked CHANGED and counted; other rows keep an
        ' empty state, and ExecuteRenamer skips them.
        If Me.dgv.Rows(riga).Cells("dgv_sourcefilename").Value <> Me.dgv.Rows(riga).Cells("dgv_destinationfilename").Value Then
            Me.dgv.Rows(riga).Cells("dgv_state").Value = "CHANGED"
            Me._Found += 1
            Me.ToolStripStatusLabelCount.Text = "Found: " & Me._Found
        End If

        ' Rows.Add returns the zero-based index, so index plus one is the number of files listed
        ' so far.
        Me.ToolStripStatusLabelFilesCount.Text = "Files: " & riga + 1

    End Sub

    ''' <summary>
    ''' A leading "*" replaces a matching suffix and a trailing "*" replaces a matching prefix, both
    ''' compared without case; mask2 is inserted as typed. For example, mask1 "*.TXT" and mask2
    ''' ".log" turn "Report.TxT" into "Report.log", and mask1 "img*" with mask2 "photo_" turns
    ''' "IMG001.jpg" into "photo_001.jpg".
    ''' </summary>
    Private Function Renamer(ByVal FileName As String) As String

        If Now.Subtract(_OldD).TotalMilliseconds > 500 Then
            _OldD = Now
            Application.DoEvents()
        End If

        Dim cMask1 As String = txtMask1.Text.ToLower
        Dim cMask2 As String = txtMask2.Text

        If cMask1.StartsWith("*") Then
            cMask1 = cMask1.Remove(0, 1) 'Remove *
            If FileName.ToLower.EndsWith(cMask1) Then
                FileName = FileName.Substring(0, FileName.Length - cMask1.Length) & cMask2
            End If
            Return FileName
        ElseIf cMask1.EndsWith("*") Then
            cMask1 = cMask1.Substring(0, cMask1.Length - 1) 'Remove *
            If FileName.ToLower.StartsWith(cMask1) Then
                FileName = cMask2 & FileName.Substring(cMask1.Length, FileName.Length - cMask1.Length)
            End If
            Return FileName
        End If

        ' With no "*" at either end, every occurrence of mask1 is replaced, and this match is
        ' case-sensitive. An empty mask1 leaves the name as it is.
        Return Replace(FileName, txtMask1.Text, txtMask2.Text)

    End Function

    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        Me._Abort = True
        Me.TimerAutoClose.Enabled = False
        Me.TimerAutoRun.Enabled = False
    End Sub

    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        ExecuteRenamer()
    End Sub

    ''' <summary>
    ''' The run file is read before the loop, so a name the loop would change in the textbox is not
    ''' picked up; the program is started only after every row has been tried.
    ''' </summary>
    Private Sub ExecuteRenamer()

        Dim cRunFile As String = Me.txtRunFile.Text

        Me.lblWait.Visible = True
        For t As Integer = 0 To Me.dgv.Rows.Count - 1
            If Me.dgv.Rows(t).Cells("dgv_state").Value = "CHANGED" Then

                Try

                    Dim cDir As String = CStr(Me.dgv.Rows(t).Cells("dgv_folder").Value)

                    Dim newFileNameInfo As New IO.FileInfo(System.IO.Path.Combine(cDir, CStr(Me.dgv.Rows(t).Cells("dgv_destinationfilename").Value)))
                    Dim oldFileNameInfo As New IO.FileInfo(System.IO.Path.Combine(cDir, CStr(Me.dgv.Rows(t).Cells("dgv_sourcefilename").Value)))
                    Dim bakFileNameInfo As New IO.FileInfo(newFileNameInfo.FullName & ".bak")

                    ' Order matters: any old backup is removed first so that an existing
                    ' destination can be moved to ".bak" before the source takes its name. Only
                    ' one backup per destination is kept. A new name that differs only in case is
                    ' the source itself where names match without case, and is not backed up.
                    If bakFileNameInfo.Exists Then
                        bakFileNameInfo.Delete()
                    End If
                    If newFileNameInfo.Exists AndAlso Not String.Equals(newFileNameInfo.FullName, oldFileNameInfo.FullName, StringComparison.OrdinalIgnoreCase) Then
                        IO.File.Move(newFileNameInfo.FullName, bakFileNameInfo.FullName)
                    End If

                    ' A new FileInfo is made because the old object's Exists may still hold the
                    ' state from before the backup move.
                    newFileNameInfo = New IO.FileInfo(newFileNameInfo.FullName)
                    IO.File.Move(oldFileNameInfo.FullName, newFileNameInfo.FullName)

                    oldFileNameInfo = New IO.FileInfo(oldFileNameInfo.FullName)
                    ' The row becomes DONE only if the file is found under its new name after the
                    ' move.
                    If newFileNameInfo.Exists Then
                        Me.dgv.Rows(t).Cells("dgv_state").Value = "DONE"
                    End If

                Catch ex As Exception
                    ' A row that fails shows its error, and the loop goes on with the next row.
                    Me.dgv.Rows(t).Cells("dgv_state").Value = "ERROR: " & ex.Message
                End Try

            End If
        Next

        If cRunFile.Length > 0 Then
            ' Errors from starting the program are swallowed, so a bad path leaves no sign in the
            ' grid.
            Threading.Thread.Sleep(100)
            Try
                Process.Start(cRunFile)
            Catch ex As Exception
            End Try
        End If

        Me.lblWait.Visible = False

    End Sub

    Private Sub TimerAutoRun_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAutoRun.Tick
        ' Disabling the timer first makes the automatic scan-and-rename run only once.
        Me.TimerAutoRun.Enabled = False

        RefreshFolders()

        Threading.Thread.Sleep(100)
        ExecuteRenamer()

        Threading.Thread.Sleep(100)

        ' Like the autorun tag, the value of autoclose= must be exactly 1 to start the countdown.
        If Me.TimerAutoClose.Tag = 1 Then
            Me._AutoCloseSeconds = 10
            Me.TimerAutoClose.Enabled = True
        End If

    End Sub

    Private Sub TimerAutoClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAutoClose.Tick
        ' Each tick lowers the count by one and shows it in the title, and the application exits
        ' when the count reaches zero; Abort stops this timer before that.
        Me._AutoCloseSeconds -= 1
        Me.Text = My.Application.Info.ProductName & " - Close in " & Me._AutoCloseSeconds & "s"
        If Me._AutoCloseSeconds <= 0 Then
            Me.TimerAutoClose.Enabled = False
            Application.DoEvents()

            Application.Exit()
        End If
    End Sub

End Class
