''' <summary>
''' Walks StartDirectory and its subfolders. Each folder is reported by DirectoryFound first; its
''' files and subfolders are visited only while the handler leaves ContinueRecursion True.
''' </summary>
Public Class FileSystemEnumerator

    Public Event DirectoryFound(ByVal Directory As System.IO.DirectoryInfo, ByRef ContinueRecursion As Boolean)
    Public Event FileFound(ByVal File As System.IO.FileInfo)

    Private _StartDirectory As System.IO.DirectoryInfo
    Public Property StartDirectory() As System.IO.DirectoryInfo
        Get
            Return _StartDirectory
        End Get
        Set(ByVal value As System.IO.DirectoryInfo)
            _StartDirectory = value
        End Set
    End Property

    Public Sub Enumerate()
        Enumerate(_StartDirectory)
    End Sub

    Private Sub Enumerate(ByVal Directory As System.IO.DirectoryInfo)
        Dim ContinueRecursion As Boolean = True
        RaiseEvent DirectoryFound(Directory, ContinueRecursion)
        If Not ContinueRecursion Then Exit Sub

        For Each fi As System.IO.FileInfo In Directory.GetFiles()
            RaiseEvent FileFound(fi)
        Next
        For Each di As System.IO.DirectoryInfo In Directory.GetDirectories()
            Enumerate(di)
        Next
    End Sub

End Class
