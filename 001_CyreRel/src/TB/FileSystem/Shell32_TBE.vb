''' <summary>
''' The parts of the shell's automation interface that UnZip uses: folders and zip files seen as
''' folders, their items, and copying items into a folder.
''' </summary>
Namespace TB.FileSystem.Shell32_TBE
    Public Interface IShellDispatch
        Function ShellNameSpace(ByVal vDir As Object) As Folder
    End Interface

    Public Interface Folder
        Function Items() As FolderItems
        Sub CopyHere(ByVal vItem As Object, Optional ByVal vOptions As Object = Nothing)
    End Interface

    Public Interface FolderItems
        ReadOnly Property Count() As Integer
        Function Item(Optional ByVal index As Object = Nothing) As FolderItem
    End Interface

    Public Interface FolderItem
        ReadOnly Property IsFolder() As Boolean
        ReadOnly Property Name() As String
    End Interface
End Namespace
