' Stand-in for the Windows shell's WScript.Shell, a host that is not to be had here. CreateObject
' finds it by its ProgId; CreateShortcut(...).Save writes the shortcut as a freedesktop.org desktop
' entry with its target, description, working folder and icon.
<Runtime.InteropServices.ProgId("Wscript.Shell")>
Public Class WScriptShell
    Public Function CreateShortcut(ByVal PathLink As String) As WScriptShortcut
        Return New WScriptShortcut(PathLink)
    End Function
End Class

Public Class WScriptShortcut
    Public ReadOnly FullName As String
    Public TargetPath As String
    Public Description As String
    Public WorkingDirectory As String
    Public IconLocation As String

    Public Sub New(ByVal PathLink As String)
        FullName = PathLink
    End Sub

    Public Sub Save()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FullName))
        IO.File.WriteAllText(FullName, "[Desktop Entry]" & vbLf &
                                       "Type=Application" & vbLf &
                                       "Name=" & IO.Path.GetFileNameWithoutExtension(FullName) & vbLf &
                                       "Comment=" & Description & vbLf &
                                       "Exec=" & TargetPath & vbLf &
                                       "Path=" & WorkingDirectory & vbLf &
                                       "Icon=" & IconLocation & vbLf)
    End Sub
End Class
