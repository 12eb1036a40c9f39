''' <summary>
''' Downloads one URL synchronously into memory and reports through events tagged with the caller's
''' Index and Url. The response is read in 4096-byte chunks until a read returns nothing or Abort is
''' set, and Progress is raised against the expected FileSize. FileDownloaded is raised after the
''' streams close, even when the request failed, and carries whatever bytes arrived.
''' </summary>
Public Class clsFileDownloader

   Public Event Progress(ByVal Index As Integer, ByVal Url As String, ByVal Value As Single)
   Public Event FileDownloaded(ByVal Index As Integer, ByVal Url As String, ByVal Data As Byte())
   Private _Abort As Boolean

   Public Sub ReadFileFromWebSite(ByVal Index As Integer, ByVal Url As String, ByVal FileSize As Long)
      Dim wClient As Net.HttpWebRequest
      Dim wResponse As Net.HttpWebResponse = Nothing
      Dim rStream As IO.Stream = Nothing
      Dim mStream As New IO.MemoryStream

      Dim CurrentBytesRead As Integer
      Dim CurrentPercent As Integer
      Dim LastPercent As Integer
      Dim Buffer(4096) As Byte

      ' Cleared at the start of every call, so Abort only takes effect if it is set while the loop
      ' runs; a True set before the call is lost.
      _Abort = False

      Try
         wClient = System.Net.WebRequest.Create(Url)
         wResponse = wClient.GetResponse
         rStream = wResponse.GetResponseStream
         Do
            If _Abort = True Then Exit Do

            CurrentBytesRead = rStream.Read(Buffer, 0, 4096)
            If CurrentBytesRead > 0 Then mStream.Write(Buffer, 0, CurrentBytesRead)

            ' The value is rounded to a whole percent, so 2048 of 8192 bytes gives 25. Progress
            ' fires at 0, at 100, and whenever the value is at least two points above the last one
            ' reported.
            CurrentPercent = (mStream.Length / FileSize * 100)
            If CurrentPercent = 0 Or CurrentPercent = 100 Or CurrentPercent - LastPercent > 1 Then
               Try
                  RaiseEvent Progress(Index, Url, CurrentPercent)
               Catch ex As Exception
               End Try

               LastPercent = CurrentPercent
            End If
         Loop Until CurrentBytesRead <= 0
      Catch ex As Exception
         Debug.WriteLine("clsFileDownloader:ReadFileFromWebSite:" & ex.Message & " url=" & Url)
      Finally
         If rStream IsNot Nothing Then rStream.Close()
         If wResponse IsNot Nothing Then wResponse.Close()
      End Try
      RaiseEvent FileDownloaded(Index, Url, mStream.ToArray)
   End Sub

   Public Property Abort() As Boolean
      Get
         Abort = _Abort
      End Get
      Set(ByVal value As Boolean)
         _Abort = value
      End Set
   End Property

End Class
