' Supplies application paths and switches starting with Windows on or off through the current
' user's Run registry key. The value name is the product name, so the getter and the setter use
' the same entry.
Imports Microsoft.Win32

Namespace TB.SystemMain
Public Module modSystem
    ''' <summary>
    ''' Adds a backslash both before and after the product name, so the result always ends in one.
    ''' </summary>
    Public Function DocumentPath() As String
        Dim Pfad As String

        Pfad = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If Right(Pfad, 1) <> "\" Then Pfad &= "\"
        Pfad &= Application.ProductName
        If Right(Pfad, 1) <> "\" Then Pfad &= "\"
        Return Pfad
    End Function
    Public Function AppPath() As String
        Dim Pfad As String

        Pfad = New System.IO.FileInfo(Application.ExecutablePath).DirectoryName
        If Right(Pfad, 1) <> "\" Then Pfad &= "\"

        Return Pfad
    End Function

    ''' <summary>
    ''' True only when a value named after the product exists; any error, such as a missing key,
    ''' returns False.
    ''' </summary>
    Public Function GetAutoStartApplication() As Boolean
        Dim regKey As Microsoft.Win32.RegistryKey

        Try


            regKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)

            Using regKey
                If regKey.GetValue(Application.ProductName) Is Nothing Then
                    'kein startup
                Else
                    Return True
                End If
            End Using

        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Enabling stores the quoted executable path plus /autorun=1. Disabling removes the value and
    ''' does not complain if it is already gone.
    ''' </summary>
    Public Function SetAutoStartApplication(ByVal Active As Boolean) As Integer
        Dim regKey As Microsoft.Win32.RegistryKey


        Try
            regKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)

            Using regKey
                Dim tmp As String = "0"
                If Active Then
                    tmp = """" & Application.ExecutablePath & """ /autorun=1"
                    regKey.SetValue(Application.ProductName, tmp, RegistryValueKind.String)
                Else
                    regKey.DeleteValue(Application.ProductName, False)
                End If
            End Using

        Catch ex As Exception
            ' 0 means done; a key that cannot be opened or written gives -1.
            Return -1
        End Try
    End Function

End Module
End Namespace
