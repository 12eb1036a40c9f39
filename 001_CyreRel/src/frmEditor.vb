' A rich-text editor window that stays on top and has no control box. The constructor runs the
' designer setup and then Initialize, which draws the icon, sizes and places the window, sets the
' editor font and seeds the font-size box. Toolbar buttons and the size box restyle only the
' current selection. OK raises OnEndEdit with the content as RTF and then closes; Cancel closes
' without raising it.
Imports System.Drawing.Drawing2D
Imports CyreRel.TB.Imaging
Imports CyreRel.TB.Math

Public Class frmEditor
    Public Event OnEndEdit(ByVal Text As String)
    Private _File As IO.FileInfo
    Public Property File() As IO.FileInfo
        Get
            Return _File
        End Get
        Set(ByVal value As IO.FileInfo)
            _File = value
        End Set
    End Property

    Private Sub Initialize()
        Me.ControlBox = False
        Me.TopMost = True

        'Erstelle ein Icon
        Dim bmp As Bitmap = New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Transparent)
            ' Draws one white character onto a transparent 16x16 bitmap, which becomes the window
            ' icon.
            g.DrawString(Chr(105), New Font("Webdings", 8, FontStyle.Bold, GraphicsUnit.Point), Brushes.White, 1, 1)
        End Using
        Me.Icon = IconFromBitmap(bmp)

        Me.Size = New Size(400, 250)
        ' Centres the window horizontally and places it a quarter of the way down. On a 1920x1080
        ' screen, Left is (1920-400)/2 = 760 and Top is (1080-250)/4 = 207.5, which becomes 208
        ' when assigned to the integer property.
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 4
        With Me.rtb
            .Font = New Font("ARIAL", 14, FontStyle.Regular, GraphicsUnit.Point)
        End With
        ' Setting Text raises TextChanged, so the size handler below runs here and applies size 14
        ' to the selection.
        Me.tsCmbFontSize.Text = Me.rtb.Font.Size.ToString
    End Sub

    ''' <summary>
    ''' Gets or sets the content as RTF markup with formatting, while Message below uses plain text
    ''' only.
    ''' </summary>
    Public Property MessageRtb() As [String]
        Get
            If (Me.rtb Is Nothing) Then
                Return ""
            Else
                Return rtb.Rtf
            End If
        End Get
        Set(ByVal value As [String])
            rtb.Rtf = value
        End Set
    End Property

    Public Property Message() As [String]
        Get
            If (Me.rtb Is Nothing) Then
                Return ""
            Else
                Return rtb.Text
            End If
        End Get
        Set(ByVal value As [String])
            rtb.Text = value
        End Set
    End Property

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        Initialize()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        ' Passes Rtf rather than Text, so the receiver gets the formatting as well.
        RaiseEvent OnEndEdit(Me.rtb.Rtf)
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves all three buttons: the style is rebuilt from every checked state, so the
    ''' selection gets the full combination, not a toggle. A selection of several fonts has no
    ''' SelectionFont and takes the editor's font.
    ''' </summary>
    Private Sub tsbBold_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbItalic.Click, tsbBold.Click, tsbUnderline.Click
        Dim fs As FontStyle = FontStyle.Regular
        If (tsbBold.Checked) Then
            fs = fs Or FontStyle.Bold
        End If
        If (tsbItalic.Checked) Then
            fs = fs Or FontStyle.Italic
        End If
        If (tsbUnderline.Checked) Then
            fs = fs Or FontStyle.Underline
        End If

        Dim SelFont As Font = If(Me.rtb.SelectionFont, Me.rtb.Font)
        Me.rtb.SelectionFont = New Font(SelFont.Name, SelFont.Size, fs, SelFont.Unit)

    End Sub

    Private Sub tsCmbFontSize_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tsCmbFontSize.TextChanged
        ' Any exception leaves the selection unchanged. One example is a selection spanning
        ' several fonts, where SelectionFont is Nothing.
        Try
            Dim FontSize As Integer = myVal(Me.tsCmbFontSize.Text)
            Me.rtb.SelectionFont = New Font(Me.rtb.SelectionFont.Name, FontSize, Me.rtb.SelectionFont.Style, Me.rtb.SelectionFont.Unit)
        Catch ex As Exception

        End Try
    End Sub
End Class
