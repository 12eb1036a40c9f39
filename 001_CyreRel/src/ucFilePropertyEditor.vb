' A user control that shows and edits what is known about the first file of a list: a database
' record (description, rating, date, author, categories, marked flag), person fields from a second
' table, the file's own FileInfo properties, an image or text preview and its EXIF tags. Assigning
' Lfi clears every view, then restarts a timer whose tick runs the five readers and shows their
' combined result on the save-state button. Edits in the database controls or the person grid
' restart their own write timers, and each tick replaces the file's row in the matching table.
' _Init and _DBLock are shared by all of these: nothing is read or written before Initialize
' finishes, and writes are skipped while a read fills the controls. A separate set of timers and
' the pin button's Tag collapse the control to a vertical tool strip or expand it over its parent.
Imports CyreRel.TB.DataBase
Imports CyreRel.TB.Imaging
Imports CyreRel.TB.Enumerations
Imports CyreRel.TB.SystemMain
Imports CyreRel.TB.Language

Public Class ucFilePropertyEditor
    Event CpuRequested(ByVal TimeInSeconds As Integer)

    ''' <summary>
    ''' Save-state icons: Running while a read or write waits on its timer, On while it works, Off
    ''' when it returned 0 and Error for any other result.
    ''' </summary>
    Private Enum WorkingStateEnum
        Disabled
        [On]
        Off
        Running
        [Error]
    End Enum


    ''' <summary>
    ''' Path of the database file, fixed in Initialize; each read and write creates its own
    ''' clsDatabase on it.
    ''' </summary>
    Private _fiDatabase As System.IO.FileInfo
    Private _DBLock As Boolean 'Überprüft ob das lesen von datenbanken und das schreiben kollidiert
    ''' <summary>
    ''' Moves from NotInitialized through IsInitializing to Initialized only at the end of
    ''' Initialize; the readers, the writers and the pin timer all test it.
    ''' </summary>
    Private _Init As InitializeEnum = InitializeEnum.NotInitialized
    Private WithEvents cLanguage As clsLanguage
    Private fMessageBox As frmMessageBox

    ''' <summary>
    ''' Only the first file of this list is read or written.
    ''' </summary>
    Private _Lfi As Generic.List(Of System.IO.FileInfo) = New Generic.List(Of System.IO.FileInfo)
    Public Property Lfi As Generic.List(Of System.IO.FileInfo)
        Get
            Return _Lfi
        End Get
        Set(value As Generic.List(Of System.IO.FileInfo))
            ' The readers first run with no list, so every view drops to its default at once; the
            ' real read is only scheduled, so several assignments in quick succession lead to a
            ' single read when TimerReadData fires.
            _Lfi = Nothing
            ReadDataNow(Nothing)
            _Lfi = value
            RefreshView()
        End Set
    End Property

    ''' <summary>
    ''' DoEvents lets the new icon paint before the blocking read or write that usually follows.
    ''' </summary>
    Private Sub RefreshWorkingState(ByVal State As WorkingStateEnum)
        Select Case State
            Case WorkingStateEnum.Disabled
                tsButtonSaveState.Image = imgListIcons.Images("Switch_Disabled.png")
            Case WorkingStateEnum.On
                tsButtonSaveState.Image = imgListIcons.Images("Switch_On.png")
            Case WorkingStateEnum.Off
                tsButtonSaveState.Image = imgListIcons.Images("Switch_Off.png")
            Case WorkingStateEnum.Running
                tsButtonSaveState.Image = imgListIcons.Images("Switch_Running.png")
            Case WorkingStateEnum.Error
                tsButtonSaveState.Image = imgListIcons.Images("Switch_Error.png")
        End Select
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Disabling and re-enabling restarts the interval, so each call postpones the read and only
    ''' the last call within an interval leads to one.
    ''' </summary>
    Private Sub RefreshView()
        RefreshWorkingState(WorkingStateEnum.Running)
        TimerReadData.Enabled = False
        TimerReadData.Enabled = True
    End Sub

    ''' <summary>
    ''' The timer is one-shot: it stops itself before reading.
    ''' </summary>
    Private Sub TimerReadData_Tick(sender As Object, e As System.EventArgs) Handles TimerReadData.Tick
        TimerReadData.Enabled = False
        ReadDataNow()
    End Sub

    Private Sub ReadDataNow()
        RefreshWorkingState(WorkingStateEnum.On)
        Dim Ret As Integer = ReadDataNow(_Lfi)
        If Ret = 0 Then
            RefreshWorkingState(WorkingStateEnum.Off)
        Else
            RefreshWorkingState(WorkingStateEnum.Error)
        End If
    End Sub

    ''' <summary>
    ''' Runs the five readers in a fixed order and ORs their codes; the failure codes 1, 100, 1000,
    ''' 10000, 20000 and 100000 come from different readers, so any nonzero result means at least
    ''' one failed. For example, a database row a control rejected (1) together with unparsable EXIF
    ''' data (100000) gives 1 Or 100000 = 100001.
    ''' </summary>
    Private Function ReadDataNow(ByVal Lfi As Generic.List(Of System.IO.FileInfo)) As Integer
        If _Init <> TB.Enumerations.InitializeEnum.Initialized Then
            ' -99999 means not initialized; ReadDatabase also returns -99998 when the database file
            ' is missing.
            Return -99999
        End If
        ' The change handler and the write methods skip their work while this flag is set, so
        ' values loaded into the controls here are not written straight back.
        _DBLock = True
        ' With no list, the database fields take values from the row named 'default' if there is
        ' one, the person grid uses the 'default' person row, and the file, preview and EXIF views
        ' are emptied.
        If IsNothing(Lfi) OrElse Lfi.Count = 0 Then
            ' The function name is the accumulator and starts at 0.
            ReadDataNow = ReadDataNow Or ReadDatabase(Nothing)
            ReadDataNow = ReadDataNow Or ReadFileInfo(Nothing)
            ReadDataNow = ReadDataNow Or ReadPreview(Nothing)
            ReadDataNow = ReadDataNow Or ReadPerson(Nothing)
            ReadDataNow = ReadDataNow Or ReadExif(Nothing)
        Else
            ReadDataNow = ReadDataNow Or ReadDatabase(Lfi.Item(0))
            ReadDataNow = ReadDataNow Or ReadFileInfo(Lfi.Item(0))
            ReadDataNow = ReadDataNow Or ReadPreview(Lfi.Item(0))
            ReadDataNow = ReadDataNow Or ReadPerson(Lfi.Item(0))
            ReadDataNow = ReadDataNow Or ReadExif(Lfi.Item(0))
        End If
        _DBLock = False

    End Function

    ''' <summary>
    ''' Fills the six database controls from the rows whose ffilefullname equals the file's full
    ''' path; if several rows match, the values of the last one stay.
    ''' </summary>
    Private Function ReadDatabase(ByVal fi As System.IO.FileInfo) As Integer
        If _Init <> TB.Enumerations.InitializeEnum.Initialized Then
            Return -99999
        End If

        If IsNothing(_fiDatabase) OrElse Not _fiDatabase.Exists Then
            Return -99998
        End If


        Dim db As New modDataBase.clsDatabase(_fiDatabase.FullName)
        Dim SQL As String
        If IsNothing(fi) Then
            SQL = "SELECT * FROM fileproperties WHERE ffilefullname='default'"
        Else
            ' The path comes from the first entry of the Lfi property, which is the same file as
            ' fi when called from ReadDataNow with _Lfi. Doubling single quotes keeps the SQL
            ' literal intact: C:\a'b.jpg becomes C:\a''b.jpg.
            SQL = "SELECT * FROM fileproperties WHERE ffilefullname='" & Lfi.Item(0).FullName.Replace("'", "''") & "'"
        End If
        db.StartRead(SQL)
        Dim LdbErrorNumber As Integer
        ' A value a control rejects, such as a rating outside the trackbar's range, throws; the
        ' loop records 1 and goes on with the next row, leaving the fields set before the failure
        ' in place.
        Do
            Try
                If Not db.MoveNext Then
                    Exit Do
                End If
                rtbDescription.Text = db.Read("fdescription")
                trckRating.Value = db.Read("fpoints")
                DateTimePicker1.Value = db.Read("fdate")
                txtAutor.Text = db.Read("fautor")
                txtCategories.Text = db.Read("fcategorielist")
                chkMarked.Checked = (db.Read("fmarked") = 1)
            Catch ex As Exception
                LdbErrorNumber = 1
            End Try
        Loop

        ' Lfi is the property here: during the setter's clearing pass it is Nothing, so the date
        ' shows the current time instead of a stored one.
        If IsNothing(Lfi) Then
            DateTimePicker1.Value = Now
        End If
        Return LdbErrorNumber
    End Function

    ''' <summary>
    ''' Lists every public FileInfo property by name, translated with the name itself as fallback,
    ''' with its ToString value taken from the first file of Lfi. The catch is the only place that
    ''' sets a result, so a clean pass returns 0.
    ''' </summary>
    Private Function ReadFileInfo(ByVal fi As System.IO.FileInfo) As Integer
        If _Init <> TB.Enumerations.InitializeEnum.Initialized Then
            Return -99999
        End If
        dgvFile.Rows.Clear()
        If Not IsNothing(fi) Then

            For Each p As System.Reflection.PropertyInfo In fi.GetType.GetProperties
                Dim LKey As String = p.Name
                LKey = cLanguage.GetWord(LKey, LKey)
                Dim LValue As String
                Try
                    LValue = p.GetValue(Lfi.Item(0), Nothing).ToString
                Catch ex As Exception
                    ' A file deleted or moved since it was chosen has no length, for example.
                    LValue = ""
                    ReadFileInfo = 100
                End Try
                dgvFile.Rows.Add(LKey, LValue)
            Next
        End If
    End Function

    ''' <summary>
    ''' Column names from the unfiltered query decide which rows the grid gets; the filtered query
    ''' then supplies values from its first matching row only.
    ''' </summary>
    Private Function ReadPerson(ByVal fi As System.IO.FileInfo) As Integer
        If _Init <> TB.Enumerations.InitializeEnum.Initialized Then
            Return -99999
        End If
        dgvPerson.Rows.Clear()

        Dim db As New modDataBase.clsDatabase(_fiDatabase.FullName)
        Dim Header As Generic.List(Of String)
        Dim SQL As String = "SELECT * FROM personinfo"
        Header = db.GetHeaders(SQL)

        If Not IsNothing(fi) Then
            SQL = "SELECT * FROM personinfo WHERE pfilefullname='" & fi.FullName.Replace("'", "''") & "'"
        Else
            SQL = "SELECT * FROM personinfo WHERE pfilefullname='default'"
        End If

        Dim LErrorNumber As Integer
        ' A file without a row, or a failed read, gets empty rows for every column to fill in.
        If db.StartRead(SQL) AndAlso db.MoveNext Then
            dgvPerson.Rows.Clear()
            For Each s As String In Header
                Dim LValue As Object
                Try
                    LValue = db.Read(s)
                    ' The row keeps its column name, so the write finds it in any language.
                    dgvPerson.Rows(dgvPerson.Rows.Add(cLanguage.GetWord(s, s), LValue)).Tag = s
                Catch ex As Exception
                    ' A column that fails to read is left out of the grid.
                    LErrorNumber = 1000
                End Try
            Next
        Else
            '### Datensatz läd nicht also anlegen
            For Each s As String In Header
                dgvPerson.Rows(dgvPerson.Rows.Add(cLanguage.GetWord(s, s), "")).Tag = s
            Next
        End If
        Return LErrorNumber
    End Function

    ''' <summary>
    ''' Tries the file as an image first and falls back to its text; 10000 marks a failed image load
    ''' and 20000 a failed text read.
    ''' </summary>
    Private Function ReadPreview(ByVal fi As System.IO.FileInfo) As Integer
        If _Init <> TB.Enumerations.InitializeEnum.Initialized Then
            Return -99999
        End If


        Dim PreviewSuccessful As Boolean = False

        If IsNothing(fi) Then
            rtbPreview.Visible = False
            picPreview.Visible = False
        Else

            ' The text box is undocked while an image is tried and is docked to fill only when
            ' text is shown.
            rtbPreview.Dock = DockStyle.None
            Try
                Dim bmp As Bitmap = LoadBitmapWithoutLock(fi.FullName, True)
                If Not IsNothing(bmp) Then
                    ' Fits the image inside the parent keeping its aspect ratio and centres it on
                    ' the other axis. For a 400x300 parent (ratio 1.33), an 800x400 image (ratio
                    ' 2) becomes 400x200 at top 50, and a 300x600 image (ratio 0.5) becomes
                    ' 150x300 at left 125.
                    Dim ratio As Single = bmp.Width / bmp.Height
                    If ratio > picPreview.Parent.Width / picPreview.Parent.Height Then
                        picPreview.Width = picPreview.Parent.Width
                        picPreview.Left = 0
                        picPreview.Height = CInt(picPreview.Parent.Width / ratio)
                        picPreview.Top = (picPreview.Parent.Height - picPreview.Height) / 2
                    Else
                        picPreview.Height = picPreview.Parent.Height
                        picPreview.Top = 0
                        picPreview.Width = CInt(picPreview.Parent.Height * ratio)
                        picPreview.Left = (picPreview.Parent.Width - picPreview.Width) / 2

                    End If
                    ' The old bitmap is disposed before the new one replaces it, so earlier
                    ' previews are released.
                    If picPreview.Image IsNot Nothing Then picPreview.Image.Dispose()
                    picPreview.Image = bmp
                    rtbPreview.Visible = False
                    picPreview.Visible = True
                    PreviewSuccessful = True
                End If
            Catch ex As Exception
                ReadPreview = 10000
            End Try
            ' Reached when no bitmap came back or loading threw; files of 1 MiB (1,048,576 bytes)
            ' or more get no text preview.
            If Not PreviewSuccessful Then
                Try
                    '### Dateigrßenzugriffsanweisung wurde eingebaut um den Lesevorgang von gerätedateien zu vermeiden!
                    If fi.Length < 1024 * 1024 Then
                        rtbPreview.Text = My.Computer.FileSystem.ReadAllText(fi.FullName)
                        rtbPreview.Visible = True
                        picPreview.Visible = False
                        rtbPreview.Dock = DockStyle.Fill
                    End If

                Catch ex As Exception
                    ReadPreview = 20000
                End Try

            End If
        End If
    End Function

    ''' <summary>
    ''' Initialize runs after InitializeComponent because it uses the designer-created controls and
    ''' image list.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Call Initialize()
    End Sub

    Private Sub Initialize()
        ' While the control is being designed, _Init stays NotInitialized, so every read and write
        ' returns -99999 and TimerRefreshPinState never applies a pin state.
        If System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime Then
            tsTitle.Text = tsTitle.Text & " IDE"
            Exit Sub
        End If

        ' IsInitializing keeps readers, writers and the pin timer idle while the controls below
        ' are set up.
        _Init = InitializeEnum.IsInitializing
        _fiDatabase = New System.IO.FileInfo(System.IO.Path.Combine(AppPath(), "FilePropertyEditor.mdb"))
        ' A missing database file disables the Database tab and shows the full path in its
        ' tooltip.
        If Not _fiDatabase.Exists Then
            tpDatabase.Enabled = False
            tpDatabase.Text = "ERROR DB not found"
            tpDatabase.ToolTipText = "File not found: " & _fiDatabase.FullName
        End If
        tsIcon.Image = imgListIcons.Images.Item("Properties2.png")
        ' The pin button's Tag holds the layout state: 'NOT PINNED' is collapsed, 'OPEN' is
        ' expanded while the mouse is over the control and 'PINNED' is expanded until clicked
        ' again.
        TsBtnPin.Tag = "NOT PINNED"
        ' This only arms TimerRefreshPinState; its tick applies the layout once _Init becomes
        ' Initialized below.
        RefreshPinState()
        ' Its first tick with the cursor outside sets 'NOT PINNED' again, and the layout pass then
        ' stops it, since only 'OPEN' keeps it running.
        TimerOpenWhileMouseOver.Enabled = True

        cLanguage = New clsLanguage
        ContextMenuStripLanguage.Items.Clear()
        ' Each language becomes an item of the tool strip's context menu; choosing one sets
        ' SelectedLanguage, and the OnLanguageChange handler relabels the control.
        For Each LName As String In cLanguage.GetLanguages(False)
            ContextMenuStripLanguage.Items.Add(LName, Nothing, AddressOf ContextMenuStripLanguage_Click)
        Next
        ToolStrip1.ContextMenuStrip = ContextMenuStripLanguage

        _Init = InitializeEnum.Initialized

    End Sub

    Private Sub ContextMenuStripLanguage_Click(sender As Object, e As EventArgs)
        Dim LMenuItem As ToolStripMenuItem = sender
        cLanguage.SelectedLanguage = LMenuItem.Text
    End Sub

    ''' <summary>
    ''' Any edit in the six database controls restarts TimerWriteDatabase, so a burst of keystrokes
    ''' leads to one write after the timer's interval.
    ''' </summary>
    Private Sub DatabaseControl_TextChanged(sender As Object, e As System.EventArgs) Handles txtAutor.TextChanged, txtCategories.TextChanged, chkMarked.CheckedChanged, DateTimePicker1.ValueChanged, trckRating.ValueChanged, rtbDescription.TextChanged
        If _Init <> TB.Enumerations.InitializeEnum.Initialized OrElse _DBLock Then
            Exit Sub
        End If
        RefreshWorkingState(WorkingStateEnum.Running)
        TimerWriteDatabase.Enabled = False
        TimerWriteDatabase.Enabled = True
    End Sub

    ''' <summary>
    ''' Replaces the file's row: every fileproperties row with its path is deleted, then one row
    ''' with the current control values is added, so a file written here keeps a single row. An
    ''' exception at either step returns 1; with no list or no file it returns 0 and writes nothing.
    ''' </summary>
    Private Function WriteDatabaseNow() As Integer
        If _Init <> TB.Enumerations.InitializeEnum.Initialized Then
            Return -99999
        End If
        If IsNothing(_Lfi) Then Exit Function
        If _Lfi.Count < 1 Then Exit Function
        If _DBLock Then Exit Function

        Try
            Dim db As New modDataBase.clsDatabase(_fiDatabase.FullName)
            Dim SQL As String
            SQL = "DELETE * FROM fileproperties WHERE ffilefullname='" & _Lfi.Item(0).FullName.Replace("'", "''") & "'"
            db.Delete(SQL)

            ' ExecuteAdd receives this SELECT on fileproperties together with the values given by
            ' the AddValue calls that follow.
            SQL = "SELECT * FROM fileproperties"
            db.AddValue("ffilefullname", _Lfi.Item(0).FullName)
            db.AddValue("fautor", txtAutor.Text)
            db.AddValue("fdate", DateTimePicker1.Value)
            db.AddValue("fdescription", rtbDescription.Text)
            db.AddValue("fpoints", trckRating.Value)
            ' Stored as 0 or 1; ReadDatabase treats only 1 as marked.
            db.AddValue("fmarked", Convert.ToInt32(chkMarked.Checked))
            db.AddValue("fcategorielist", txtCategories.Text)
            db.ExecuteAdd(SQL)
        Catch ex As Exception
            WriteDatabaseNow = 1
        End Try

    End Function

    ''' <summary>
    ''' The same delete-then-add replacement for personinfo, driven by the table's columns rather
    ''' than a fixed list; any exception returns 10.
    ''' </summary>
    Private Function WritePersonNow() As Integer
        If _Init <> TB.Enumerations.InitializeEnum.Initialized Then
            Return -99999
        End If

        If IsNothing(_Lfi) Then Exit Function
        If _Lfi.Count < 1 Then Exit Function
        If _DBLock Then Exit Function

        Try
            Dim db As New modDataBase.clsDatabase(_fiDatabase.FullName)
            Dim SQL As String
            SQL = "DELETE * FROM personinfo WHERE pfilefullname='" & _Lfi.Item(0).FullName.Replace("'", "''") & "'"
            db.Delete(SQL)

            Dim Header As Generic.List(Of String)
            SQL = "SELECT * FROM personinfo"
            Header = db.GetHeaders(SQL)
            db.AddValue("pfilefullname", _Lfi.Item(0).FullName)

            For Each s As String In Header
                Dim EnableAdding As Boolean = True
                ' pfilefullname is already set from the file path, and pid is never taken from the
                ' grid.
                If s = "pfilefullname" Then EnableAdding = False
                If s = "pid" Then EnableAdding = False
                If EnableAdding Then
                    Dim LValue As Object = Nothing
                    For i As Integer = 0 To dgvPerson.Rows.Count - 1
                        ' Person rows are matched by the column name that ReadPerson keeps in
                        ' their Tag, not by the translated caption, so a language change since
                        ' the read loses no value. If several rows match, the last one wins.
                        If dgvPerson.Rows(i).Tag = s Then
                            LValue = dgvPerson.Rows(i).Cells.Item("dgvPersonValue").Value
                        End If
                    Next
                    ' A column with no matching row, or whose cell value is Nothing, is not
                    ' written; the empty strings of the blank rows that ReadPerson adds are.
                    If Not IsNothing(LValue) Then db.AddValue(s, LValue)
                End If
            Next
            db.ExecuteAdd(SQL)
        Catch ex As Exception
            Return 10
        End Try

    End Function

    ''' <summary>
    ''' Parses the text form of ExifWorks line by line into key/value rows, translating each key
    ''' with the key itself as fallback.
    ''' </summary>
    Private Function ReadExif(ByVal fi As System.IO.FileInfo) As Integer
        If _Init <> TB.Enumerations.InitializeEnum.Initialized Then
            Return -99999
        End If
        dgvExif.Rows.Clear()
        If IsNothing(fi) Then
            Exit Function
        End If
        If Not fi.Exists Then
            Exit Function
        End If
        Dim exif As ExifWorks = Nothing
        Try
            exif = New ExifWorks(fi.FullName)
            Dim ls() As String = exif.ToString.Split(vbCrLf)

            Dim LKey As String
            Dim LValue As String

            For i As Integer = 0 To ls.Length - 1
                Dim s As String = ls(i)
                ' A line without a colon, such as an empty line or the rest of a value that spans
                ' lines, holds no tag.
                If Not s.Contains(":") Then Continue For

                ' The key is the text before the first colon, with CR, LF and tab removed so
                ' leftovers of the line split do not end up in it; the value is the next
                ' colon-separated part, trimmed.
                LKey = s.Split(":")(0)
                LKey = LKey.Replace(vbLf, "").Replace(vbCr, "").Replace(vbTab, "")

                LKey = cLanguage.GetWord(LKey, LKey)
                LValue = s.Split(":")(1).Trim
                dgvExif.Rows.Add(LKey, LValue)
            Next i
        Catch ex As Exception
            ' A file that the EXIF reader cannot parse marks the read as failed.
            ReadExif = 100000
        Finally
            ' The reader is disposed whether or not parsing succeeded.
            If exif IsNot Nothing Then exif.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Clicking toggles between 'PINNED' and 'NOT PINNED'; a click while the control is 'OPEN' pins
    ''' it.
    ''' </summary>
    Private Sub TsBtnPin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TsBtnPin.Click
        If TsBtnPin.Tag = "PINNED" Then
            'pin meldung abarbeiten - es könnte auch status = running sein
            TsBtnPin.Tag = "NOT PINNED"
        Else
            TsBtnPin.Tag = "PINNED"
        End If
        RefreshPinState()
    End Sub

    ''' <summary>
    ''' Only arms TimerRefreshPinState, so the layout change runs on its next tick and several calls
    ''' in a row lead to one layout pass.
    ''' </summary>
    Public Sub RefreshPinState()
        TimerRefreshPinState.Enabled = True
    End Sub

    ''' <summary>
    ''' Expanded states dock the control to fill with a horizontal tool strip; collapsed uses a
    ''' vertical strip one icon wide plus 3 pixels, for example 19 pixels with 16-pixel icons, so
    ''' only the tool strip shows.
    ''' </summary>
    Private Sub RefreshPinStateNow()
        If TsBtnPin.Tag = "PINNED" Or TsBtnPin.Tag = "OPEN" Then
            ToolStrip1.TextDirection = ToolStripTextDirection.Horizontal
            ToolStrip1.LayoutStyle = ToolStripLayoutStyle.HorizontalStackWithOverflow
            Me.Dock = DockStyle.Fill

            Me.Width = 300
            Me.Height = ToolStrip1.Height + TabControl1.Height
        Else
            ToolStrip1.TextDirection = ToolStripTextDirection.Vertical90
            ToolStrip1.LayoutStyle = ToolStripLayoutStyle.Table
            Me.Dock = DockStyle.None
            Me.Width = ToolStrip1.ImageScalingSize.Width + 3
            Me.Height = ToolStrip1.Height
        End If

        Select Case TsBtnPin.Tag
            Case "PINNED"
                TsBtnPin.Image = imgListIcons.Images("PIN3.png")
            Case "OPEN"
                TsBtnPin.Image = imgListIcons.Images("PIN1.png")
            Case Else
                TsBtnPin.Image = imgListIcons.Images("PIN2.png")
        End Select

        ' Only 'OPEN' needs the cursor polling that collapses the control again.
        TimerOpenWhileMouseOver.Enabled = (TsBtnPin.Tag = "OPEN")
    End Sub

    ''' <summary>
    ''' Hovering only expands a collapsed control; a pinned one is left as it is.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStrip1.MouseEnter
        If TsBtnPin.Tag = "NOT PINNED" Then
            TsBtnPin.Tag = "OPEN"
            RefreshPinState()
        End If
    End Sub

    ''' <summary>
    ''' Collapses once the cursor leaves the whole control's client area, not just the tool strip,
    ''' so the user can move into the tabs without it closing.
    ''' </summary>
    Private Sub TimerOpenWhileMouseOver_Tick(sender As Object, e As System.EventArgs) Handles TimerOpenWhileMouseOver.Tick
        If Not Me.ClientRectangle.Contains(Me.PointToClient(System.Windows.Forms.Cursor.Position)) Then
            TimerOpenWhileMouseOver.Enabled = False
            TsBtnPin.Tag = "NOT PINNED"
            RefreshPinState()
        End If
    End Sub

    ''' <summary>
    ''' The timer stays armed until initialization is done, so a request made earlier is applied on
    ''' the first tick after that.
    ''' </summary>
    Private Sub TimerRefreshPinState_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefreshPinState.Tick
        If _Init <> TB.Enumerations.InitializeEnum.Initialized Then
            Exit Sub
        End If
        TimerRefreshPinState.Enabled = False
        RefreshPinStateNow()
    End Sub

    ''' <summary>
    ''' Each field is stretched to keep the description box's left inset as its right margin; a page
    ''' 400 wide with rtbDescription.Left at 12 gives a description 376 wide. Below 50 pixels the
    ''' controls keep their sizes.
    ''' </summary>
    Private Sub tpDatabase_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpDatabase.Resize
        If tpDatabase.Width < 50 Then Exit Sub

        Dim RightMargin As Integer = rtbDescription.Left
        Dim w As Integer = tpDatabase.Width
        rtbDescription.Width = w - rtbDescription.Left - RightMargin
        DateTimePicker1.Width = w - DateTimePicker1.Left - RightMargin
        txtAutor.Width = w - txtAutor.Left - RightMargin
        trckRating.Width = w - trckRating.Left - RightMargin
        txtCategories.Width = w - txtCategories.Left - RightMargin
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    ''' <summary>
    ''' Each caption falls back to its built-in text when the selected language has no word for the
    ''' key.
    ''' </summary>
    Private Sub cLanguage_OnLanguageChange(ByVal HasChanged As Boolean) Handles cLanguage.OnLanguageChange
        tsTitle.Text = cLanguage.GetWord("tsTitle", "Properties")

        tpDatabase.Text = cLanguage.GetWord("tpDatabase", "Database")
        tpFile.Text = cLanguage.GetWord("tpFile", "File")
        tpPerson.Text = cLanguage.GetWord("tpPerson", "Person")
        tpPreview.Text = cLanguage.GetWord("tpPreview", "Preview")
        tpExif.Text = cLanguage.GetWord("tpExif", "Exif")

        lblAutor.Text = cLanguage.GetWord("lblAutor", "Autor")
        lblCategories.Text = cLanguage.GetWord("lblCategories", "Categories")

        lblMarked.Text = cLanguage.GetWord("lblMarked", "Marked")
        lblObjectDescription.Text = cLanguage.GetWord("lblObjectDescription", "Description")
        lblRating.Text = cLanguage.GetWord("lblRating", "Rating")

        dgvExif.Columns.Item("dgvExifKey").HeaderText = cLanguage.GetWord("dgvExifKey", "Key")
        dgvExif.Columns.Item("dgvExifValue").HeaderText = cLanguage.GetWord("dgvExifValue", "Value")
        dgvPerson.Columns.Item("dgvPersonKey").HeaderText = cLanguage.GetWord("dgvPersonKey", "Key")
        dgvPerson.Columns.Item("dgvPersonValue").HeaderText = cLanguage.GetWord("dgvPersonValue", "Value")


    End Sub


    ''' <summary>
    ''' Only finished cell edits in the person grid schedule the person write, and restarting the
    ''' timer keeps a burst of edits to one write.
    ''' </summary>
    Private Sub dgvPerson_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPerson.CellEndEdit
        RefreshWorkingState(WorkingStateEnum.Running)
        TimerWritePerson.Enabled = False
        TimerWritePerson.Enabled = True
    End Sub

    ''' <summary>
    ''' One-shot like TimerReadData; WriteDatabaseNow returns 0 without writing while no file is
    ''' held, which shows as Off.
    ''' </summary>
    Private Sub TimerWriteDatabase_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerWriteDatabase.Tick
        TimerWriteDatabase.Enabled = False
        RefreshWorkingState(WorkingStateEnum.On)
        Dim Ret As Integer = WriteDatabaseNow()
        If Ret = 0 Then
            RefreshWorkingState(WorkingStateEnum.Off)
        Else
            RefreshWorkingState(WorkingStateEnum.Error)
        End If

    End Sub

    ''' <summary>
    ''' The same flow for the person table; any exception inside WritePersonNow shows as Error.
    ''' </summary>
    Private Sub TimerWritePerson_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerWritePerson.Tick
        TimerWritePerson.Enabled = False
        RefreshWorkingState(WorkingStateEnum.On)
        Dim Ret As Integer = WritePersonNow()
        If Ret = 0 Then
            RefreshWorkingState(WorkingStateEnum.Off)
        Else
            RefreshWorkingState(WorkingStateEnum.Error)
        End If
    End Sub
End Class
