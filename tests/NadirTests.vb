Imports System.Xml

''' <summary>
''' J9: the nadir / cap image of a pano or of the whole tour, set on the Nadir tab, saved in the
''' project file and written by the exporters.
''' </summary>
Public Class NadirTests
    ''' <summary>
    ''' What btnLoadCapImage_Click stores once its file dialog has answered.
    ''' </summary>
    Private Shared Function LoadCap(ByVal rel As String) As FlatImage
        ' The image file is built under the basedir from rel with its backslashes turned to
        ' forward slashes, while the returned FlatImage keeps rel as given; for "img\cap.jpg" the
        ' main.xml check below expects "img/cap.jpg".
        MakeImage(frmJATCMain.MyTour.Settings.General.Basedir, rel.Replace("\", "/"), 64, 64)
        Return New FlatImage(rel)
    End Function

    ''' <summary>
    ''' This stands in for typing and then tabbing out. The values checked afterwards are the ones
    ''' the box's Leave handler took.
    ''' </summary>
    Private Shared Sub Enter(ByVal box As TextBox, ByVal text As String)
        box.Text = text
        Raise(box, "Leave", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub NadirValuesReachMainXmlAfterSaveAndReopen()
        Using f As frmJATCMain = StartForm(NewBasedir())
            f.TabControl1.SelectedTab = f.TabPano
            Dim room As Pano_2 = AddPano(f, "room.jpg")
            f.TabControl1.SelectedTab = f.TabNadirLayer
            ' Selecting a tab in code raises no Click, so the Nadir tab's Click handler is run by
            ' hand before its boxes are used.
            Raise(f.TabControl1, "Click", EventArgs.Empty)
            ' The cap is put on room directly, skipping the load button's file dialog.
            room.FlatImage = LoadCap("img\cap.jpg")
            Enter(f.txtNadirTilt, "-80")
            Enter(f.txtNadirPan, "15")
            Enter(f.txtNadirRoll, "5")
            Enter(f.txtNadirSize, "30")
            f.chkKeepOriented.Checked = False
            ' the pano has no hotspot: the nadir link does not depend on one
            f.radNadirLinkToHTML.Checked = True
            Enter(f.txtLinkNadirHTML, "info.html")

            Dim jt2 As String = Path.Combine(frmJATCMain.MyTour.Settings.General.Basedir, "tour.jt2")
            ' The save writes to the private m_ProjectFile; setting it by reflection gives the
            ' save a target inside the basedir without a dialog.
            GetType(frmJATCMain).GetField("m_ProjectFile", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, jt2)
            f.ToolStripMenuItem_SaveTour_Click(Ctl(Of ToolStripMenuItem)(f, "saveToolStripMenuItem"), EventArgs.Empty)
            ' Reloading the saved project before exporting means main.xml reflects what went
            ' through tour.jt2, not only the objects in memory.
            CallPrivate(f, "LoadTourFromFile", jt2)
            SPIV.WriteMainXML(frmJATCMain.MyTour)

            Dim doc As New XmlDocument()
            doc.Load(Path.Combine(frmJATCMain.MyTour.Settings.General.Basedir, "main.xml"))
            Dim cap As XmlElement = CType(doc.SelectSingleNode("//panoelement[@id='cap_room']"), XmlElement)
            ' Each value is written with one decimal, for example -80 becomes "-80.0", and
            ' txtNadirSize lands in hfov.
            Assert.Equal("-80.0|15.0|5.0|30.0", String.Join("|", cap.GetAttribute("tilt"), cap.GetAttribute("pan"), cap.GetAttribute("roll"), cap.GetAttribute("hfov")))
            Assert.Equal("img/cap.jpg", cap.SelectSingleNode("image/layer/@src").Value)
            Dim action As XmlElement = CType(cap.SelectSingleNode("behavior/action"), XmlElement)
            Assert.Equal("getURL info.html", action.GetAttribute("type") & " " & action.GetAttribute("url"))
            ' With chkKeepOriented unchecked, no ramp for room is expected.
            Assert.Null(doc.SelectSingleNode("//ramp[@id='cap_ramp_room']"))
        End Using
    End Sub

    <Fact>
    Public Sub NadirTabShowsTheLoadedImageAndStaysEditableAfterARemove()
        ' ModalCloser answers the Open dialog raised by btnLoadCapImage.
        Using f As frmJATCMain = StartForm(NewBasedir()), dialogs As New ModalCloser()
            f.TabControl1.SelectedTab = f.TabPano
            Dim hall As Pano_2 = AddPano(f, "hall.jpg")
            Dim room As Pano_2 = AddPano(f, "room.jpg")
            f.TabControl1.SelectedTab = f.TabNadirLayer
            Raise(f.TabControl1, "Click", EventArgs.Empty)
            hall.FlatImage = LoadCap("cap.jpg")
            ' Hall is made current so that the roll of 5 goes to hall's image and not to room's.
            CallPrivate(f, "SetActivePano", hall.ID, 0)
            Enter(f.txtNadirRoll, "5")

            ' room's own image, loaded through the button: its values are shown, remove is on
            CallPrivate(f, "SetActivePano", room.ID, 0)
            ' This is the same cap.jpg that LoadCap built for hall, so both panos use one file.
            dialogs.Pick = Path.Combine(frmJATCMain.MyTour.Settings.General.Basedir, "cap.jpg")
            dialogs.Answers = {"Open"}
            Raise(f.btnLoadCapImage, "Click", EventArgs.Empty)
            Assert.Equal("cap.jpg", room.FlatImage.NadirFile)
            ' The box shows room's own roll, not hall's 5.
            Assert.Equal(room.FlatImage.Roll.ToString(), f.txtNadirRoll.Text)
            Assert.True(f.btnRemoveCapImage.Enabled)

            ' removed from room: hall's image stays editable
            Raise(f.btnRemoveCapImage, "Click", EventArgs.Empty)
            Assert.Null(room.FlatImage)
            ' Switching back to hall must bring back its roll and re-enable the link and
            ' orientation controls that the remove may have changed.
            CallPrivate(f, "SetActivePano", hall.ID, 0)
            Assert.Equal("5", f.txtNadirRoll.Text)
            Assert.True(f.radNadirLinkToPano.Enabled)
            Assert.True(f.chkKeepOriented.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NadirLinkActionFollowsChosenTarget()
        Using f As frmJATCMain = StartForm(NewBasedir())
            AddPano(f, "room.jpg")
            AddPano(f, "map.jpg").IsMap = True
            Dim hall As Pano_2 = AddPano(f, "hall.jpg")
            ' Picking an entry here sets the link on whichever FlatImage the form works with:
            ' hall's image first, then tourCap once the tour has one.
            Dim links As ComboBox = f.cbxLinkNadirPano

            ' a pano's nadir: a map shows the map, an ordinary pano then loads that pano
            hall.FlatImage = LoadCap("cap.jpg")
            ' A map entry gives showmap; an ordinary pano gives loadpano and stores its ID in
            ' LinkedPano.
            links.SelectedItem = "map"
            Assert.Equal(FlatImage.LinkAction.showmap, hall.FlatImage.Action)
            links.SelectedItem = "room"
            Assert.Equal(FlatImage.LinkAction.loadpano, hall.FlatImage.Action)
            Assert.Equal("room", hall.FlatImage.LinkedPano)

            ' the tour's nadir: the same, and "-----" clears the link
            Dim tourCap As FlatImage = LoadCap("cap.jpg")
            frmJATCMain.MyTour.FlatImage = tourCap
            links.SelectedItem = "map"
            Assert.Equal(FlatImage.LinkAction.showmap, tourCap.Action)
            links.SelectedItem = "room"
            Assert.Equal(FlatImage.LinkAction.loadpano, tourCap.Action)
            ' The "-----" entry leaves LinkedPano empty.
            links.SelectedItem = "-----"
            Assert.Equal("", tourCap.LinkedPano)
        End Using
    End Sub
End Class
