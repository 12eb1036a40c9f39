' Builds an About box that shows program, assembly, operating-system and screen details, plus an
' animated gradient background. CreateInfos assembles the detail text; PaintInfos renders it into
' a picture box and copies it to the clipboard on request. Setting MoreText regenerates the
' picture straight away. Initialize draws the static backgrounds and first picture and must run
' after InitializeComponent, since it reads control sizes. While the form is visible, a timer
' keeps repainting the background, reusing the brush and previous tile kept in the fields.
Imports System.Text
Imports System.IO
Imports CyreRel.TB.SystemMain

Public Class frmGlobalAbout

#Region "Declarations"
    ''' <summary>
    ''' Gradient brush rebuilt on every timer tick and sized to the tile being drawn.
    ''' </summary>
    Private VBrush As System.Drawing.Drawing2D.LinearGradientBrush
    ''' <summary>
    ''' Tile from the previous tick, blended over the next frame; Nothing before the first tick.
    ''' </summary>
    Private OldBm As Bitmap

    ''' <summary>
    ''' Identity colour matrix except for the alpha term, which scales alpha by 0.85; an opaque
    ''' pixel (alpha 255) comes out at about 217.
    ''' </summary>
    Private ptsArray()() As Single = New Single()() _
      {New Single() {1, 0, 0, 0, 0}, _
       New Single() {0, 1, 0, 0, 0}, _
       New Single() {0, 0, 1, 0, 0}, _
       New Single() {0, 0, 0, 0.85, 0}, _
       New Single() {0, 0, 0, 0, 1}}
    Private clrMatrix As New Imaging.ColorMatrix(ptsArray)
    Private imgAttributes As New Imaging.ImageAttributes

    Private _MoreText As String
    Public Property MoreText() As String
        Get
            Return _MoreText
        End Get
        Set(ByVal value As String)
            ' Changing the extra text repaints the info picture immediately, so callers need no
            ' separate refresh.
            _MoreText = value
            PaintInfos()
        End Set
    End Property

    Public Property LogoImage() As Bitmap
        Get
            Return CType(picApplicationLogo.Image, Bitmap)
        End Get
        Set(ByVal value As Bitmap)
            picApplicationLogo.Image = value
        End Set
    End Property

    ''' <summary>
    ''' CreateInfos and the clipboard button both use this text, so picture and clipboard match
    ''' apart from the clock values, which are read at each call.
    ''' </summary>
    Private Function CreateInfos() As String
        Dim sb As New StringBuilder()
        ' Two tabs between label and value roughly line up the values in a column.
        Dim p As String = vbTab + vbTab
        ' With Resume Next, any line that throws is skipped and the rest of the text is still
        ' built.
        On Error Resume Next

        ' When present, the whole partner file is placed above the program details.
        Dim fp As New FileInfo(modSystem.AppPath() + "partner.txt")
        If fp.Exists Then
            Dim customer As String
            customer = My.Computer.FileSystem.ReadAllText(fp.FullName)
            sb.AppendLine(customer)
        End If

        sb.AppendLine("Application: " + p + My.Application.Info.Title)
        sb.AppendLine("Trademark: " + p + My.Application.Info.Trademark)

        sb.AppendLine("Assembly: " + p + My.Application.Info.Version.ToString)
        sb.AppendLine("Company: " + p + My.Application.Info.CompanyName)
        sb.AppendLine("Copyright: " + p + My.Application.Info.Copyright)
        sb.AppendLine("AssemblyName: " + p + My.Application.Info.AssemblyName)

        sb.AppendLine("")
        ' MoreText goes between the assembly block and the runtime block, followed by an extra
        ' line break.
        If MoreText IsNot Nothing Then sb.AppendLine(MoreText + vbCrLf)

        sb.AppendLine("App. title: " + p + Application.ProductName)
        sb.AppendLine("File version: " + p + Application.ProductVersion)
        sb.AppendLine("Exe path: " + p + Application.ExecutablePath)
        sb.AppendLine("Startuppath: " + p + Application.StartupPath)

        sb.AppendLine("")
        sb.AppendLine("OSFullName: " + p + My.Computer.Info.OSFullName)
        sb.AppendLine("OSVersion: " + p + My.Computer.Info.OSVersion)

        ' Gives the primary screen's working area (excluding the taskbar) and its colour depth,
        ' for example "1920 x 1040 (x32)".
        sb.AppendLine("Screen res.: " + p + My.Computer.Screen.WorkingArea.Width.ToString + " x " + My.Computer.Screen.WorkingArea.Height.ToString + " (x" & My.Computer.Screen.BitsPerPixel & ")")
        sb.AppendLine("Local time: " + p + My.Computer.Clock.LocalTime.ToString)
        sb.AppendLine("Gmt time: " + p + My.Computer.Clock.GmtTime.ToString)
        sb.AppendLine("Network: " + p & My.Computer.Network.IsAvailable)

        sb.AppendLine("Culture name: " + p + My.Application.Culture.Name)

        Return sb.ToString

    End Function

    Private Sub PaintInfos()
        ' The bitmap matches the picture box's current size, and DrawString keeps text within its
        ' bounds, so lines beyond the bottom are not shown.
        Dim bm As New Bitmap(picInfos.Width, picInfos.Height)
        Using gr As Graphics = Graphics.FromImage(bm)
            gr.Clear(Color.White)
            gr.DrawString(CreateInfos(), Me.Font, Brushes.Black, bm.GetBounds(GraphicsUnit.Pixel))
        End Using
        picInfos.Image = bm
    End Sub

#End Region


#Region "Initialize"

    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        Initialize()
    End Sub

    Public Sub Initialize()
        ' A case-insensitive match on the trademark picks the second image list entry as a 24x24
        ' thumbnail; otherwise the first entry is used at 31x16.
        If My.Application.Info.Trademark.ToLower.Contains("goldengel") Then
            picLogo.Image = imgLst.Images(1).GetThumbnailImage(24, 24, Nothing, Nothing)
        Else
            picLogo.Image = imgLst.Images(0).GetThumbnailImage(31, 16, Nothing, Nothing)
        End If
        VBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height), Color.FromArgb(250, 250, 255), Color.FromArgb(185, 185, 190))
        ' A one-pixel-wide strip the height of the form, tiled across the panel, gives a vertical
        ' gradient without a full-size bitmap.
        Dim b As New Bitmap(1, Me.Height)
        Using g As Graphics = Graphics.FromImage(b)
            g.FillRectangle(VBrush, VBrush.Rectangle)
        End Using
        TableLayoutPanel1.BackgroundImage = b
        TableLayoutPanel1.BackgroundImageLayout = ImageLayout.Tile

        Panel1.BackColor = Color.White
        ' Each panel gets a white back colour and a background bitmap carrying a thin outline,
        ' drawn once here rather than on every paint.
        b = New Bitmap(Panel1.Width - 1, Panel1.Height - 1 + 1)
        Using g As Graphics = Graphics.FromImage(b)
            g.DrawRectangle(Pens.LightSteelBlue, System.Drawing.Rectangle.Truncate(b.GetBounds(GraphicsUnit.Pixel)))
        End Using
        Panel1.BackgroundImage = b

        Panel2.BackColor = Color.White
        b = New Bitmap(Panel2.Width - 1, Panel2.Height - 1 + 1)
        Using g As Graphics = Graphics.FromImage(b)
            Dim r As Rectangle = System.Drawing.Rectangle.Truncate(b.GetBounds(GraphicsUnit.Pixel))
            ' Shifting the rectangle up one pixel puts its top line at y = -1, outside the bitmap,
            ' so that edge is not drawn.
            r.Offset(0, -1)
            g.DrawRectangle(Pens.LightSteelBlue, r)
        End Using
        Panel2.BackgroundImage = b

        Panel3.BackColor = Color.White
        b = New Bitmap(Panel3.Width - 1, Panel3.Height - 1 + 2)
        Using g As Graphics = Graphics.FromImage(b)
            Dim r As Rectangle = System.Drawing.Rectangle.Truncate(b.GetBounds(GraphicsUnit.Pixel))
            r.Offset(0, -1)
            g.DrawRectangle(Pens.LightSteelBlue, r)
        End Using
        Panel3.BackgroundImage = b

        Text = "About " + My.Application.Info.Title + " - V" + Application.ProductVersion
        lblApplicationTitle.Text = My.Application.Info.Title
        lblTradeMark.Text = My.Application.Info.Trademark
        PaintInfos()
    End Sub


#End Region

#Region "Events"
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Hiding rather than closing keeps the instance reusable and stops the timer through
        ' VisibleChanged.
        Visible = False
    End Sub
    Private Sub lblWebLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWebLink.Click
        Try
            ' The link text is passed to the shell as is; any failure to start it is ignored.
            System.Diagnostics.Process.Start(lblWebLink.Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lblWebLink_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWebLink.MouseEnter
        Dim OldFont As Font = lblWebLink.Font
        ' The label owns the old font until the new one is assigned, so it is disposed only
        ' afterwards.
        lblWebLink.Font = New Font(lblWebLink.Font.Name, lblWebLink.Font.Size, FontStyle.Underline, GraphicsUnit.Point)
        OldFont.Dispose()
    End Sub

    Private Sub lblWebLink_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWebLink.MouseLeave
        Dim OldFont As Font = lblWebLink.Font
        lblWebLink.Font = New Font(lblWebLink.Font.Name, lblWebLink.Font.Size, FontStyle.Regular, GraphicsUnit.Point)
        OldFont.Dispose()
    End Sub

    Private Sub btnClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClipboard.Click
        Clipboard.Clear()
        ' Regenerates the text instead of reading the picture, so the clipboard gets plain text
        ' with current clock values.
        Clipboard.SetText(CreateInfos())
        MsgBox("Info is now in your clipboard")
    End Sub

    Private Sub TimerDraw_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerDraw.Tick
        ' The tile is square, using the larger of a tenth of each side; a 400x300 form gives 40
        ' and 30, so 40x40.
        Dim bsize As New Size(Me.Width / 10, Me.Height / 10)
        bsize.Width = Math.Max(bsize.Width, bsize.Height)
        bsize.Height = Math.Max(bsize.Width, bsize.Height)
        ' Ticks are 100 ns units, so the sine argument advances one radian every 600 seconds and
        ' the angle swings between -3600 and 3600 degrees.
        Dim angle As Single = Math.Sin(Now.Ticks / (60 * (10 ^ 8))) * 360 * 10
        Dim mx As New Drawing2D.Matrix
        ' Each tick replaces the brush, the background and the kept tile, so the old ones are
        ' disposed.
        If VBrush IsNot Nothing Then VBrush.Dispose()
        VBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, bsize.Height), Color.FromArgb(250, 250, 255), Color.FromArgb(185, 185, 190))
        Dim nb As New Bitmap(bsize.Width, bsize.Height)
        Using g As Graphics = Graphics.FromImage(nb)
            g.FillRectangle(VBrush, New Rectangle(0, 0, nb.Width, nb.Height))
        End Using
        Dim b As New Bitmap(Me.Width, Me.Height)
        Using g As Graphics = Graphics.FromImage(b)
            ' The rotation pivots on the form's centre, and the small tile is stretched over the
            ' whole form.
            mx.RotateAt(angle, New Point(Me.Width / 2, Me.Height / 2))
            g.Transform = mx
            g.DrawImage(nb, New Rectangle(0, 0, b.Width, b.Height), New Rectangle(0, 0, nb.Width, nb.Height), GraphicsUnit.Pixel)
            g.ResetTransform()
            If OldBm IsNot Nothing Then
                imgAttributes.SetColorMatrix(clrMatrix, Imaging.ColorMatrixFlag.[Default], Imaging.ColorAdjustType.Bitmap)
                ' The previous tile is drawn without rotation at 85% opacity over the rotated one,
                ' using the alpha matrix above.
                g.DrawImage(OldBm, New Rectangle(0, 0, b.Width, b.Height), 0, 0, OldBm.Width, OldBm.Height, GraphicsUnit.Pixel, imgAttributes)
            End If
        End Using
        mx.Dispose()
        If TableLayoutPanel1.BackgroundImage IsNot Nothing Then TableLayoutPanel1.BackgroundImage.Dispose()
        TableLayoutPanel1.BackgroundImage = b
        If OldBm IsNot Nothing Then OldBm.Dispose()
        ' A clone is kept because nb is disposed on the next line.
        OldBm = nb.Clone()
        nb.Dispose()
    End Sub

    Private Sub frmTbeAbout_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' The background moves only while the box is shown.
        TimerDraw.Enabled = Visible
    End Sub

    Private Sub btnScreenshot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScreenshot.Click
        ' Captures only the primary screen, copying from its top-left corner into a bitmap of the
        ' same size.
        Dim Bm As New Bitmap(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height)
        Using g As Graphics = Graphics.FromImage(Bm)
            g.CopyFromScreen(0, 0, 0, 0, Bm.Size, CopyPixelOperation.SourceCopy)
        End Using
        Clipboard.Clear()
        Clipboard.SetImage(Bm)
        MsgBox("Screenshot is now in your clipboard!")

    End Sub
#End Region


End Class
