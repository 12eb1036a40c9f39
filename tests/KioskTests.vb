''' <summary>
''' The jobs of the kiosk's main screen: live view, photo, categories, thumbnails, deleting,
''' notes and the keyboard panel.
''' </summary>
Public Class KioskTests

    <Fact>
    Public Sub LiveViewCoversThePanelAndCpuRequestSlowsItForItsSeconds()
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Kiosk.NewFolder)
                         Try
                             Dim First As Image = f.pic.Image
                             Assert.True(Pump(3000, Function() f.pic.Image IsNot Nothing AndAlso f.pic.Image IsNot First))
                             Assert.True(f.pic.Width >= f.PanelPic.Width And f.pic.Height >= f.PanelPic.Height)
                             Assert.True(f.pic.Width = f.PanelPic.Width Or f.pic.Height = f.PanelPic.Height)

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
                         Dim f As CyreRel.frmCyreRel = Kiosk.Start(Db)
                         Try
                             Pump(3000, Function() f.pic.Image IsNot Nothing)
                             f.chkTakeFoto.Checked = True
                             Dim Input As CyreRel.frmInput = CType(FieldOf(f, "fInput"), CyreRel.frmInput)
                             Assert.True(Input.Visible)
                             Assert.False(Kiosk.Camera(f).Play)
                             Assert.Equal(CInt((Screen.PrimaryScreen.Bounds.Width - Input.Width) / 2), Input.Left)
                             For Each k As String In {"CLR", "H", "U", "X", "<", "N", "D"}
                                 Kiosk.KeyboardKey(f, k).PerformClick()
                             Next
                             Assert.Equal("HUND", Input.txtInput.Text)
                             Input.btnOk.PerformClick()

                             Dim Photos() As IO.FileInfo = New IO.DirectoryInfo(IO.Path.Combine(Db.FullName, "HUND")).GetFiles("*.jpg")
                             Assert.Single(Photos)
                             Assert.Matches("^\d{4}-\d\d-\d\d_\d\d-\d\d-\d\d\.jpg$", Photos(0).Name)
                             Assert.True(Kiosk.Camera(f).Play)
                             Assert.False(f.chkTakeFoto.Checked)
                             Assert.Equal("HUND", f.UcThumbnail1.Categorie)
                             Assert.True(Pump(3000, Function() f.UcThumbnail1.lvImages.Items.Count = 1))
                         Finally
                             Kiosk.Close(f)
                         End Try
                     End Sub)
    End Sub
End Class
