''' <summary>
''' J4: panos added to a tour, their ID, projection and VFOV guessed from the image.
''' </summary>
Public Class PanoTests
    <Fact>
    Public Sub AddedPanoIsShownWithGuessedProjection()
        Using f As frmJATCMain = StartForm(NewBasedir())
            Assert.True(f.TabPano.Enabled)
            Dim sphere As Pano_2 = AddPano(f, "hall one.jpg", 400, 200)
            Dim cylinder As Pano_2 = AddPano(f, "sub/hall one.jpg", 900, 200)
            Assert.Equal("hall_one", sphere.ID)
            Assert.Equal("ahall_one", cylinder.ID)
            Assert.Equal(Pano_2.ProjectionType.panoSphere, sphere.Projection)
            Assert.Equal(Pano_2.ProjectionType.panoCylinder, cylinder.Projection)
            Assert.Equal("170", cylinder.VFOV.ToString())
            Assert.Equal("ahall_one", frmJATCMain.CurrentPanoID)
            Assert.Equal(900, f.CtrlPanoDisplay.ImageWidth)
            ' a pano whose image is gone leaves the shown one in place, still drawable
            File.Delete(Path.Combine(frmJATCMain.MyTour.Settings.General.Basedir, "hall one.jpg"))
            CallPrivate(f, "SetActivePano", sphere.ID, 0)
            Assert.Equal(900, f.CtrlPanoDisplay.ImageWidth)
        End Using
    End Sub
End Class
