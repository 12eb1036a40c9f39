' Stand-in for the DirectShow camera plug-in: there is no camera here. Once connected and set to
' play, it streams a generated 640 x 480 RGB picture that moves from frame to frame.
Imports TB_Interface.clsInterfaces

Public Class clsVideoInput
    Implements VideoInputInterface

    Public Event ImageArrayIsReady(ByVal imageIdentifier As Integer, ByVal imageSize As Size, ByVal BitsPerPixel As Integer, ByVal Stride As Integer) Implements VideoInputInterface.ImageArrayIsReady

    Private Const FrameWidth As Integer = 640
    Private Const FrameHeight As Integer = 480
    Private Const FrameStride As Integer = FrameWidth * 3
    Private WithEvents TimerFrame As New Timer
    Private _IsConnected As Boolean
    Private _Play As Boolean
    Private _FrameNumber As Integer
    Private _Frame(FrameStride * FrameHeight - 1) As Byte

    Public Property Play() As Boolean Implements VideoInputInterface.Play
        Get
            Return _Play
        End Get
        Set(ByVal value As Boolean)
            _Play = value
            TimerFrame.Enabled = _Play And _IsConnected
        End Set
    End Property

    Public Property FrameRateTime() As Integer Implements VideoInputInterface.FrameRateTime
        Get
            Return TimerFrame.Interval
        End Get
        Set(ByVal value As Integer)
            TimerFrame.Interval = Math.Max(1, value)
        End Set
    End Property

    Public ReadOnly Property IsConnected() As Boolean Implements VideoInputInterface.IsConnected
        Get
            Return _IsConnected
        End Get
    End Property

    Public ReadOnly Property ImageByteArray() As Byte() Implements VideoInputInterface.ImageByteArray
        Get
            Return _Frame
        End Get
    End Property

    Public Sub ConnectToCamera(ByVal CameraName As String) Implements VideoInputInterface.ConnectToCamera
        _IsConnected = True
        Play = _Play
    End Sub

    Public Sub DisconnectFromCamera() Implements VideoInputInterface.DisconnectFromCamera
        _IsConnected = False
        Play = _Play
    End Sub

    Public Sub ShowFormatDialog() Implements VideoInputInterface.ShowFormatDialog
        MessageBox.Show(String.Format("Video format: {0} x {1}, 24 bit RGB, one frame every {2} ms", FrameWidth, FrameHeight, FrameRateTime), "In_DirectShow")
    End Sub

    ''' <summary>
    ''' Colour bars that scroll sideways and a bright square that moves down by the frame number.
    ''' </summary>
    Private Sub TimerFrame_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerFrame.Tick
        _FrameNumber += 1
        Dim Row(FrameStride - 1) As Byte
        For x As Integer = 0 To FrameWidth - 1
            Dim Bar As Integer = ((x + _FrameNumber * 8) \ 80) Mod 8
            Row(x * 3) = If((Bar And 1) <> 0, CByte(220), CByte(30))
            Row(x * 3 + 1) = If((Bar And 2) <> 0, CByte(220), CByte(30))
            Row(x * 3 + 2) = If((Bar And 4) <> 0, CByte(220), CByte(30))
        Next
        For y As Integer = 0 To FrameHeight - 1
            Buffer.BlockCopy(Row, 0, _Frame, y * FrameStride, FrameStride)
        Next
        Dim Top As Integer = (_FrameNumber * 4) Mod (FrameHeight - 40)
        For y As Integer = Top To Top + 39
            For i As Integer = 0 To 40 * 3 - 1
                _Frame(y * FrameStride + 300 * 3 + i) = 255
            Next
        Next
        RaiseEvent ImageArrayIsReady(_FrameNumber, New Size(FrameWidth, FrameHeight), 24, FrameStride)
    End Sub
End Class
