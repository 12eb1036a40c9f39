' Collects file helpers for zipping and unzipping through the Windows Shell object, reading a
' volume serial through kernel32, making shortcuts through the Windows Script Host, building
' directory chains, hashing, and reading and writing files. The methods are mostly independent.
' ZipFile relies on CreateEmptyZip so that the Shell has an existing archive to open as a folder.
' The MD5 overloads funnel into the byte or encoded-string versions. GetDriveSerial keeps the only
' module state, a cached serial that every later call shares.
Imports CyreRel.TB.FileSystem.Shell32_TBE
Imports CyreRel.TB.SystemMain

Imports System.Runtime.InteropServices
Imports System.Text

Namespace TB.FileSystem
Public Module modFileSystem

    ''' <summary>
    ''' Extracts into the folder that holds the archive, using the Shell's view of the zip as a
    ''' folder. Returns True unless deleting an existing file failed; such a failure still lets the
    ''' copy go ahead, and Shell errors are not caught here.
    ''' </summary>
    Public Function UnZip(ByVal fiSrcZipFile As IO.FileInfo, ByVal AskForOverWrite As Boolean) As Boolean
        Dim Result As Boolean = True
        Dim shellObj As IShellDispatch = CreateObject("Shell.Application")
        With shellObj
            Dim CopyTo As Folder = .ShellNameSpace(fiSrcZipFile.DirectoryName)
            Dim StorageEntries As Folder = .ShellNameSpace(fiSrcZipFile.FullName)

            ' When no prompting is wanted, each entry is copied on its own so that a file of the
            ' same name beside the archive can be removed first; folder entries are not
            ' pre-deleted.
            If AskForOverWrite = False Then
                For i As Integer = 0 To StorageEntries.Items.Count - 1
                    Dim fiObject As FolderItem = StorageEntries.Items.Item(i)
                    If fiObject.IsFolder = False Then
                        'such alle files nachdenen es sowas gibt
                        Dim fi As New IO.FileInfo(IO.Path.Combine(fiSrcZipFile.DirectoryName, fiObject.Name))
                        If fi.Exists Then
                            'diese file eben löschen, damit die nicht mehr gefragt werden ob er die überschreibne sollen
                            Try
                                fi.Delete()
                            Catch ex As Exception
                                Result = False
                            End Try
                        End If
                    End If

                    CopyTo.CopyHere(fiObject, 20)
                Next
            Else
                ' When prompting is wanted, all entries go in one call with no options, which
                ' leaves any overwrite questions to the Shell.
                CopyTo.CopyHere(StorageEntries.Items, Nothing)
            End If
        End With
        Return Result
    End Function

    ''' <summary>
    ''' Builds a fresh archive at DstZipFile and adds each source through the Shell. An existing
    ''' destination is sent to the recycle bin first. Errors while adding are swallowed, so the
    ''' caller gets no signal if a file was not added.
    ''' </summary>
    Public Sub ZipFile(ByVal Sources As List(Of System.IO.FileInfo), ByVal DstZipFile As IO.FileInfo)
        If DstZipFile.Exists Then My.Computer.FileSystem.DeleteFile(DstZipFile.FullName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)

        CreateEmptyZip(DstZipFile)

        Try
            Dim shApp = CreateObject("Shell.Application")
            For Each fiSrcFile As System.IO.FileInfo In Sources
                ' The late-bound Shell object looks up the archive's namespace again for each
                ' file, against the archive that CreateEmptyZip wrote.
                shApp.Namespace(DstZipFile.FullName).CopyHere(fiSrcFile.FullName)
            Next
            shApp = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes a fixed marker of 22 characters, 4 characters followed by 18 zero characters, so the
    ''' path exists as an archive with no entries.
    ''' </summary>
    Private Sub CreateEmptyZip(ByVal fiZipFile As IO.FileInfo)
        Dim emptyZipMarker As String = Chr(80) + Chr(75) + Chr(5) + Chr(6)
        emptyZipMarker = emptyZipMarker & StrDup(18, Chr(0))

        If fiZipFile.Exists Then fiZipFile.Delete()
        My.Computer.FileSystem.WriteAllText(fiZipFile.FullName, emptyZipMarker, False)
    End Sub

    ''' <summary>
    ''' Holds the first serial read, and -1 means none has been read yet. Every call shares it,
    ''' whatever drive it asks for.
    ''' </summary>
    Private LastDriveSerial As Integer = -1
    ''' <summary>
    ''' Returns the cached serial when one is stored, otherwise asks kernel32 for the volume
    ''' information of strRootPath. A serial with its top bit set arrives as a negative Integer,
    ''' fails the &gt; -1 test and is queried again on later calls.
    ''' </summary>
    Public Function GetDriveSerial(ByVal strRootPath As String) As Integer

        If LastDriveSerial > -1 Then Return LastDriveSerial

        Dim intrtnval As Integer
        Dim lngvolserno As Integer
        Dim lngmaxfilelnth As Integer
        Dim lngfilesysflags As Integer

        ' set up strings to receive values
        Dim strvolname As New StringBuilder(256)
        Dim strfilesysname As New StringBuilder(256)

        ' initialize out parameters
        lngvolserno = 0
        lngmaxfilelnth = 0
        lngfilesysflags = 0
        intrtnval = 0

        ' retrieve info
        Try
            ' Both buffers hold 256 characters and that size is passed with them; an exception
            ' from the call leaves the zeroed out values in place.
            intrtnval = GetVolumeInformation(strRootPath, strvolname, _
               256, lngvolserno, lngmaxfilelnth, _
               lngfilesysflags, strfilesysname, 256)
        Catch ex As Exception

        End Try

        ' The out value is stored whether or not the call succeeded.
        LastDriveSerial = lngvolserno

        ' if is successful return Volume Serial Number
        If intrtnval Then
            Return lngvolserno
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' The three ByRef Integers receive the serial, the maximum name length and the file system
    ''' flags.
    ''' </summary>
    <DllImport("kernel32.dll")> _
    Private Function GetVolumeInformation(ByVal lpRootPathName As String, _
                              ByVal lpVolumeNameBuffer As StringBuilder, _
                              ByVal nVolumeNameSize As Integer, _
                              ByRef lpVolumeSerialNumber As Integer, _
                              ByRef lpMaximumComponentLength As Integer, _
                              ByRef lpFileSystemFlags As Integer, _
                              ByVal lpFileSystemNameBuffer As StringBuilder, _
                              ByVal nFileSystemNameSize As Integer) As Integer
    End Function

    Enum ShortCutEnum As Byte
        Desktop
        SameDirectory
    End Enum
    ''' <summary>
    ''' Writes a .lnk through the Windows Script Host that points at fiSrcFile, with the application
    ''' folder as working directory and the entry assembly's file as icon. Any failure returns
    ''' False.
    ''' </summary>
    Public Function CreateShortCutFile(ByVal fiSrcFile As System.IO.FileInfo, ByVal Title As String, ByVal Destination As ShortCutEnum) As Boolean
        If fiSrcFile Is Nothing Then Return False
        If Title Is Nothing Then
            ' The default title is the file name without its extension, so tool.exe gives tool;
            ' the title is used only for the desktop case.
            Title = fiSrcFile.Name.Substring(0, fiSrcFile.Name.Length - fiSrcFile.Extension.Length)
        End If

        Try
            Dim WshShell As Object = CreateObject("Wscript.Shell")
            Dim oShortcut As Object

            Dim fiDstFile As System.IO.FileInfo
            If Destination = ShortCutEnum.SameDirectory Then
                ' Keeps the full name and appends .lnk, so tool.exe gives tool.exe.lnk beside it.
                fiDstFile = New IO.FileInfo(fiSrcFile.FullName & ".lnk")
            Else
                Dim diDesktop As New IO.DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
                fiDstFile = New IO.FileInfo(IO.Path.Combine(diDesktop.FullName, Title & ".lnk"))
            End If


            oShortcut = WshShell.CreateShortcut(fiDstFile.FullName)
            oShortcut.TargetPath = fiSrcFile.FullName
            oShortcut.Description = "BETA - " & My.Application.Info.Description
            oShortcut.WorkingDirectory = AppPath()
            oShortcut.IconLocation = New System.Uri(System.Reflection.Assembly.GetEntryAssembly.CodeBase).LocalPath

            oShortcut.Save()
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' The recursion climbs to the first existing ancestor, then each call creates its own level on
    ''' the way back down. Any exception returns False.
    ''' </summary>
    Public Function CreateDirectories(ByVal Directory As IO.DirectoryInfo) As Boolean
        Try
            If Directory.Parent.Exists = False Then CreateDirectories(Directory.Parent)
            If Directory.Exists = False Then Directory.Create()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Hashes the ISO-8859-1 bytes of the text.
    ''' </summary>
    Public Function GetMD5Hash(ByVal Wort As String) As String
        Return GetMD5Hash(Wort, System.Text.Encoding.GetEncoding("iso-8859-1"))
    End Function
    Public Function GetMD5Hash(ByVal fInfo As IO.FileInfo) As String
        ' The whole file is read into memory before hashing.
        Dim Daten As Byte() = My.Computer.FileSystem.ReadAllBytes(fInfo.FullName)

        Return GetMD5Hash(Daten)
    End Function
    Public Function GetMD5Hash(ByVal Data() As Byte) As String
        ' ISO-8859-1 maps each byte from 0 to 255 to one character, so the 16 hash bytes become a
        ' 16-character string rather than hex.
        Dim Encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("iso-8859-1")

        Dim Dest() As Byte
        Dest = New System.Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(Data)
        Return Encoding.GetString(Dest)
    End Function
    Public Function GetMD5Hash(ByVal Wort As String, ByVal Encoding As System.Text.Encoding) As String
        ' Unlike the byte overload, this one uses the caller's encoding both to read the text and
        ' to turn the hash into a string.
        Dim Source() As Byte = Encoding.GetBytes(Wort)
        Dim Dest() As Byte
        Dest = New System.Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(Source)
        Return Encoding.GetString(Dest)
    End Function

    ''' <summary>
    ''' FileMode.Open never creates a file, so a missing file throws. The file is opened for reading
    ''' only.
    ''' </summary>
    Public Function LoadFileAsByteArray(ByVal FileName As String) As Byte()
        Dim fs As New System.IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim binR As New System.IO.BinaryReader(fs)
        ' fs.Length is passed as the count, so the whole file comes back in one array.
        LoadFileAsByteArray = binR.ReadBytes(fs.Length)
        binR.Close()
        fs.Close()
    End Function

    ''' <summary>
    ''' Returns an empty string, not an error, when the file does not exist; otherwise it returns
    ''' the whole text read as UTF-8.
    ''' </summary>
    Public Function LoadStringFromFile(ByVal DateiName As String) As String
        Dim Result As String = ""

        If System.IO.File.Exists(DateiName) = False Then Return Result
        Dim sr As New IO.StreamReader(DateiName, System.Text.Encoding.UTF8)
        Result = sr.ReadToEnd
        sr.Close()

        Return Result
    End Function

    ''' <summary>
    ''' Writes text and replaces any existing content. With OverWrite False and an existing file,
    ''' the user is asked first and answering No returns False; an empty name or a write error also
    ''' returns False.
    ''' </summary>
    Public Function SaveFile(ByVal Dateiname As String, ByVal NewData As String, Optional ByVal OverWrite As Boolean = True) As Boolean
        If Dateiname = "" Then Return False

        If OverWrite = False Then
            If Dir(Dateiname) <> "" Then
                If MsgBox("File already exists. Overwrite file?" & vbNewLine & Dateiname, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
            End If
        End If
        Try
            Dim sw As New IO.StreamWriter(Dateiname, False)
            sw.Write(NewData)
            sw.Close()
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Writes raw bytes taken from an arbitrary object. Nothing deletes the file. An empty name or
    ''' a declined prompt returns Nothing, which the Boolean result turns into False.
    ''' </summary>
    Public Function SaveFile(ByVal DateiName As String, ByRef NewData As Object, Optional ByVal OverWrite As Boolean = True) As Boolean
        Dim FileData As String = ""
        Dim Length As Integer = -1

        If DateiName = "" Then Return Nothing
        If OverWrite = False Then
            If Dir(DateiName) <> "" Then
                If MsgBox("File already exists. Overwrite file?" & vbNewLine & DateiName, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return Nothing
            End If
        End If
        If NewData Is Nothing Then
            IO.File.Delete(DateiName)
            Return Nothing
        End If

        ' Errors are ignored while each probe tries another way to find a byte length. A probe
        ' runs only while Length is still -1, so the first one that succeeds wins.
        On Error Resume Next
        If Length = -1 Then Length = Len(NewData)
        If Length = -1 Then Length = Marshal.SizeOf(NewData)
        If Length = -1 Then Length = Marshal.SizeOf(NewData(0)) * (UBound(NewData) + 1)
        If Length = -1 Then Length = UBound(NewData)
        If Length = -1 Then
            ' As a last resort, an unmanaged memory stream is read fully into a byte array.
            ' Because NewData is ByRef, that array also replaces NewData for the caller.
            Dim Dt As System.IO.UnmanagedMemoryStream = CType(NewData, System.IO.UnmanagedMemoryStream)

            Length = Dt.Length
            Dim DataByte(0 To Length - 1) As Byte

            Dt.Read(DataByte, 0, Length)
            NewData = Nothing
            NewData = DataByte
        End If
        On Error GoTo 0

        ' If no probe set a length, nothing is written and the function ends with its default
        ' False.
        If Length > -1 Then
            Dim arr(0 To Length - 1) As Byte
            Dim Pt As IntPtr

            ' The data passes through a co-task buffer into arr, so exactly Length bytes are
            ' written; FileMode.Create replaces any existing file.
            Pt = Marshal.AllocCoTaskMem(Length)
            Marshal.Copy(NewData, 0, Pt, Length)
            Marshal.Copy(Pt, arr, 0, Length)
            Marshal.FreeCoTaskMem(Pt)

            Dim fs As New IO.FileStream(DateiName, IO.FileMode.Create)
            Dim binW As New System.IO.BinaryWriter(fs)
            binW.Write(arr)
            binW.Close()
            fs.Close()
            Return True
        End If
    End Function
    ''' <summary>
    ''' Stores Data with BinaryFormatter, so its type must be serializable. Serialization errors
    ''' reach the caller, because the Finally only closes the stream.
    ''' </summary>
    Public Function SaveFile2(ByVal DateiName As String, ByRef Data As Object, Optional ByVal OverWrite As Boolean = True) As Boolean
        If DateiName = "" Then Return False

        If OverWrite = False Then
            If Dir(DateiName) <> "" Then
                If MsgBox("File already exists. Overwrite file?" & vbNewLine & DateiName, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
            End If
        End If

        If Data Is Nothing Then
            ' Nothing deletes the existing file instead of writing one.
            Kill(DateiName)
        Else
            Dim fs As New IO.FileStream(DateiName, IO.FileMode.Create, IO.FileAccess.Write)
            Dim bnFormater As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            Try
                bnFormater.Serialize(fs, Data)
            Finally
                fs.Close()
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reports whether the file can be opened for exclusive read and write. Any exception counts as
    ''' in use, so a missing file or a denied path also gives True.
    ''' </summary>
    Public Function FileInUse(ByVal sFilename As String) As Boolean
        FileInUse = True
        Dim fs As IO.FileStream
        Try
            fs = New IO.FileStream(sFilename, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
            fs.Close()
            FileInUse = False
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Builds an absolute settings path. A Folder of Nothing means the current directory. A leading
    ''' dot on Extension is dropped, and the extension is appended only if the name does not already
    ''' end with it, compared without regard to case: Main.INI stays as is, and Main becomes
    ''' Main.ini.
    ''' </summary>
    Public Function ConvertToFileName(ByVal SettingName_or_SettingFileName As String, ByVal Folder As String, Optional ByVal Extension As String = ".ini") As String
        Dim Result As String

        If Folder Is Nothing Then
            Folder = Environment.CurrentDirectory
        End If
        If Extension.StartsWith(".") Then Extension = Extension.Substring(1)
        Result = SettingName_or_SettingFileName
        If Right(LCase(Result), 1 + Extension.Length) <> "." & LCase(Extension) Then Result &= "." & Extension

        Dim fi As New System.IO.FileInfo(System.IO.Path.Combine(Folder, Result))
        Return fi.FullName
    End Function
End Module
End Namespace
