<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each program's main form comes from its start (My.Application's OnCreateMainForm) and shows.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub CyreRelShowsItsMainFormWithTheCameraStandIn()
        UiThread.Run(Sub()
                         Dim f As CyreRel.frmCyreRel = CType(MainFormOf(New CyreRel.My.MyApplication), CyreRel.frmCyreRel)
                         f.Show()
                         ' Switching the start timer off before pumping keeps its tick from
                         ' running during the 200 ms of handled messages, so the checks see the
                         ' form as its start and Show left it.
                         f.TimerStart.Enabled = False
                         Pump(200)
                         Assert.Equal("Foto Kiosk - Foto DEMO", f.Text)
                         Assert.True(f.Visible)
                         ' cDx is read by reflection; FieldOf falls back to the backing field
                         ' "_cDx", and the object found there must be a clsVideoInput.
                         Assert.Equal("clsVideoInput", FieldOf(f, "cDx").GetType.Name)
                         Assert.True(f.UcThumbnail1.dgvCategories.Visible)
                         f.Dispose()
                     End Sub)
    End Sub

    <Fact>
    Public Sub FileRenamerShowsItsMainForm()
        UiThread.Run(Sub()
                         Dim f As Form = MainFormOf(New FileRenamer.My.MyApplication)
                         f.Show()
                         Pump(100)
                         Assert.IsType(Of FileRenamer.frmFileRenamer)(f)
                         Assert.True(f.Visible)
                         f.Dispose()
                     End Sub)
    End Sub
End Class
