''' <summary>
''' Reports the key presses and releases that reach the program while KeyHookEnable is True. It
''' works as an application message filter, so only keys sent to this program's windows are seen.
''' </summary>
Public Class clsKeyHook
    Implements IMessageFilter

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_SYSKEYDOWN As Integer = &H104
    Private Const WM_SYSKEYUP As Integer = &H105
    Private Const LLKHF_UP As Integer = &H80

    Public Structure KBDLLHOOKSTRUCT
        Public vkCode As Integer
        Public flags As Integer
    End Structure

    ''' <summary>
    ''' wParam is the window message; lParam.flags is 0 on a press and &amp;H80 on a release.
    ''' </summary>
    Public Event KeyPressed(ByVal nCode As Integer, ByVal wParam As IntPtr, ByRef lParam As KBDLLHOOKSTRUCT)

    Private _KeyHookEnable As Boolean
    Public Property KeyHookEnable() As Boolean
        Get
            Return _KeyHookEnable
        End Get
        Set(ByVal value As Boolean)
            If value = _KeyHookEnable Then Exit Property
            _KeyHookEnable = value
            If value Then
                Application.AddMessageFilter(Me)
            Else
                Application.RemoveMessageFilter(Me)
            End If
        End Set
    End Property

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg = WM_KEYDOWN Or m.Msg = WM_KEYUP Or m.Msg = WM_SYSKEYDOWN Or m.Msg = WM_SYSKEYUP Then
            Dim lParam As New KBDLLHOOKSTRUCT
            lParam.vkCode = CInt(m.WParam.ToInt64 And &HFFFF)
            If m.Msg = WM_KEYUP Or m.Msg = WM_SYSKEYUP Then lParam.flags = LLKHF_UP
            RaiseEvent KeyPressed(0, New IntPtr(m.Msg), lParam)
        End If
        Return False
    End Function
End Class
