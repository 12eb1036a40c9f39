' Stand-in for the Windows shell's Shell.Application, a host that is not to be had here. CreateObject
' finds it by its ProgId. Its folders are file system folders or zip files seen as folders;
' CopyHere copies files and folders into a folder, extracts zip entries from a zip folder, and adds
' files and folders to a zip folder, with System.IO.Compression doing the zip work. Existing files
' are replaced, as the shell does when told "Yes to All".
Imports System.IO.Compression
Imports CyreRel.TB.FileSystem.Shell32_TBE

<Runtime.InteropServices.ProgId("Shell.Application")>
Public Class ShellApplication
    Implements IShellDispatch

    Public Function ShellNameSpace(ByVal vDir As Object) As Folder Implements IShellDispatch.ShellNameSpace
        ' A path that does not exist still gives a folder here, whereas the shell's NameSpace
        ' returns Nothing for it.
        Return New ShellFolder(CStr(vDir))
    End Function

    Public Function [Namespace](ByVal vDir As Object) As Folder
        Return ShellNameSpace(vDir)
    End Function
End Class

Public Class ShellFolder
    Implements Folder

    Private ReadOnly _Path As String

    Public Sub New(ByVal Path As String)
        _Path = IO.Path.GetFullPath(Path)
    End Sub

    Private ReadOnly Property IsZip() As Boolean
        Get
            Return IO.File.Exists(_Path)
        End Get
    End Property

    Public Function Items() As FolderItems Implements Folder.Items
        Dim Result As New List(Of ShellFolderItem)
        If IsZip Then
            Using Zip As ZipArchive = ZipFile.OpenRead(_Path)
                For Each Entry As ZipArchiveEntry In Zip.Entries
                    Dim Top As String = Entry.FullName.Split("/"c)(0)
                    Dim Folder As Boolean = Entry.FullName.Length > Top.Length
                    If Not Result.Exists(Function(i) i.Name = Top) Then Result.Add(New ShellFolderItem(_Path, Top, Folder))
                Next
            End Using
        Else
            For Each Child As IO.FileSystemInfo In New IO.DirectoryInfo(_Path).GetFileSystemInfos()
                Result.Add(New ShellFolderItem(Nothing, Child.FullName, TypeOf Child Is IO.DirectoryInfo))
            Next
        End If
        Return New ShellFolderItems(Result)
    End Function

    ''' <summary>
    ''' vOptions is ignored here, whereas the shell's CopyHere reads it as flags, for instance to
    ''' hide its progress dialog. The shell also returns from CopyHere while the copy may still be
    ''' running, and scripts wait for it; here every copy, extraction or zip update has finished
    ''' when the call returns.
    ''' </summary>
    Public Sub CopyHere(ByVal vItem As Object, Optional ByVal vOptions As Object = Nothing) Implements Folder.CopyHere
        Dim Sources As New List(Of ShellFolderItem)
        If TypeOf vItem Is ShellFolderItems Then
            Sources.AddRange(CType(vItem, ShellFolderItems).All)
        ElseIf TypeOf vItem Is ShellFolderItem Then
            Sources.Add(CType(vItem, ShellFolderItem))
        Else
            Dim Path As String = IO.Path.GetFullPath(CStr(vItem))
            Sources.Add(New ShellFolderItem(Nothing, Path, IO.Directory.Exists(Path)))
        End If

        If IsZip Then
            Using Zip As ZipArchive = ZipFile.Open(_Path, ZipArchiveMode.Update)
                For Each Source As ShellFolderItem In Sources
                    AddToZip(Zip, Source.Path, Source.Name)
                Next
            End Using
        Else
            For Each Source As ShellFolderItem In Sources
                If Source.ZipFile IsNot Nothing Then
                    Extract(Source)
                ElseIf Source.IsFolder Then
                    My.Computer.FileSystem.CopyDirectory(Source.Path, IO.Path.Combine(_Path, Source.Name), True)
                Else
                    IO.File.Copy(Source.Path, IO.Path.Combine(_Path, Source.Name), True)
                End If
            Next
        End If
    End Sub

    Private Sub AddToZip(ByVal Zip As ZipArchive, ByVal Path As String, ByVal EntryName As String)
        If IO.Directory.Exists(Path) Then
            For Each Child As IO.FileSystemInfo In New IO.DirectoryInfo(Path).GetFileSystemInfos()
                AddToZip(Zip, Child.FullName, EntryName & "/" & Child.Name)
            Next
        Else
            Dim Old As ZipArchiveEntry = Zip.GetEntry(EntryName)
            If Old IsNot Nothing Then Old.Delete()
            ZipFileExtensions.CreateEntryFromFile(Zip, Path, EntryName)
        End If
    End Sub

    Private Sub Extract(ByVal Source As ShellFolderItem)
        Using Zip As ZipArchive = ZipFile.OpenRead(Source.ZipFile)
            For Each Entry As ZipArchiveEntry In Zip.Entries
                If Entry.FullName = Source.Name Or Entry.FullName.StartsWith(Source.Name & "/") Then
                    Dim Target As String = IO.Path.Combine(_Path, Entry.FullName)
                    If Entry.FullName.EndsWith("/") Then
                        IO.Directory.CreateDirectory(Target)
                    Else
                        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Target))
                        ZipFileExtensions.ExtractToFile(Entry, Target, True)
                    End If
                End If
            Next
        End Using
    End Sub
End Class

''' <summary>
''' A file or folder of a file system folder (Path is its full path), or a top-level entry of a zip
''' file (ZipFile is the archive, Path the entry's name).
''' </summary>
Public Class ShellFolderItem
    Implements FolderItem

    Public ReadOnly ZipFile As String
    Public ReadOnly Path As String
    Private ReadOnly _IsFolder As Boolean

    Public Sub New(ByVal ZipFile As String, ByVal Path As String, ByVal IsFolder As Boolean)
        Me.ZipFile = ZipFile
        Me.Path = Path
        _IsFolder = IsFolder
    End Sub

    Public ReadOnly Property IsFolder() As Boolean Implements FolderItem.IsFolder
        Get
            Return _IsFolder
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements FolderItem.Name
        Get
            If ZipFile IsNot Nothing Then Return Path
            Return IO.Path.GetFileName(Path)
        End Get
    End Property
End Class

Public Class ShellFolderItems
    Implements FolderItems

    Public ReadOnly All As List(Of ShellFolderItem)

    Public Sub New(ByVal Items As List(Of ShellFolderItem))
        All = Items
    End Sub

    Public ReadOnly Property Count() As Integer Implements FolderItems.Count
        Get
            Return All.Count
        End Get
    End Property

    Public Function Item(Optional ByVal index As Object = Nothing) As FolderItem Implements FolderItems.Item
        Return All(CInt(index))
    End Function
End Class
