''' <summary>
''' FileRenamer: scanning a folder tree, the masks, renaming with backups, and its command line.
''' </summary>
Public Class FileRenamerTests

    ''' <summary>
    ''' The form is the main form of a new instance of the renamer's application. It is shown before
    ''' the folder and masks are written into it, so these values are the ones in the boxes when a
    ''' test clicks a button.
    ''' </summary>
    Private Shared Function NewRenamer(ByVal Folder As IO.DirectoryInfo, ByVal Mask1 As String, ByVal Mask2 As String) As FileRenamer.frmFileRenamer
        Dim f As FileRenamer.frmFileRenamer = CType(MainFormOf(New FileRenamer.My.MyApplication), FileRenamer.frmFileRenamer)
        f.Show()
        f.txtFolder.Text = Folder.FullName
        f.txtMask1.Text = Mask1
        f.txtMask2.Text = Mask2
        Return f
    End Function

    ''' <summary>
    ''' First throws when no row has that source name, which fails the test at this point rather
    ''' than at a later assertion.
    ''' </summary>
    Private Shared Function RowOf(ByVal f As FileRenamer.frmFileRenamer, ByVal Name As String) As DataGridViewRow
        Return f.dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("dgv_sourcefilename").Value) = Name)
    End Function

    ''' <summary>
    ''' Five files: four in the root and lib.dll.NEW in sub. Only app.exe.new and lib.dll.NEW end in
    ''' ".new" if case is ignored. app.exe.bak already exists so that the test can see the backup
    ''' replace it.
    ''' </summary>
    Private Shared Function Tree() As IO.DirectoryInfo
        Dim Root As IO.DirectoryInfo = Kiosk.NewFolder
        IO.File.WriteAllText(IO.Path.Combine(Root.FullName, "app.exe.new"), "new app")
        IO.File.WriteAllText(IO.Path.Combine(Root.FullName, "app.exe"), "old app")
        IO.File.WriteAllText(IO.Path.Combine(Root.FullName, "app.exe.bak"), "older app")
        IO.File.WriteAllText(IO.Path.Combine(Root.FullName, "readme.txt"), "text")
        IO.File.WriteAllText(IO.Path.Combine(Root.CreateSubdirectory("sub").FullName, "lib.dll.NEW"), "new lib")
        Return Root
    End Function

    <Fact>
    Public Sub ScanMarksTheNamesThatTheMasksChangeAndExecuteRenamesThemKeepingABackup()
        UiThread.Run(Sub()
                         Dim Root As IO.DirectoryInfo = Tree()
                         Dim f As FileRenamer.frmFileRenamer = NewRenamer(Root, "*.new", "")
                         Try
                             f.btnRefreshFolder.PerformClick()
                             ' Every file gets a row, changed or not. The grid's empty new-row is
                             ' left out of the count.
                             Assert.Equal(5, f.dgv.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                             Assert.Equal("CHANGED", RowOf(f, "app.exe.new").Cells("dgv_state").Value)
                             ' "*.new" with an empty second mask strips the ending even though it
                             ' is written ".NEW", so the mask ignores case.
                             Assert.Equal("lib.dll", RowOf(f, "lib.dll.NEW").Cells("dgv_destinationfilename").Value)
                             Assert.Equal("", RowOf(f, "readme.txt").Cells("dgv_state").Value)
                             ' Found counts the two names the mask changes, Files all five
                             ' scanned.
                             Assert.Equal("Found: 2", f.ToolStripStatusLabelCount.Text)
                             Assert.Equal("Files: 5", f.ToolStripStatusLabelFilesCount.Text)

                             ' Removing the source after the scan makes its rename fail. The test
                             ' expects that row to show an error while app.exe.new is still
                             ' renamed, so one failure does not stop the others.
                             IO.File.Delete(IO.Path.Combine(Root.FullName, "sub", "lib.dll.NEW"))
                             f.btnExecute.PerformClick()
                             Assert.Equal("DONE", RowOf(f, "app.exe.new").Cells("dgv_state").Value)
                             Assert.StartsWith("ERROR: ", CStr(RowOf(f, "lib.dll.NEW").Cells("dgv_state").Value))
                             ' The old app.exe takes the place of the older backup, and the .new
                             ' file is gone.
                             Assert.Equal("new app", IO.File.ReadAllText(IO.Path.Combine(Root.FullName, "app.exe")))
                             Assert.Equal("old app", IO.File.ReadAllText(IO.Path.Combine(Root.FullName, "app.exe.bak")))
                             Assert.False(IO.File.Exists(IO.Path.Combine(Root.FullName, "app.exe.new")))
                         Finally
                             f.Dispose()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub MasksSwapAnEndingOrABeginningWithoutCaseOrReplaceEachOccurrenceWithCase()
        UiThread.Run(Sub()
                         Dim f As FileRenamer.frmFileRenamer = NewRenamer(Kiosk.NewFolder, "*.NEW", ".old")
                         Try
                             ' "*.NEW" to ".old" swaps only an ending, ignoring case: a.b.new
                             ' becomes a.b.old, while new.txt keeps its name because "new" is at
                             ' its start.
                             Assert.Equal("a.b.old", CallPrivate(f, "Renamer", "a.b.new"))
                             Assert.Equal("new.txt", CallPrivate(f, "Renamer", "new.txt"))
                             ' "img*" swaps only a beginning. IMG_1.IMG becomes foto_1.IMG with
                             ' its ending untouched, and x_img.jpg stays as it is.
                             f.txtMask1.Text = "img*"
                             f.txtMask2.Text = "foto"
                             Assert.Equal("foto_1.IMG", CallPrivate(f, "Renamer", "IMG_1.IMG"))
                             Assert.Equal("x_img.jpg", CallPrivate(f, "Renamer", "x_img.jpg"))
                             ' Without a star each occurrence is replaced, with case: the
                             ' lowercase a's of banAna change and the capital A stays.
                             f.txtMask1.Text = "a"
                             f.txtMask2.Text = "o"
                             Assert.Equal("bonAno", CallPrivate(f, "Renamer", "banAna"))
                             ' An empty first mask leaves the name as it is.
                             f.txtMask1.Text = ""
                             Assert.Equal("banAna", CallPrivate(f, "Renamer", "banAna"))
                         Finally
                             f.Dispose()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub FirstExeFillsTheRunFileAndAbortStopsGoingIntoFurtherFolders()
        UiThread.Run(Sub()
                         Dim Root As IO.DirectoryInfo = Tree()
                         ' A second exe, in a folder of its own, so that the first exe found and
                         ' the abort both involve more than one folder.
                         IO.File.WriteAllText(IO.Path.Combine(Root.CreateSubdirectory("sub2").FullName, "other.exe"), "")
                         Dim f As FileRenamer.frmFileRenamer = NewRenamer(Root, "*.new", "")
                         Try
                             f.chkFirstExe.Checked = True
                             f.btnRefreshFolder.PerformClick()
                             ' The root's app.exe fills the run file rather than sub2's other.exe,
                             ' so the root's files are found before those of its subfolders.
                             Assert.Equal(IO.Path.Combine(Root.FullName, "app.exe"), f.txtRunFile.Text)

                             ' The enumerator is a private field of the form. The handler clicks
                             ' Abort at the first file found on the second scan; four rows means
                             ' the root's files are still listed but neither sub nor sub2 is
                             ' entered.
                             Dim Walker As FileRenamer.FileSystemEnumerator = CType(FieldOf(f, "cFileSystemEnumerator"), FileRenamer.FileSystemEnumerator)
                             AddHandler Walker.FileFound, Sub(fi) f.btnAbort.PerformClick()
                             f.btnRefreshFolder.PerformClick()
                             Assert.Equal(4, f.dgv.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                         Finally
                             f.Dispose()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub CommandLineRenamesUnattendedStartsTheRunFileAndCloses()
        Dim Root As IO.DirectoryInfo = Tree()
        Dim Here As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Args As String = "/folder=""" & Root.FullName & """ -autorun=1 autoclose=1 run=""" & IO.Path.Combine(Here, "osk.exe") & """ mask1=""*.new"" mask2="""" autoexe=0"
        ' UseShellExecute must be False to start mono itself with this working folder. A False
        ' from WaitForExit means the renamer did not close within 30 s; Finally kills it then so
        ' it does not outlive the test.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(Here, "FileRenamer.exe") & """ " & Args) With {.UseShellExecute = False, .WorkingDirectory = Here})
            Try
                Assert.True(p.WaitForExit(30000))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        ' Both the root's file and the one in sub are renamed, so the unattended run also scans
        ' subfolders.
        Assert.Equal("new app", IO.File.ReadAllText(IO.Path.Combine(Root.FullName, "app.exe")))
        Assert.Equal("new lib", IO.File.ReadAllText(IO.Path.Combine(Root.FullName, "sub", "lib.dll")))
        ' The keyboard is a process of its own that the test did not start. It is found by its
        ' command line under /proc and killed, including any left by an earlier run, since only
        ' the name is matched.
        Dim Started As List(Of Integer) = Kiosk.MonoProcesses("osk.exe")
        For Each Id As Integer In Started
            Process.GetProcessById(Id).Kill()
        Next
        Assert.NotEmpty(Started)
    End Sub
End Class
