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

    <Fact>
    Public Sub NewButtonTakesPanosFromABasedirEndingInASeparator()
        Dim basedir As String = Path.Combine(Path.GetTempPath(), "jatc" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Using f As New frmJATCMain(), dialogs As New ModalCloser()
            f.Show()
            Application.DoEvents()
            ' PurePlayer, so the basedir needs no dswmedia; then the basedir as a folder dialog
            ' gives a drive's root, with its separator
            Raise(f.radPurePlayer, "Click", EventArgs.Empty)
            Directory.CreateDirectory(basedir)
            f.txlBaseDir.Text = basedir
            dialogs.Pick = MakeImage(basedir, "hall.jpg", 400, 200)
            dialogs.Answers = {"Open", "OK"}
            f.TabControl1.SelectedTab = f.TabPano
            f.TabControlPano.SelectedTab = f.TabPanoPano
            Raise(f.TabControlPano, "Click", EventArgs.Empty)
            Raise(f.btnNew, "Click", EventArgs.Empty)
            Assert.Equal("hall.jpg", frmJATCMain.MyTour.GetPano("hall").ImageFile)
        End Using
    End Sub
End Class
