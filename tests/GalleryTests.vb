''' <summary>
''' J11: the thumb gallery tab's settings, and the gallery written with the SPi-V tour.
''' </summary>
Public Class GalleryTests
    ''' <summary>
    ''' Builds a tour with the thumb gallery on and checks the written gallery XML. Only the height
    ''' of 40 is typed here, so the asserted thumb width of 80 comes from the form, not from this
    ''' test.
    ''' </summary>
    <Fact>
    Public Sub GalleryIsWrittenWithTheTour()
        Using f As frmJATCMain = StartForm(NewBasedir())
            Dim basedir As String = frmJATCMain.MyTour.Settings.General.Basedir
            frmJATCMain.MyTour.Settings.SPIV.SPIVPlugin = PreviewTests.PluginFolder
            MakeImage(basedir, "common/nav_right.png", 20, 10)
            AddPano(f, "hall.jpg")
            Raise(Ctl(Of CheckBox)(f, "chkCreateThumbGallery"), "Click", EventArgs.Empty)
            Dim height As TextBox = Ctl(Of TextBox)(f, "txtGalleryHeight")
            height.Text = "40"
            ' The typed height is raised through Leave, as a user leaving the box would.
            Raise(height, "Leave", EventArgs.Empty)

            f.btnMakeTour.PerformClick()

            Dim xml As String = File.ReadAllText(Path.Combine(basedir, "ThumbGallery.xml"))
            Assert.Contains("<thumbs width=""80"" height=""40""", xml)
            Assert.Contains("<thumb src=""thumb_hall.jpg"" link=""scene_hall""", xml)
            ' The 20x10 size matches the nav_right.png made above in common.
            Assert.Contains("w=""20"" h=""10""", xml)
            Assert.Equal(New Size(80, 40), Image.FromFile(Path.Combine(basedir, "thumb_hall.jpg")).Size)
        End Using
    End Sub

    <Fact>
    Public Sub NavigationImageFromOutsideTheBasedirIsCopiedToCommon()
        ' Pick sits in the basedir's parent folder, outside the basedir. "Open" answers the file
        ' dialog and "OK" answers any message box that follows. The stored path is relative to the
        ' basedir and uses forward slashes.
        Using f As frmJATCMain = StartForm(NewBasedir()), dialogs As New ModalCloser()
            Dim basedir As String = frmJATCMain.MyTour.Settings.General.Basedir
            dialogs.Pick = MakeImage(Path.GetDirectoryName(basedir), "left.png", 20, 10)
            dialogs.Answers = {"Open", "OK"}
            Raise(Ctl(Of Button)(f, "btnNavLeftImage"), "Click", EventArgs.Empty)
            Assert.True(File.Exists(Path.Combine(basedir, "common", "left.png")))
            Assert.Equal("common/left.png", frmJATCMain.MyTour.Settings.Gallery.NavImageLeft)
        End Using
    End Sub
End Class
