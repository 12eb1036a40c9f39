Imports TB_Interface.clsInterfaces

''' <summary>
''' Starts the kiosk through its start on a database folder of the test's own. The expiry check
''' of TimerStart_Tick stays in force, so the test stops TimerStart and goes on behind it: it
''' connects the camera stand-in and sets it playing, as the rest of TimerStart_Tick does.
''' </summary>
Public Module Kiosk
    ''' <summary>
    ''' The product name under which the program keeps its settings: My.Application's, which comes
    ''' from the process's entry assembly.
    ''' </summary>
    Public ReadOnly AppName As String = New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(Reflection.Assembly.GetEntryAssembly).ProductName

    Public Function NewFolder() As IO.DirectoryInfo
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "kiosktest_" & Guid.NewGuid.ToString("N")))
    End Function

    Public Function Start(ByVal Database As IO.DirectoryInfo) As CyreRel.frmCyreRel
        SaveSetting(AppName, "Properties", "DatabaseFolder", Database.FullName)
        Dim f As CyreRel.frmCyreRel = CType(MainFormOf(New CyreRel.My.MyApplication), CyreRel.frmCyreRel)
        f.Show()
        f.TimerStart.Enabled = False
        Camera(f).ConnectToCamera("")
        Camera(f).Play = True
        Camera(f).FrameRateTime = 56
        f.UcThumbnail1.Dock = DockStyle.Fill
        Pump(800)
        Return f
    End Function

    Public Function Camera(ByVal f As CyreRel.frmCyreRel) As VideoInputInterface
        Return CType(FieldOf(f, "cDx"), VideoInputInterface)
    End Function

    Public Sub Close(ByVal f As CyreRel.frmCyreRel)
        For Each o As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            If o IsNot f Then o.Dispose()
        Next
        f.Dispose()
    End Sub

    Public Function KeyboardKey(ByVal f As CyreRel.frmCyreRel, ByVal Text As String) As Button
        Return CType(f.PanelKeyBoard.Controls("btnKey_" & Text), Button)
    End Function

    ''' <summary>
    ''' A category folder holding a JPEG photo per name.
    ''' </summary>
    Public Sub AddPhotos(ByVal Database As IO.DirectoryInfo, ByVal Category As String, ParamArray Names() As String)
        Dim di As IO.DirectoryInfo = Database.CreateSubdirectory(Category)
        For Each n As String In Names
            Using b As New Bitmap(64, 48)
                b.Save(IO.Path.Combine(di.FullName, n & ".jpg"), Imaging.ImageFormat.Jpeg)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' The ids of the processes whose command line names Program (Mono names them all mono-sgen).
    ''' </summary>
    Public Function MonoProcesses(ByVal Program As String) As List(Of Integer)
        Dim Result As New List(Of Integer)
        For Each d As String In IO.Directory.GetDirectories("/proc")
            Try
                If IO.File.ReadAllText(IO.Path.Combine(d, "cmdline")).Contains(Program) Then Result.Add(CInt(IO.Path.GetFileName(d)))
            Catch ex As Exception
            End Try
        Next
        Return Result
    End Function
End Module
