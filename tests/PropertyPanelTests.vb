''' <summary>
''' The properties panel beside the photo (ucFilePropertyEditor), its languages and the rating.
''' </summary>
Public Class PropertyPanelTests

    ''' <summary>
    ''' A JPEG whose EXIF block names the camera maker.
    ''' </summary>
    Private Shared Sub SaveJpegWithMaker(ByVal FileName As String, ByVal Maker As String)
        ' Builds the file by taking the encoded JPEG, inserting a hand-made segment after its
        ' first two bytes, and then appending the rest of the JPEG unchanged.
        Dim Jpeg() As Byte
        Using b As New Bitmap(32, 24), ms As New IO.MemoryStream
            b.Save(ms, Imaging.ImageFormat.Jpeg)
            Jpeg = ms.ToArray
        End Using
        ' The maker text is written with a closing zero byte, so "TestCam" takes 8 bytes and
        ' "OtherCam" takes 9.
        Dim Text() As Byte = System.Text.Encoding.ASCII.GetBytes(Maker & Chr(0))
        Dim Tiff As New IO.MemoryStream
        ' BinaryWriter writes integers little-endian, which matches the byte-order header written
        ' first.
        Dim w As New IO.BinaryWriter(Tiff)
        w.Write(New Byte() {&H49, &H49, &H2A, 0}) : w.Write(8)
        ' This writes one entry count, then one 12-byte entry whose last field, 26, points at the
        ' text. The header (4 + 4 bytes), the count (2), the entry (2 + 2 + 4 + 4 + 4) and the
        ' closing zero link (4) add up to 26 bytes, so the text starts exactly there.
        w.Write(CShort(1)) : w.Write(CShort(&H10F)) : w.Write(CShort(2)) : w.Write(Text.Length) : w.Write(26) : w.Write(0)
        w.Write(Text)
        ' The segment length counts its own two length bytes, the six-byte "Exif" header and the
        ' TIFF block. For "TestCam" that is 2 + 6 + (26 + 8) = 42.
        Dim Length As Integer = 2 + 6 + CInt(Tiff.Length)
        Using o As New IO.FileStream(FileName, IO.FileMode.Create)
            o.Write(Jpeg, 0, 2)
            ' The length goes out big-endian, high byte first. A value of 42 is written as 0 then
            ' 42.
            o.Write(New Byte() {&HFF, &HE1, CByte(Length >> 8), CByte(Length And &HFF)}, 0, 4)
            o.Write(System.Text.Encoding.ASCII.GetBytes("Exif" & Chr(0) & Chr(0)), 0, 6)
            o.Write(Tiff.ToArray, 0, CInt(Tiff.Length))
            o.Write(Jpeg, 2, Jpeg.Length - 2)
        End Using
    End Sub

    ''' <summary>
    ''' Maps each row's first cell (the caption) to its second cell (the value). A caption that
    ''' appears twice keeps the value of the later row, because the indexer overwrites.
    ''' </summary>
    Private Shared Function Rows(ByVal Grid As DataGridView) As Dictionary(Of String, String)
        Dim Result As New Dictionary(Of String, String)
        For Each r As DataGridViewRow In Grid.Rows
            ' Keys are the displayed captions, so lookups in the tests depend on the panel's
            ' current language.
            Result(CStr(r.Cells(0).Value)) = CStr(r.Cells(1).Value)
        Next
        Return Result
    End Function

    <Fact>
    Public Sub ClickedPhotoFillsFilePreviewAndExifTabsAndLanguagesRelabelThem()
        UiThread.Run(Sub()
                         Dim Db As IO.DirectoryInfo = Kiosk.NewFolder
                         Dim Cat As IO.DirectoryInfo = Db.CreateSubdirectory("Garten")
                         SaveJpegWithMaker(IO.Path.Combine(Cat.FullName, "a.jpg"), "TestCam")
                         SaveJpegWithMaker(IO.Path.Combine(Cat.FullName, "b.jpg"), "OtherCam")
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Db)
                         Try
                             Dim p As CyreRel.ucFilePropertyEditor = f.UcFilePropertyEditor1
                             ' The preview tab is chosen before any photo is selected, so the
                             ' selection fills the preview as well as the grids.
                             p.TabControl1.SelectedTab = p.tpPreview
                             f.UcThumbnail1.RefreshCatNow()
                             f.UcThumbnail1.FindCat("Garten")
                             ' The result of this wait is not asserted; a missing item fails at
                             ' the First call below instead.
                             Pump(3000, Function() f.UcThumbnail1.lvImages.Items.Count = 2)
                             ' Thumbnails are told apart by their tooltip, which holds the bare
                             ' file name.
                             Dim Item As ListViewItem = f.UcThumbnail1.lvImages.Items.Cast(Of ListViewItem).First(Function(i) i.ToolTipText = "a.jpg")
                             Item.Selected = True
                             ' The property grids are filled after the selection rather than
                             ' during it, so the test pumps until the EXIF grid has rows.
                             Assert.True(Pump(2000, Function() p.dgvExif.Rows.Count > 0))
                             Assert.Equal("a.jpg", Rows(p.dgvFile)("Name"))
                             Assert.Equal("TestCam", Rows(p.dgvExif)("EquipMaker"))
                             Assert.True(p.picPreview.Visible)
                             ' The preview picture must fill either the width or the height of its
                             ' parent, which allows scaling that keeps the aspect ratio.
                             Assert.True(p.picPreview.Width = p.picPreview.Parent.Width Or p.picPreview.Height = p.picPreview.Parent.Height)

                             ' a.jpg is deselected first, so only b.jpg is selected when the panel
                             ' reloads.
                             Item.Selected = False
                             f.UcThumbnail1.lvImages.Items.Cast(Of ListViewItem).First(Function(i) i.ToolTipText = "b.jpg").Selected = True
                             ' The check uses ContainsValue, so it passes whatever caption the
                             ' maker row has.
                             Assert.True(Pump(2000, Function() Rows(p.dgvExif).ContainsValue("OtherCam")))
                             Assert.Equal("b.jpg", Rows(p.dgvFile)("Name"))

                             ' The captions are taken from the same item collection in the same
                             ' order, so an index in Languages is also the index of the menu item.
                             Dim Languages As List(Of String) = p.ContextMenuStripLanguage.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList
                             Assert.Contains("Deutsch.lan", Languages)
                             Assert.Contains("English.lan", Languages)
                             ' Choosing a language relabels the panel at once; the title and the
                             ' preview tab change without a reload.
                             p.ContextMenuStripLanguage.Items(Languages.IndexOf("Deutsch.lan")).PerformClick()
                             Assert.Equal("Eigenschaften", p.tsTitle.Text)
                             Assert.Equal("Vorschau", p.tpPreview.Text)
                             ' Assigning Lfi directly reloads the grids, now with German captions
                             ' for both the file rows and the EXIF rows.
                             p.Lfi = New List(Of IO.FileInfo) From {New IO.FileInfo(IO.Path.Combine(Cat.FullName, "b.jpg"))}
                             Assert.True(Pump(2000, Function() Rows(p.dgvFile).ContainsKey("Ordnername")))
                             Assert.Equal("OtherCam", Rows(p.dgvExif)("Kamerahersteller"))
                             ' Switching back to English relabels the title and the author label
                             ' immediately.
                             p.ContextMenuStripLanguage.Items(Languages.IndexOf("English.lan")).PerformClick()
                             Assert.Equal("Properties", p.tsTitle.Text)
                             Assert.Equal("Author", p.lblAutor.Text)

                             ' A maker written over two lines.
                             SaveJpegWithMaker(IO.Path.Combine(Cat.FullName, "c.jpg"), "Test" & vbCrLf & "Cam")
                             ' This maker is saved as "Test", CR LF, "Cam".
                             p.Lfi = New List(Of IO.FileInfo) From {New IO.FileInfo(IO.Path.Combine(Cat.FullName, "c.jpg"))}
                             Assert.True(Pump(2000, Function() Rows(p.dgvExif).ContainsKey("Camera maker")))
                             ' Only the text before the line break ends up as the row value.
                             Assert.Equal("Test", Rows(p.dgvExif)("Camera maker"))
                         Finally
                             ' The form is closed in Finally, so it goes away even when an
                             ' assertion fails.
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub SmallFileThatIsNoPictureShowsAsTextWithOnlyItsName()
        UiThread.Run(Sub()
                         ' The panel is hosted on its own bare form, without the main window, to
                         ' test it in isolation.
                         Dim p As New CyreRel.ucFilePropertyEditor
                         Dim Host As New Form
                         Host.Controls.Add(p)
                         Host.Show()
                         Try
                             Dim fi As New IO.FileInfo(IO.Path.Combine(Kiosk.NewFolder.FullName, "note.txt"))
                             ' The file holds five bytes of plain text and is not a picture.
                             IO.File.WriteAllText(fi.FullName, "hello")
                             p.TabControl1.SelectedTab = p.tpPreview
                             p.Lfi = New List(Of IO.FileInfo) From {fi}
                             ' The text box becomes visible only after the delayed read, so the
                             ' test pumps until it does.
                             Assert.True(Pump(2000, Function() p.rtbPreview.Visible))
                             Assert.Equal("hello", p.rtbPreview.Text)
                             Assert.False(p.picPreview.Visible)
                             ' For a non-picture, the EXIF grid holds a single row captioned
                             ' "File".
                             Assert.Equal({"File"}, Rows(p.dgvExif).Keys.ToArray)

                             ' A file deleted before the delayed read.
                             p.Lfi = New List(Of IO.FileInfo) From {New IO.FileInfo(fi.FullName)}
                             ' The file is deleted after Lfi is assigned but before the delayed
                             ' read runs.
                             IO.File.Delete(fi.FullName)
                             Pump(1000)
                             ' Even when the file is gone by the time of the read, the file grid
                             ' still shows its name.
                             Assert.Equal("note.txt", Rows(p.dgvFile)("Name"))
                         Finally
                             Host.Dispose()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub PinButtonPinsAndHoverOpensUntilTheMouseHasLeft()
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Try
                             Dim p As CyreRel.ucFilePropertyEditor = f.UcFilePropertyEditor1
                             ' With no pin set, the panel collapses to the toolbar's icon width
                             ' plus 3 pixels.
                             p.RefreshPinState()
                             Pump(200)
                             Assert.Equal(p.ToolStrip1.ImageScalingSize.Width + 3, p.Width)
                             ' The first click pins the panel, which fills its space; a second
                             ' click undocks it again.
                             p.TsBtnPin.PerformClick()
                             Pump(200)
                             Assert.Equal("PINNED", p.TsBtnPin.Tag)
                             Assert.Equal(DockStyle.Fill, p.Dock)
                             p.TsBtnPin.PerformClick()
                             Pump(200)
                             Assert.Equal(DockStyle.None, p.Dock)

                             ' The cursor is parked at the bottom-right corner of the primary
                             ' screen, away from the panel, so a hover can end by itself.
                             Cursor.Position = New Point(Screen.PrimaryScreen.Bounds.Width - 1, Screen.PrimaryScreen.Bounds.Height - 1)
                             ' The private MouseEnter handler is called by reflection to simulate
                             ' hovering over the toolbar.
                             CallPrivate(p, "ToolStrip1_MouseEnter", p.ToolStrip1, EventArgs.Empty)
                             Pump(200)
                             Assert.Equal("OPEN", p.TsBtnPin.Tag)
                             Assert.Equal(DockStyle.Fill, p.Dock)
                             ' With the mouse away, the panel falls back from "OPEN" to "NOT
                             ' PINNED" within five seconds and undocks.
                             Assert.True(Pump(5000, Function() CStr(p.TsBtnPin.Tag) = "NOT PINNED"))
                             Pump(200)
                             Assert.Equal(DockStyle.None, p.Dock)
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub BonusRaisesTheRatingAndTheMaximumShowsItsMessageOnce()
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Try
                             Dim Rating As TrackBar = f.UcFilePropertyEditor1.trckRating
                             Dim Message As CyreRel.frmMessageBox = CType(FieldOf(f, "fMessageBox"), CyreRel.frmMessageBox)
                             ' Starting two steps below the maximum lets the test see one rise
                             ' without a message and one rise that hits the maximum.
                             Rating.Value = Rating.Maximum - 2
                             f.btnBonus.PerformClick()
                             Assert.Equal(Rating.Maximum - 1, Rating.Value)
                             Assert.False(Message.Visible)
                             f.btnBonus.PerformClick()
                             Assert.Equal(Rating.Maximum, Rating.Value)
                             Assert.True(Message.Visible)
                             Assert.Equal("Maximaler Punktestand erreicht!", Message.lblMessage.Text)
                             Message.Hide()
                             ' At the maximum a click leaves the rating unchanged. Because the box
                             ' was hidden first, it also shows that the message does not come
                             ' back.
                             f.btnBonus.PerformClick()
                             Assert.Equal(Rating.Maximum, Rating.Value)
                             Assert.False(Message.Visible)

                             ' OK before the countdown ends leaves the box for the next message.
                             Message.ShowMessage("eins", 1)
                             ' Pressing OK ends the first message while its one-unit countdown is
                             ' still running.
                             Message.btnOK.PerformClick()
                             ' The wait outlasts that countdown, so any leftover timer from "eins"
                             ' would fire before "zwei" is shown.
                             Pump(2500)
                             Message.ShowMessage("zwei", 5)
                             ' The second message must still be showing, so the first countdown
                             ' did not close it.
                             Assert.True(Message.Visible)
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' The row of a photo in the database file beside the program, Nothing while it has none.
    ''' </summary>
    Private Shared Function DatabaseRow(ByVal p As CyreRel.ucFilePropertyEditor, ByVal Table As String, ByVal Photo As String) As DataRow
        Dim ds As New DataSet
        ' The XML file is read fresh on every call, so the tests see what was actually written to
        ' disk rather than the panel's memory.
        ds.ReadXml(CType(FieldOf(p, "_fiDatabase"), IO.FileInfo).FullName, XmlReadMode.ReadSchema)
        ' The key column is the table's first letter plus "filefullname": "fileproperties" gives
        ' "ffilefullname" and "personinfo" gives "pfilefullname". Single quotes are doubled for
        ' the filter, so it's.jpg becomes 'it''s.jpg'. No match yields Nothing.
        Return ds.Tables(Table).Select(Table.Substring(0, 1) & "filefullname='" & Photo.Replace("'", "''") & "'").FirstOrDefault
    End Function

    Private Shared Sub ClickPhoto(ByVal f As CyreRel.frmCyreRel, ByVal Name As String)
        For Each i As ListViewItem In f.UcThumbnail1.lvImages.Items
            ' Every other item is deselected, so exactly one photo is selected when a match
            ' exists.
            i.Selected = (i.ToolTipText = Name)
        Next
        ' This is a fixed wait with no condition, to let the panel load the newly selected photo.
        Pump(1500)
    End Sub

    Private Shared Function StartWithTwoPhotos(ByRef Photo As String) As CyreRel.frmCyreRel
        Dim Db As IO.DirectoryInfo = Kiosk.NewFolder
        ' The apostrophe in "it's" exercises the quoting in DatabaseRow and in the program's own
        ' lookups.
        Kiosk.AddPhotos(Db, "Garten", "it's", "b")
        ' Photo is returned through ByRef as the full path, since the database rows are keyed by
        ' full path.
        Photo = IO.Path.Combine(Db.FullName, "Garten", "it's.jpg")
        Dim f As CyreRel.frmCyreRel = Kiosk.Start(Db)
        f.UcThumbnail1.RefreshCatNow()
        f.UcThumbnail1.FindCat("Garten")
        Pump(3000, Function() f.UcThumbnail1.lvImages.Items.Count = 2)
        Return f
    End Function

    <Fact>
    Public Sub DatabaseTabKeepsEachPhotosValuesInTheDatabaseFile()
        UiThread.Run(Sub()
                         Dim A As String = Nothing
                         Dim f As CyreRel.frmCyreRel = StartWithTwoPhotos(A)
                         Try
                             Dim p As CyreRel.ucFilePropertyEditor = f.UcFilePropertyEditor1
                             Assert.True(p.tpDatabase.Enabled)
                             ClickPhoto(f, "it's.jpg")
                             p.rtbDescription.Text = "Am Teich"
                             p.txtAutor.Text = "Anna"
                             p.chkMarked.Checked = True
                             ' A bonus click also counts as an edit of the selected photo's
                             ' rating.
                             f.btnBonus.PerformClick()
                             Pump(1000)
                             Dim Row As DataRow = DatabaseRow(p, "fileproperties", A)
                             ' The stored row shows the checkbox saved as "1" and the rating
                             ' raised by one bonus from the default of 1 to 2.
                             Assert.Equal({"Am Teich", "Anna", "1", "2"}, {Row("fdescription"), Row("fautor"), Row("fmarked").ToString, Row("fpoints").ToString})

                             ' Another photo shows the default row's values, and reading them writes nothing.
                             ClickPhoto(f, "b.jpg")
                             Pump(1000)
                             ' b.jpg has no row yet, so it shows the defaults: empty texts,
                             ' unchecked and rating 1.
                             Assert.Equal({"", "", "False", "1"}, {p.rtbDescription.Text, p.txtAutor.Text, p.chkMarked.Checked.ToString, p.trckRating.Value.ToString})
                             ' Merely showing the defaults must not create a row for b.jpg.
                             Assert.Null(DatabaseRow(p, "fileproperties", IO.Path.Combine(IO.Path.GetDirectoryName(A), "b.jpg")))
                             p.rtbDescription.Text = "Beet"
                             Pump(1000)

                             ClickPhoto(f, "it's.jpg")
                             ' The stored "1" for the marked column comes back as a checked box.
                             Assert.Equal({"Am Teich", "Anna", "True", "2"}, {p.rtbDescription.Text, p.txtAutor.Text, p.chkMarked.Checked.ToString, p.trckRating.Value.ToString})
                             ClickPhoto(f, "b.jpg")
                             Assert.Equal("Beet", p.rtbDescription.Text)
                             ' The picker displays the time, not just the date.
                             p.DateTimePicker1.Value = New Date(2026, 5, 4, 15, 30, 0)
                             Assert.Contains("15:30", p.DateTimePicker1.Text)

                             ' The database class reads again with the same statement, and takes no insert without a table.
                             Dim Db As Object = Activator.CreateInstance(GetType(CyreRel.ucFilePropertyEditor).Assembly.GetType("CyreRel.TB.DataBase.modDataBase+clsDatabase"), CType(FieldOf(p, "_fiDatabase"), IO.FileInfo).FullName)
                             ' The private database class is built by reflection on the same file.
                             ' StartRead must succeed twice in a row on one instance.
                             Assert.True(CBool(CallPrivate(Db, "StartRead", "SELECT * FROM fileproperties")))
                             Assert.True(CBool(CallPrivate(Db, "StartRead", "SELECT * FROM fileproperties")))
                             ' MoveNext finds a row, namely the one saved for it's.jpg above.
                             Assert.True(CBool(CallPrivate(Db, "MoveNext")))
                             Assert.False(CBool(CallPrivate(Db, "ExecuteAdd", "INSERT INTO fileproperties")))
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub PersonTabKeepsTheNameEnteredForEachPhoto()
        UiThread.Run(Sub()
                         Dim A As String = Nothing
                         Dim f As CyreRel.frmCyreRel = StartWithTwoPhotos(A)
                         Try
                             Dim p As CyreRel.ucFilePropertyEditor = f.UcFilePropertyEditor1
                             p.TabControl1.SelectedTab = p.tpPerson
                             ' The name is entered under one language's caption after a change to another.
                             CType(FieldOf(p, "cLanguage"), CyreRel.clsLanguage).SetWord("pname", "Vorname")
                             ClickPhoto(f, "it's.jpg")
                             Assert.Equal("", Rows(p.dgvPerson)("Vorname"))
                             p.ContextMenuStripLanguage.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "English.lan").PerformClick()
                             ' After the switch to English the grid still shows the "Vorname"
                             ' caption, so the cell is found under it and edited in place.
                             p.dgvPerson.CurrentCell = p.dgvPerson.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "Vorname").Cells(1)
                             p.dgvPerson.BeginEdit(True)
                             ' The value is typed through the editing control, the same path a
                             ' user's keystrokes take, so the grid's own end-edit handling saves
                             ' it.
                             p.dgvPerson.EditingControl.Text = "Anna"
                             p.dgvPerson.EndEdit()
                             Pump(1000)
                             ' The name is saved in the personinfo table under pname, even though
                             ' it was entered under a changed caption.
                             Assert.Equal("Anna", DatabaseRow(p, "personinfo", A)("pname"))

                             ClickPhoto(f, "b.jpg")
                             ' After reloading, the rows are captioned "pname", and b.jpg has no
                             ' name of its own.
                             Assert.Equal("", Rows(p.dgvPerson)("pname"))
                             ClickPhoto(f, "it's.jpg")
                             Assert.Equal("Anna", Rows(p.dgvPerson)("pname"))
                             ' The person grid also shows the key row with the photo's full path.
                             Assert.Equal(A, Rows(p.dgvPerson)("pfilefullname"))
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub
End Class
