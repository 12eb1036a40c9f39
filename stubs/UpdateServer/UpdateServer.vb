' Stand-in for the online update server, which is not to be had here. Started with a folder of
' offered files and the address to listen on (for example https://localhost:8443/update/, with
' the port's certificate in ~/.config/.mono/httplistener as Mono's HttpListener wants it), it
' answers the update dialog's GET .../update.aspx: where the folder holds a file named like the
' module that ModuleInfo_FileName names, it returns that file's version, link, size and hash,
' else nothing; it serves the offered files at .../files/<name>.
Imports System.Net

Public Module modUpdateServer
    Public Sub Main(ByVal Args() As String)
        Dim Folder As New IO.DirectoryInfo(Args(0))
        Dim Prefix As String = Args(1)
        If Not Prefix.EndsWith("/") Then Prefix &= "/"
        Dim Listener As New HttpListener
        Listener.Prefixes.Add(Prefix)
        Listener.Start()
        Console.WriteLine("Offering " & Folder.FullName & " at " & Prefix)
        Do
            Dim Context As HttpListenerContext = Listener.GetContext
            Try
                Answer(Context, Folder)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                Context.Response.StatusCode = 500
            Finally
                Context.Response.Close()
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal Context As HttpListenerContext, ByVal Folder As IO.DirectoryInfo)
        Dim Path As String = Context.Request.Url.AbsolutePath
        Dim BasePath As String = Path.Substring(0, Path.LastIndexOf("/") + 1)
        If Path.ToLower.EndsWith("/update.aspx") Then
            Dim Offered As IO.FileInfo = OfferedFile(Folder, QueryValue(Context.Request.Url.Query, "ModuleInfo_FileName"))
            Dim Body As String = ""
            If Offered IsNot Nothing Then
                Dim Link As String = Context.Request.Url.Scheme & "://" & Context.Request.Url.Authority & BasePath & "files/" & Uri.EscapeDataString(Offered.Name)
                Body = "Online_Version=" & FileVersionInfo.GetVersionInfo(Offered.FullName).ProductVersion & ";" &
                       "Online_Link=" & Link & ";" &
                       "Online_FileSize=" & Offered.Length & ";" &
                       "Online_Hash=" & CyreRel.TB.FileSystem.modFileSystem.GetMD5Hash(Offered) & ";"
            End If
            Console.WriteLine("update.aspx " & If(Offered Is Nothing, "-", Offered.Name))
            Dim Data() As Byte = System.Text.Encoding.UTF8.GetBytes(Body)
            Context.Response.ContentType = "text/plain; charset=utf-8"
            Context.Response.OutputStream.Write(Data, 0, Data.Length)
        ElseIf Path.Contains("/files/") Then
            Dim fi As New IO.FileInfo(IO.Path.Combine(Folder.FullName, Uri.UnescapeDataString(Path.Substring(Path.LastIndexOf("/") + 1))))
            If Not fi.Exists Then
                Context.Response.StatusCode = 404
                Exit Sub
            End If
            Dim Data() As Byte = IO.File.ReadAllBytes(fi.FullName)
            Context.Response.ContentLength64 = Data.Length
            Context.Response.OutputStream.Write(Data, 0, Data.Length)
        Else
            Context.Response.StatusCode = 404
        End If
    End Sub

    ''' <summary>
    ''' A value of the query, sent as Base64 with "=" written as "_".
    ''' </summary>
    Private Function QueryValue(ByVal Query As String, ByVal Key As String) As String
        For Each Part As String In Query.TrimStart("?"c).Split("&"c)
            Dim i As Integer = Part.IndexOf("=")
            If i > 0 AndAlso Part.Substring(0, i) = Key Then
                Dim Value As String = Uri.UnescapeDataString(Part.Substring(i + 1)).Replace("_", "=")
                Return System.Text.Encoding.ASCII.GetString(Convert.FromBase64String(Value))
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The file of the folder named like the last part of the module's path, or Nothing.
    ''' </summary>
    Private Function OfferedFile(ByVal Folder As IO.DirectoryInfo, ByVal ModulePath As String) As IO.FileInfo
        Dim Name As String = ModulePath.Substring(ModulePath.LastIndexOfAny({"\"c, "/"c}) + 1)
        If Name.Length = 0 Then Return Nothing
        Dim fi As New IO.FileInfo(IO.Path.Combine(Folder.FullName, Name))
        If fi.Exists Then Return fi
        Return Nothing
    End Function
End Module
