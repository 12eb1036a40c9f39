Namespace Global.TB_Interface
''' <summary>
''' Interfaces that plug-ins such as In_DirectShow.dll implement. The plug-in builds against these
''' very types, so the program can cast its objects to them.
''' </summary>
Public Class clsInterfaces

    Public Interface GlobalInterface
    End Interface

    ''' <summary>
    ''' A video source. While Play is True, ImageArrayIsReady is raised every FrameRateTime
    ''' milliseconds with the frame in ImageByteArray.
    ''' </summary>
    Public Interface VideoInputInterface
        Inherits GlobalInterface
        Event ImageArrayIsReady(ByVal imageIdentifier As Integer, ByVal imageSize As System.Drawing.Size, ByVal BitsPerPixel As Integer, ByVal Stride As Integer)
        Property Play() As Boolean
        Property FrameRateTime() As Integer
        ReadOnly Property IsConnected() As Boolean
        ReadOnly Property ImageByteArray() As Byte()
        Sub ConnectToCamera(ByVal CameraName As String)
        Sub DisconnectFromCamera()
        Sub ShowFormatDialog()
    End Interface

End Class
End Namespace
