''' <summary>
''' The jobs of the kiosk's main screen: live view, photo, categories, thumbnails, deleting,
''' notes and the keyboard panel.
''' </summary>
Public Class KioskTests

    <Fact>
    Public Sub LiveViewCoversThePanelAndCpuRequestSlowsItForItsSeconds()
        UiThread.Run(Sub()
                         ' A fresh empty folder serves as the database.
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Try
                             Dim First As Image = f.pic.Image
                             ' The first image is kept so that the wait only ends when a different
                             ' image object has replaced it, proving frames keep arriving.
                             Assert.True(Pump(3000, Function() f.pic.Image IsNot Nothing AndAlso f.pic.Image IsNot First))
                             ' Covering means the picture is at least the panel's size both ways
                             ' and equal to it one way, with the rest overflowing. For example a
                             ' 4:3 frame in a 400 by 400 panel becomes 533 by 400.
                             Assert.True(f.pic.Width >= f.PanelPic.Width And f.pic.Height >= f.PanelPic.Height)
                             Assert.True(f.pic.Width = f.PanelPic.Width Or f.pic.Height = f.PanelPic.Height)

                             ' After a CPU request of 1 the test expects the frame time raised
                             ' from 56 to 500 and the wait label shown. Both should be undone
                             ' within the 4000 ms pumped, back to the 56 that Kiosk.Start set.
                             CallPrivate(f, "CpuRequest", 1)
                             Assert.Equal(500, Kiosk.Camera(f).FrameRateTime)
                             Assert.True(f.lblWait.Visible)
                             Assert.True(Pump(4000, Function() Not f.lblWait.Visible))
                             Assert.Equal(56, Kiosk.Camera(f).FrameRateTime)
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub PhotoIsSavedInTheTypedCategoryAndShownAmongTheThumbnails()
        UiThread.Run(Sub()
                         Dim Db As IO.DirectoryInfo = Kiosk.NewFolder
                         ' Ten existing categories, so that together with HUND the list has more
                         ' rows than the checks on rows 9 and 10 reach.
                         For i As Integer = 1 To 10
                             Db.CreateSubdirectory("K" & i)
                         Next
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Db)
                         Try
                             Pump(3000, Function() f.pic.Image IsNot Nothing)
                             ' Checking the box opens the input form, which is a private field,
                             ' and pauses the camera.
                             f.chkTakeFoto.Checked = True
                             Dim Input As CyreRel.frmInput = CType(FieldOf(f, "fInput"), CyreRel.frmInput)
                             Assert.True(Input.Visible)
                             Assert.False(Kiosk.Camera(f).Play)
                             ' The form is centred across the primary screen. For example a width
                             ' of 1921 and a form of 600 give 1321 / 2 = 660.5, which CInt rounds
                             ' to the even 660.
                             Assert.Equal(CInt((Screen.PrimaryScreen.Bounds.Width - Input.Width) / 2), Input.Left)
                             ' The kiosk's keyboard types into the shown input form. CLR clears
                             ' it, and "<" removes the X, leaving HUND.
                             For Each k As String In {"CLR", "H", "U", "X", "<", "N", "D"}
                                 Kiosk.KeyboardKey(f, k).PerformClick()
                             Next
                             Assert.Equal("HUND", Input.txtInput.Text)
                             ' OK saves one photo into a HUND folder, named by date and time as
                             ' the pattern shows. The camera runs again, the box is cleared, and
                             ' the thumbnails switch to HUND.
                             Input.btnOk.PerformClick()

                             Dim Photos() As IO.FileInfo = New IO.DirectoryInfo(IO.Path.Combine(Db.FullName, "HUND")).GetFiles("*.jpg")
                             Assert.Single(Photos)
                             Assert.Matches("^\d{4}-\d\d-\d\d_\d\d-\d\d-\d\d\.jpg$", Photos(0).Name)
                             Assert.True(Kiosk.Camera(f).Play)
                             Assert.False(f.chkTakeFoto.Checked)
                             Assert.Equal("HUND", f.UcThumbnail1.Categorie)
                             Assert.True(Pump(3000, Function() f.UcThumbnail1.lvImages.Items.Count = 1))
                             Assert.Equal("DEMO", f.UcThumbnail1.dgvCategories.Rows(10).Cells("dgvCategorie").Value)
                             Assert.NotEqual("DEMO", f.UcThumbnail1.dgvCategories.Rows(9).Cells("dgvCategorie").Value)

                             f.chkTakeFoto.Checked = True
                             ' Cancel saves nothing. 12 is the ten K folders and HUND plus the one
                             ' photo; GetDirectories counts only the top level and GetFiles every
                             ' folder.
                             Input.btnCancel.PerformClick()
                             Assert.True(Kiosk.Camera(f).Play)
                             Assert.Equal(12, Db.GetFiles("*", IO.SearchOption.AllDirectories).Length + Db.GetDirectories.Length)

                             ' Search text that matches no category, with the input cleared by
                             ' CLR: the photo is expected in the UNBENANNT folder.
                             f.UcThumbnail1.txtInput.Text = "zzz"
                             f.chkTakeFoto.Checked = True
                             Kiosk.KeyboardKey(f, "CLR").PerformClick()
                             Input.btnOk.PerformClick()
                             Assert.Single(Db.GetDirectories("UNBENANNT")(0).GetFiles("*.jpg"))
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub
    <Fact>
    Public Sub CategoriesFollowTheSearchAndLoadTheirPhotosNewestFirst()
        UiThread.Run(Sub()
                         Dim Db As IO.DirectoryInfo = Kiosk.NewFolder
                         ' Photos and folders written out of name order, which the file system keeps.
                         Kiosk.AddPhotos(Db, "Hunde", "2021-01-01_01-00-00")
                         Kiosk.AddPhotos(Db, "Garten", "2021-05-01_10-00-00", "2021-05-03_12-00-00", "2021-05-02_11-00-00")
                         For Each n As String In {"Urlaub", "GEB", "UNBENANNT", "Geburtstag", "NEU"}
                             Db.CreateSubdirectory(n)
                         Next
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Db)
                         Try
                             Dim t As CyreRel.ucThumbnail = f.UcThumbnail1
                             t.RefreshCatNow()
                             ' The rows are sorted without regard to case. GEB comes before
                             ' Geburtstag as its prefix and UNBENANNT before Urlaub since n comes
                             ' before r; an ordinal sort would have put GEB and NEU ahead of
                             ' Garten.
                             Assert.Equal({"Garten", "GEB", "Geburtstag", "Hunde", "NEU", "UNBENANNT", "Urlaub"}, t.dgvCategories.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("dgvCategorie").Value)))
                             ' Keys typed while no input form shows go to the thumbnail search.
                             ' GAR picks Garten though the name is in mixed case.
                             For Each k As String In {"CLR", "G", "A", "R"}
                                 Kiosk.KeyboardKey(f, k).PerformClick()
                             Next
                             Assert.Equal("Garten", t.Categorie)
                             ' Garten chosen again while the pictures loaded for it still wait for the UI thread: each shows once.
                             Threading.Thread.Sleep(300)
                             t.FindCat("Garten")
                             Pump(1000)
                             ' The tooltips hold the file names, newest first by the time in the
                             ' name: May 3, 2 and 1, against the order the files were written in.
                             Assert.Equal({"2021-05-03_12-00-00.jpg", "2021-05-02_11-00-00.jpg", "2021-05-01_10-00-00.jpg"}, t.lvImages.Items.Cast(Of ListViewItem).Select(Function(i) i.ToolTipText))
                             ' Another category chosen while the pictures loaded for the last one still wait for the UI thread.
                             t.FindCat("Garten")
                             Threading.Thread.Sleep(300)
                             t.FindCat("Hunde")
                             Pump(1000)
                             ' Only Hunde's photo shows; Garten's late-loaded pictures are not
                             ' added to it.
                             Assert.Equal({"2021-01-01_01-00-00.jpg"}, t.lvImages.Items.Cast(Of ListViewItem).Select(Function(i) i.ToolTipText))

                             ' Search text that matches no category clears the choice and, after
                             ' pumping, the list.
                             t.txtInput.Text = "zzz"
                             Assert.Null(t.Categorie)
                             Pump(300)
                             Assert.Equal(0, t.lvImages.Items.Count)
                             ' A row made selected, as a click makes it, chooses its category.
                             t.dgvCategories.Rows(0).Selected = True
                             ' The chosen row's name is written back into the search box, and its
                             ' three photos load.
                             Assert.Equal("Garten", t.txtInput.Text)
                             Assert.True(Pump(3000, Function() t.lvImages.Items.Count = 3))

                             ' While the input form shows, a row click fills the input form
                             ' instead of the search. Row 3 is Hunde in the sorted order Garten,
                             ' GEB, Geburtstag, Hunde.
                             Dim Input As CyreRel.frmInput = CType(FieldOf(f, "fInput"), CyreRel.frmInput)
                             Input.Show()
                             t.dgvCategories.Rows(3).Selected = True
                             CallPrivate(t, "dgvCategories_Click", t.dgvCategories, EventArgs.Empty)
                             Assert.Equal("Hunde", Input.txtInput.Text)
                             Input.Hide()

                             ' The cell value is set directly and the private end-edit handler
                             ' called with column 1 and row 0, as ending an edit would. Katzen is
                             ' expected to get a folder.
                             t.dgvCategories.Rows(0).Cells("dgvCategorie").Value = "Katzen"
                             CallPrivate(t, "dgvCategories_CellEndEdit", t.dgvCategories, New DataGridViewCellEventArgs(1, 0))
                             Assert.True(IO.Directory.Exists(IO.Path.Combine(Db.FullName, "Katzen")))
                             t.dgvCategories.Rows(0).Cells("dgvCategorie").Value = "Hund"
                             CallPrivate(t, "dgvCategories_CellEndEdit", t.dgvCategories, New DataGridViewCellEventArgs(1, 0))
                             Assert.False(IO.Directory.Exists(IO.Path.Combine(Db.FullName, "Hund")))
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub DeletingMovesPhotosAndCategoriesToTheTrashAfterTheQuestion()
        UiThread.Run(Sub()
                         Dim Db As IO.DirectoryInfo = Kiosk.NewFolder
                         Dim Trash As IO.DirectoryInfo = Kiosk.NewFolder
                         ' The freedesktop.org trash lies under XDG_DATA_HOME, so deleted items
                         ' land in a temporary Trash/files. Finally clears the variable again for
                         ' later tests.
                         Environment.SetEnvironmentVariable("XDG_DATA_HOME", Trash.FullName)
                         Kiosk.AddPhotos(Db, "Garten", "a", "b")
                         Kiosk.AddPhotos(Db, "Hunde", "c")
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Db)
                         Try
                             Dim t As CyreRel.ucThumbnail = f.UcThumbnail1
                             t.RefreshCatNow()
                             t.FindCat("Garten")
                             Pump(3000, Function() t.lvImages.Items.Count = 2)
                             t.lvImages.Items(0).Selected = True
                             ' The dialog answer is set before each click. No leaves both photos,
                             ' and Yes removes the selected one.
                             AnswerDialogs("No")
                             t.btnImgClear.PerformClick()
                             Assert.Equal(2, Db.GetDirectories("Garten")(0).GetFiles.Length)
                             AnswerDialogs("Yes")
                             t.btnImgClear.PerformClick()
                             Assert.Single(Db.GetDirectories("Garten")(0).GetFiles)
                             Assert.True(Pump(3000, Function() t.lvImages.Items.Count = 1))

                             t.FindCat("Hunde")
                             AnswerDialogs("Yes")
                             ' Deleting the Hunde category removes its folder. The test expects
                             ' two files in the trash after this and the earlier photo deletion.
                             t.btnCatClear.PerformClick()
                             Assert.False(IO.Directory.Exists(IO.Path.Combine(Db.FullName, "Hunde")))
                             Assert.Equal(2, Trash.GetDirectories("Trash")(0).GetDirectories("files")(0).GetFiles.Length)
                         Finally
                             Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub ThumbnailClickShowsThePhotoAndItsNoteIsSavedAndShownAgain()
        UiThread.Run(Sub()
                         Dim Db As IO.DirectoryInfo = Kiosk.NewFolder
                         Kiosk.AddPhotos(Db, "Garten", "a")
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Db)
                         Try
                             Dim t As CyreRel.ucThumbnail = f.UcThumbnail1
                             t.RefreshCatNow()
                             t.FindCat("Garten")
                             Pump(3000, Function() t.lvImages.Items.Count = 1)
                             ' Selecting a thumbnail pauses the camera and shows the photo at its
                             ' own 64 by 48 size, with the photo in the property editor.
                             t.lvImages.Items(0).Selected = True
                             Assert.False(Kiosk.Camera(f).Play)
                             Assert.Equal(New Size(64, 48), f.pic.Image.Size)
                             Assert.Equal("a.jpg", f.UcFilePropertyEditor1.Lfi(0).Name)

                             t.btnEditor.PerformClick()
                             Dim Editor As CyreRel.frmEditor = CType(FieldOf(t, "fEditor"), CyreRel.frmEditor)
                             ' The keyboard panel types into the open editor.
                             Kiosk.KeyboardKey(f, "O").PerformClick()
                             Kiosk.KeyboardKey(f, "K").PerformClick()
                             Assert.Equal("OK", Editor.Message)
                             Editor.rtb.SelectAll()
                             Editor.tsbBold.PerformClick()
                             Assert.True(Editor.rtb.SelectionFont.Bold)
                             Editor.tsCmbFontSize.Text = "20"
                             Assert.Equal(20, CInt(Editor.rtb.SelectionFont.Size))
                             Editor.btnOk.PerformClick()
                             ' The note is stored beside the photo as a.jpg.txt, in UTF-16, as
                             ' RTF, so bold and size survive.
                             Dim Note As String = IO.File.ReadAllText(IO.Path.Combine(Db.FullName, "Garten", "a.jpg.txt"), System.Text.Encoding.Unicode)
                             Assert.StartsWith("{\rtf", Note)

                             t.btnEditor.PerformClick()
                             ' The field is read again, since the button may have put a new editor
                             ' there. Trim allows for whitespace around the text after the RTF
                             ' round trip.
                             Editor = CType(FieldOf(t, "fEditor"), CyreRel.frmEditor)
                             Assert.Equal("OK", Editor.Message.Trim)
                             Editor.rtb.SelectAll()
                             Assert.True(Editor.rtb.SelectionFont.Bold)
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub KeyboardPanelSlidesInAndOutWithItsKeysBuiltOnce()
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Try
                             Dim Keys As Integer = f.PanelKeyBoard.Controls.Count
                             ' 45 controls in all: rows of 15, 15 and 14 keys plus one more
                             ' control.
                             Assert.Equal(15 + 15 + 14 + 1, Keys)
                             Dim Split As SplitContainer = f.SplitContainerMainAndKeyBoard
                             Dim Before As Integer = Split.Panel2.Height
                             ' The panel slides while TimerKeyboardMove runs, so the test waits
                             ' for the timer to stop. Panel2 is taller exactly when the keyboard
                             ' is shown.
                             f.chkKeyboardView.Checked = Not f.chkKeyboardView.Checked
                             Assert.True(Pump(3000, Function() Not f.TimerKeyboardMove.Enabled))
                             Assert.Equal(f.chkKeyboardView.Checked, Split.Panel2.Height > Before)
                             ' The menu click brings the panel back to its former height. An
                             ' unchanged control count shows the keys were not built a second
                             ' time.
                             CallPrivate(f, "PanelKeyBoardMenu_Click", f.PanelKeyBoardMenu, EventArgs.Empty)
                             Assert.True(Pump(3000, Function() Not f.TimerKeyboardMove.Enabled))
                             Assert.Equal(Before, Split.Panel2.Height)
                             Assert.Equal(Keys, f.PanelKeyBoard.Controls.Count)
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub
End Class
