Namespace TB.Math
Public Module modMath
    ''' <summary>
    ''' The number at the start of a text, with "." or "," as decimal mark: "12,5 px" gives 12.5.
    ''' Text without a number gives 0.
    ''' </summary>
    Public Function myVal(ByVal Wort As String) As Double
        If String.IsNullOrEmpty(Wort) Then Return 0
        Return Val(Wort.Replace(",", "."))
    End Function

    ''' <summary>
    ''' Keeps Value between Min and Max.
    ''' </summary>
    Public Function myTrim(ByVal Value As Double, ByVal Min As Double, ByVal Max As Double) As Double
        If Value < Min Then Return Min
        If Value > Max Then Return Max
        Return Value
    End Function

    ''' <summary>
    ''' A byte count in the largest unit that keeps it at 1 or more: 1536 gives "1.5 KB".
    ''' </summary>
    Public Function BytesToKbMbGb(ByVal Bytes As Long) As String
        Dim Units() As String = {"Bytes", "KB", "MB", "GB"}
        Dim Value As Double = Bytes
        Dim i As Integer = 0
        Do While Value >= 1024 And i < Units.Length - 1
            Value /= 1024
            i += 1
        Loop
        If i = 0 Then Return Bytes & " " & Units(0)
        Return Value.ToString("0.0", Globalization.CultureInfo.InvariantCulture) & " " & Units(i)
    End Function
End Module
End Namespace
