' Stand-in for the ExifWorks library, outside code that is not to be had here. It reads a
' picture's EXIF tags through System.Drawing's property items and lists them as "Name: value"
' lines, one a tag, after the file name and the picture size.
Imports System.Drawing.Imaging

Public Class ExifWorks
    Implements IDisposable

    Private ReadOnly _FileName As String
    Private _Image As Image

    Private Shared ReadOnly TagNames As New Dictionary(Of Integer, String) From {
        {&H10E, "Description"}, {&H10F, "EquipMaker"}, {&H110, "EquipModel"}, {&H112, "Orientation"},
        {&H11A, "XResolution"}, {&H11B, "YResolution"}, {&H128, "ResolutionUnit"}, {&H131, "Software"},
        {&H132, "DateTime"}, {&H13B, "Artist"}, {&H8298, "Copyright"}, {&H829A, "ExposureTime"},
        {&H829D, "FNumber"}, {&H8827, "ISOSpeed"}, {&H9003, "DateTimeOriginal"}, {&H9004, "DateTimeDigitized"},
        {&H9209, "Flash"}, {&H920A, "FocalLength"}, {&H9286, "UserComment"}, {&HA002, "PixelXDimension"},
        {&HA003, "PixelYDimension"}}

    Public Sub New(ByVal FileName As String)
        _FileName = FileName
        Try
            _Image = Image.FromFile(FileName)
        Catch ex As Exception
            _Image = Nothing
        End Try
    End Sub

    Public Overrides Function ToString() As String
        Dim Lines As New List(Of String)
        Lines.Add("File: " & IO.Path.GetFileName(_FileName))
        If _Image Is Nothing Then Return String.Join(vbCrLf, Lines)

        Lines.Add("Width: " & _Image.Width)
        Lines.Add("Height: " & _Image.Height)
        For Each p As PropertyItem In _Image.PropertyItems
            Dim Name As String = Nothing
            If Not TagNames.TryGetValue(p.Id, Name) Then Name = "Tag" & p.Id.ToString("X4")
            Lines.Add(Name & ": " & FormatValue(p))
        Next
        Return String.Join(vbCrLf, Lines)
    End Function

    ''' <summary>
    ''' ASCII as text, numbers and fractions as values separated by blanks, anything else by its
    ''' length.
    ''' </summary>
    Private Shared Function FormatValue(ByVal p As PropertyItem) As String
        Dim Values As New List(Of String)
        Select Case p.Type
            Case 2
                Return System.Text.Encoding.ASCII.GetString(p.Value).TrimEnd(Chr(0)).Trim
            Case 3
                For i As Integer = 0 To p.Value.Length - 2 Step 2
                    Values.Add(BitConverter.ToUInt16(p.Value, i).ToString)
                Next
            Case 4, 9
                For i As Integer = 0 To p.Value.Length - 4 Step 4
                    Values.Add(If(p.Type = 4, BitConverter.ToUInt32(p.Value, i).ToString, BitConverter.ToInt32(p.Value, i).ToString))
                Next
            Case 5, 10
                For i As Integer = 0 To p.Value.Length - 8 Step 8
                    If p.Type = 5 Then
                        Values.Add(BitConverter.ToUInt32(p.Value, i) & "/" & BitConverter.ToUInt32(p.Value, i + 4))
                    Else
                        Values.Add(BitConverter.ToInt32(p.Value, i) & "/" & BitConverter.ToInt32(p.Value, i + 4))
                    End If
                Next
            Case Else
                Return p.Value.Length & " bytes"
        End Select
        Return String.Join(" ", Values)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _Image IsNot Nothing Then _Image.Dispose()
        _Image = Nothing
    End Sub
End Class
