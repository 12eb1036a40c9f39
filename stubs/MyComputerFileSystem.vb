' Stand-in for My.Computer.FileSystem's recycle bin. Under Mono's Visual Basic runtime
' DeleteFile(file, UIOption, RecycleOption) throws whatever the options, and the recycle bin
' belongs to the Windows shell. This My.Computer.FileSystem hands every other call on to the
' runtime's own; DeleteFile with SendToRecycleBin moves the file into this user's trash folder
' (the freedesktop.org trash: Trash/files with a .trashinfo beside it in Trash/info).
Namespace My
    Partial Friend Class MyComputer
        Private _FileSystemWithTrash As FileSystemWithTrash

        Public Shadows ReadOnly Property FileSystem() As FileSystemWithTrash
            Get
                If _FileSystemWithTrash Is Nothing Then _FileSystemWithTrash = New FileSystemWithTrash(MyBase.FileSystem)
                Return _FileSystemWithTrash
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Only these members of My.Computer.FileSystem exist here, unlike the runtime's
    ''' FileSystemProxy, which also offers others such as FileExists and MoveFile.
    ''' </summary>
    Friend Class FileSystemWithTrash
        Private ReadOnly Runtime As Microsoft.VisualBasic.MyServices.FileSystemProxy

        Public Sub New(ByVal RuntimeFileSystem As Microsoft.VisualBasic.MyServices.FileSystemProxy)
            Runtime = RuntimeFileSystem
        End Sub

        ''' <summary>
        ''' showUI is ignored here, so no dialog ever appears, while the runtime's DeleteFile with
        ''' UIOption.AllDialogs shows progress and error dialogs.
        ''' </summary>
        Public Sub DeleteFile(ByVal file As String, ByVal showUI As FileIO.UIOption, ByVal recycle As FileIO.RecycleOption)
            If recycle = FileIO.RecycleOption.DeletePermanently Then
                Runtime.DeleteFile(file)
                Exit Sub
            End If
            Dim Source As New IO.FileInfo(file)
            If Not Source.Exists Then Throw New IO.FileNotFoundException("File not found", file)
            Dim DataHome As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
            If String.IsNullOrEmpty(DataHome) Then DataHome = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".local/share")
            Dim Files As IO.DirectoryInfo = IO.Directory.CreateDirectory(IO.Path.Combine(DataHome, "Trash/files"))
            Dim Info As IO.DirectoryInfo = IO.Directory.CreateDirectory(IO.Path.Combine(DataHome, "Trash/info"))
            Dim Name As String = Source.Name
            Dim Number As Integer = 1
            Do While IO.File.Exists(IO.Path.Combine(Files.FullName, Name)) Or IO.File.Exists(IO.Path.Combine(Info.FullName, Name & ".trashinfo"))
                Number += 1
                Name = IO.Path.GetFileNameWithoutExtension(Source.Name) & "." & Number & Source.Extension
            Loop
            IO.File.WriteAllText(IO.Path.Combine(Info.FullName, Name & ".trashinfo"), "[Trash Info]" & vbLf & "Path=" & Uri.EscapeUriString(Source.FullName) & vbLf & "DeletionDate=" & Now.ToString("yyyy-MM-ddTHH:mm:ss") & vbLf)
            Source.MoveTo(IO.Path.Combine(Files.FullName, Name))
        End Sub

        Public ReadOnly Property SpecialDirectories() As Microsoft.VisualBasic.MyServices.SpecialDirectoriesProxy
            Get
                Return Runtime.SpecialDirectories
            End Get
        End Property

        Public Sub CopyDirectory(ByVal sourceDirectoryName As String, ByVal destinationDirectoryName As String, ByVal overwrite As Boolean)
            Runtime.CopyDirectory(sourceDirectoryName, destinationDirectoryName, overwrite)
        End Sub

        Public Sub DeleteDirectory(ByVal directory As String, ByVal onDirectoryNotEmpty As FileIO.DeleteDirectoryOption)
            Runtime.DeleteDirectory(directory, onDirectoryNotEmpty)
        End Sub

        Public Function GetDirectories(ByVal directory As String) As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            Return Runtime.GetDirectories(directory)
        End Function

        Public Function GetFiles(ByVal directory As String) As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            Return Runtime.GetFiles(directory)
        End Function

        Public Function GetFileInfo(ByVal file As String) As IO.FileInfo
            Return Runtime.GetFileInfo(file)
        End Function

        Public Function ReadAllBytes(ByVal file As String) As Byte()
            Return Runtime.ReadAllBytes(file)
        End Function

        Public Function ReadAllText(ByVal file As String) As String
            Return Runtime.ReadAllText(file)
        End Function

        Public Function ReadAllText(ByVal file As String, ByVal encoding As System.Text.Encoding) As String
            Return Runtime.ReadAllText(file, encoding)
        End Function

        Public Sub WriteAllBytes(ByVal file As String, ByVal data() As Byte, ByVal append As Boolean)
            Runtime.WriteAllBytes(file, data, append)
        End Sub

        Public Sub WriteAllText(ByVal file As String, ByVal text As String, ByVal append As Boolean)
            Runtime.WriteAllText(file, text, append)
        End Sub

        Public Sub WriteAllText(ByVal file As String, ByVal text As String, ByVal append As Boolean, ByVal encoding As System.Text.Encoding)
            Runtime.WriteAllText(file, text, append, encoding)
        End Sub
    End Class
End Namespace
