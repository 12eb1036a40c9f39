Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace TB.Imaging
Public Module modImaging
    ''' <summary>
    ''' A bitmap of the given size filled from top to bottom with a gradient from ColorTop to
    ''' ColorBottom, both given as ARGB values.
    ''' </summary>
    Public Function FarbVerlauf(ByVal Size As Size, ByVal ColorTop As Integer, ByVal ColorBottom As Integer) As Bitmap
        Dim bmp As New Bitmap(System.Math.Max(1, Size.Width), System.Math.Max(1, Size.Height))
        Using g As Graphics = Graphics.FromImage(bmp)
            Using br As New LinearGradientBrush(New Point(0, 0), New Point(0, bmp.Height), Color.FromArgb(ColorTop), Color.FromArgb(ColorBottom))
                g.FillRectangle(br, 0, 0, bmp.Width, bmp.Height)
            End Using
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' The pixel format for a number of bytes per pixel.
    ''' </summary>
    Public Function PixelFormatInBytes(ByVal BytesPerPixel As Integer) As PixelFormat
        Select Case BytesPerPixel
            Case 2
                Return PixelFormat.Format16bppRgb555
            Case 4
                Return PixelFormat.Format32bppRgb
            Case Else
                Return PixelFormat.Format24bppRgb
        End Select
    End Function

    ''' <summary>
    ''' Builds a bitmap from raw pixel rows of Stride bytes each. Flip turns a bottom-up buffer
    ''' upright.
    ''' </summary>
    Public Function ArrayToBitmapData(ByVal Data() As Byte, ByVal Size As Size, ByVal Format As PixelFormat, ByVal Stride As Integer, ByVal Flip As Boolean) As Bitmap
        Dim bmp As New Bitmap(Size.Width, Size.Height, Format)
        Dim bd As BitmapData = bmp.LockBits(New Rectangle(0, 0, Size.Width, Size.Height), ImageLockMode.WriteOnly, Format)
        Try
            Dim RowLength As Integer = System.Math.Min(System.Math.Abs(Stride), System.Math.Abs(bd.Stride))
            For y As Integer = 0 To Size.Height - 1
                Dim SourceRow As Integer = If(Flip, Size.Height - 1 - y, y)
                Runtime.InteropServices.Marshal.Copy(Data, SourceRow * Stride, IntPtr.Add(bd.Scan0, y * bd.Stride), RowLength)
            Next
        Finally
            bmp.UnlockBits(bd)
        End Try
        Return bmp
    End Function

    ''' <summary>
    ''' Loads a picture into memory and closes the file at once, so it can be renamed or deleted
    ''' while the picture is shown. With ReturnNothingOnError a file that is no picture gives
    ''' Nothing instead of an exception.
    ''' </summary>
    Public Function LoadBitmapWithoutLock(ByVal FileName As String, ByVal ReturnNothingOnError As Boolean) As Bitmap
        Try
            Using ms As New IO.MemoryStream(IO.File.ReadAllBytes(FileName))
                Using img As Image = Image.FromStream(ms)
                    Return New Bitmap(img)
                End Using
            End Using
        Catch ex As Exception
            If ReturnNothingOnError Then Return Nothing
            Throw
        End Try
    End Function

    Public Function CreateReScaledImage(ByVal Img As Image, ByVal NewSize As Size) As Bitmap
        Dim bmp As New Bitmap(System.Math.Max(1, NewSize.Width), System.Math.Max(1, NewSize.Height))
        Using g As Graphics = Graphics.FromImage(bmp)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.DrawImage(Img, 0, 0, bmp.Width, bmp.Height)
        End Using
        Return bmp
    End Function

    Public Function IconFromBitmap(ByVal Bmp As Bitmap) As Icon
        Return Icon.FromHandle(Bmp.GetHicon())
    End Function

    ''' <summary>
    ''' Saves the bitmap as JPEG with the given quality (0 to 100); an existing file is replaced.
    ''' </summary>
    Public Sub SaveJpg(ByVal FileName As String, ByVal Bmp As Bitmap, ByVal QualityPercent As Single)
        Dim Codec As ImageCodecInfo = Array.Find(ImageCodecInfo.GetImageEncoders(), Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
        Using Params As New EncoderParameters(1)
            Params.Param(0) = New EncoderParameter(Encoder.Quality, CLng(QualityPercent))
            Bmp.Save(FileName, Codec, Params)
        End Using
    End Sub

    ''' <summary>
    ''' The icon the system associates with the file, scaled to Size; a blank bitmap where there
    ''' is none.
    ''' </summary>
    Public Function ImageFromAssociatedFile(ByVal fi As IO.FileInfo, ByVal Size As Size) As Bitmap
        Try
            Using ico As Icon = Icon.ExtractAssociatedIcon(fi.FullName)
                Return CreateReScaledImage(ico.ToBitmap, Size)
            End Using
        Catch ex As Exception
            Return New Bitmap(Size.Width, Size.Height)
        End Try
    End Function
End Module
End Namespace
