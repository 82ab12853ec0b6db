''' <summary>
''' J5-J7: hotspots drawn with the mouse on the pano display, hotspot links and sound, and the
''' pano settings (projection, VFOV, first pano).
''' </summary>
Public Class HotspotTests
    ''' <summary>
    ''' Each pano thumb in PanelPanolist is named "pb_" plus the pano's ID. A left-button MouseUp
    ''' inside it selects that pano.
    ''' </summary>
    Private Shared Sub ClickThumb(ByVal f As frmJATCMain, ByVal p As Pano_2)
        Raise(f.PanelPanolist.Controls("pb_" & p.ID), "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    ''' <summary>
    ''' The form reacts to the tab control's Click, so Click is raised after the hotspot tab is
    ''' selected and before btnNew adds a hotspot to the current pano.
    ''' </summary>
    Private Shared Sub NewHotspot(ByVal f As frmJATCMain)
        f.TabControlPano.SelectedTab = f.TabPanoHS
        Raise(f.TabControlPano, "Click", EventArgs.Empty)
        Raise(f.btnNew, "Click", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A click at client (x, y): the mouse moves there, goes down and comes up.
    ''' </summary>
    Private Shared Sub ClickAt(ByVal d As ctrlPanoDisplay, ByVal x As Integer, ByVal y As Integer)
        ' The same arguments are used for all three events, so the button goes down and comes up
        ' on one point.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        Raise(d, "MouseMove", e)
        Raise(d, "MouseDown", e)
        Raise(d, "MouseUp", e)
    End Sub

    ''' <summary>
    ''' Joins the shape's points as "x,y x,y ...", so a whole shape is compared as one string.
    ''' </summary>
    Private Shared Function Pts(ByVal shape As ArrayList) As String
        Dim s As String = ""
        For Each p As Point In shape
            s &= " " & p.X & "," & p.Y
        Next
        Return s.Trim()
    End Function

    <Fact>
    Public Sub MouseOnDisplayDrawsHotspotsWhereClicked()
        Using f As frmJATCMain = StartOnPanoTab()
            AddPano(f, "hall.jpg", 400, 200)
            Dim d As ctrlPanoDisplay = f.CtrlPanoDisplay
            d.Zoom = 0.5F
            NewHotspot(f)
            Dim hs As Hotspot_2 = frmJATCMain.CurrentPano.GetHotspot(0)

            ' client (50,40) at zoom 0.5 is pixel (100,80) of 400x200: pan -90, tilt 18
            Raise(d, "MouseMove", New MouseEventArgs(MouseButtons.None, 0, 50, 40, 0))
            ' Pan -90 is 100/400 of 360 degrees minus 180. Tilt 18 is 90 minus 80/200 of 180.
            Assert.Equal("X: 100 Y: 80 / Pan: -90 Tilt: 18", f.txlCoords.Text)

            ' point: centre where the button goes down, radius to where it comes up (18 degrees)
            Raise(f.tolDrawPoint, "Click", EventArgs.Empty)
            Raise(d, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 50, 40, 0))
            Raise(d, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 60, 40, 0))
            ' Client x 60 is pixel 120, 20 pixels from the centre. 20/400 of 360 degrees gives the
            ' radius of 18.
            Raise(d, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 60, 40, 0))
            Assert.Equal("100,80", Pts(hs.Shape))
            Assert.Equal(New PointF(-90, 18), hs.ShapeDEG(0))
            Assert.Equal(18, hs.Radius)
            ' each shape ends the drawing: the pan tool is back and a further click draws nothing
            Assert.True(f.tolPan.Checked)
            ' The click lands after the point was finished, so the shape stays "100,80".
            ClickAt(d, 5, 5)
            Assert.Equal("100,80", Pts(hs.Shape))

            Raise(f.tolDrawRect, "Click", EventArgs.Empty)
            ClickAt(d, 60, 30)
            ClickAt(d, 20, 70)
            ' Clicks (60,30) and (20,70) become pixels (120,60) and (40,140). The corners start at
            ' the smallest x and y whichever corner was clicked first.
            Assert.Equal("40,60 40,140 120,140 120,60", Pts(hs.Shape))
            Assert.True(f.tolPan.Checked)

            Raise(f.tolDrawPoly, "Click", EventArgs.Empty)
            ClickAt(d, 10, 10)
            ClickAt(d, 90, 10)
            ClickAt(d, 50, 60)
            Raise(d, "DoubleClick", EventArgs.Empty)
            Raise(d, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 50, 60, 0))
            ' Pixels (20,20), (180,20) and (100,120) come from the three clicks. The double-click
            ' closes the polygon by repeating the first point, and the MouseUp after it adds none.
            Assert.Equal("20,20 180,20 100,120 20,20", Pts(hs.Shape))
        End Using
    End Sub

    <Fact>
    Public Sub ReselectedHotspotKeepsItsLinkAndSoundControls()
        ' Two hotspots are on the pano, and switching between them must restore each one's own
        ' link and sound controls.
        Using f As frmJATCMain = StartOnPanoTab()
            AddPano(f, "hall.jpg")
            NewHotspot(f)
            NewHotspot(f)
            Dim html As Hotspot_2 = frmJATCMain.CurrentPano.GetHotspot(0)
            f.cbxCurrentHotspot.SelectedIndex = 0
            Raise(f.radLinkToHTML, "Click", EventArgs.Empty)
            Assert.Equal(Hotspot_2.HotspotAction.open, html.Action)
            f.cbxCurrentHotspot.SelectedIndex = 1
            f.cbxCurrentHotspot.SelectedIndex = 0
            Assert.True(f.radLinkToHTML.Checked)
            Assert.Equal(Hotspot_2.HotspotAction.open, html.Action)

            ' sound on hotspot 1, then ticked and unticked on hotspot 2
            Dim sound As CheckBox = Ctl(Of CheckBox)(f, "chkIsSoundHotspot")
            Raise(sound, "Click", EventArgs.Empty)
            Assert.True(html.HasSound)
            ' Hotspot 2 ends with sound off, which disables the sound buttons. Reselecting hotspot
            ' 1 turns them back on from its own sound setting.
            f.cbxCurrentHotspot.SelectedIndex = 1
            Raise(sound, "Click", EventArgs.Empty)
            Raise(sound, "Click", EventArgs.Empty)
            Assert.False(Ctl(Of Button)(f, "btnSelectSoundFile").Enabled)
            f.cbxCurrentHotspot.SelectedIndex = 0
            Assert.True(Ctl(Of Button)(f, "btnSelectSoundFile").Enabled)
            Assert.True(Ctl(Of CheckBox)(f, "chkIsDirectionalSound").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub HotspotTakesItsLinkTitleAndANumberOfItsOwn()
        Using f As frmJATCMain = StartOnPanoTab()
            ' The room pano gets a title. The hotspots are added to hall, the pano added last.
            AddPano(f, "room.jpg").Titel = "Living room"
            Dim hall As Pano_2 = AddPano(f, "hall.jpg")
            NewHotspot(f)
            NewHotspot(f)
            Dim second As Hotspot_2 = hall.GetHotspot(1)
            ' The destination is listed by file name without extension. Choosing it copies that
            ' pano's title into the hotspot.
            f.cbxLinkDestPano.SelectedItem = "room"
            Assert.Equal("Living room", second.Titel)
            ' a title typed afterwards stays when the hotspot is selected again
            f.txlHSTitel.Text = "To the room"
            Raise(f.txlHSTitel, "Leave", EventArgs.Empty)
            f.cbxCurrentHotspot.SelectedIndex = 0
            f.cbxCurrentHotspot.SelectedIndex = 1
            Assert.Equal("To the room", second.Titel)
            Assert.Equal("To the room", f.txlHSTitel.Text)

            ' the first deleted, one added: no number is held twice
            f.cbxCurrentHotspot.SelectedIndex = 0
            ' The first hotspot is deleted and a new one added, so the new number must differ from
            ' the one still held.
            Raise(f.btnDel, "Click", EventArgs.Empty)
            NewHotspot(f)
            Assert.Equal(2, hall.NoOfHotspots)
            Assert.NotEqual(hall.GetHotspot(0).LfdNr, hall.GetHotspot(1).LfdNr)
        End Using
    End Sub

    <Fact>
    Public Sub OwnHotspotImageFromOutsideTheBasedirIsCopiedToCommon()
        Using f As frmJATCMain = StartOnPanoTab(), dialogs As New ModalCloser()
            Dim basedir As String = frmJATCMain.MyTour.Settings.General.Basedir
            AddPano(f, "hall.jpg")
            NewHotspot(f)
            ' The defaults box is clicked first, so the base image can be chosen for this hotspot
            ' alone.
            Raise(Ctl(Of CheckBox)(f, "chkHSImageDefaults"), "Click", EventArgs.Empty)
            dialogs.Pick = MakeImage(Path.GetDirectoryName(basedir), "own.png", 16, 16)
            dialogs.Answers = {"Open", "OK"}
            Raise(Ctl(Of PictureBox)(f, "PicBoxHSImageBase"), "Click", EventArgs.Empty)
            Assert.True(File.Exists(Path.Combine(basedir, "common", "own.png")))
            Assert.Equal("common/own.png", frmJATCMain.CurrentPano.GetHotspot(0).HSImage.BaseImg)
        End Using
    End Sub

    <Fact>
    Public Sub CtrlKeyReleaseEndsOverwrite()
        Using f As frmJATCMain = StartOnPanoTab()
            ' KeyDown carries both the key and the Control modifier. KeyUp carries only the key,
            ' as when Ctrl is let go. Ctl reads the private flag by reflection.
            Raise(f.TabControl1, "KeyDown", New KeyEventArgs(Keys.ControlKey Or Keys.Control))
            Assert.True(Ctl(Of Boolean)(f, "m_CtrlKeyIsPressed"))
            Raise(f.TabControl1, "KeyUp", New KeyEventArgs(Keys.ControlKey))
            Assert.False(Ctl(Of Boolean)(f, "m_CtrlKeyIsPressed"))
        End Using
    End Sub

    ''' <summary>
    ''' Text typed into a box, then the box left: WinForms raises Leave, Validating, Validated.
    ''' </summary>
    Private Shared Sub TypeAndLeave(ByVal box As TextBox, ByVal text As String)
        box.Text = text
        Raise(box, "Leave", EventArgs.Empty)
        ' A new CancelEventArgs has Cancel False, so Validated follows as it does when validation
        ' accepts the input.
        Raise(box, "Validating", New ComponentModel.CancelEventArgs())
        Raise(box, "Validated", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub CameraAndDescriptionBoxesStoreWhatTheyShow()
        Using f As frmJATCMain = StartOnPanoTab()
            Dim a As Pano_2 = AddPano(f, "a.jpg")
            Dim b As Pano_2 = AddPano(f, "b.jpg")
            ClickThumb(f, a)
            ' A tilt of 120 is shown and stored as 90, and the unreadable FOV "abc" becomes 100 in
            ' both box and pano.
            TypeAndLeave(f.txlCameraTilt, "120")
            Assert.Equal("90", f.txlCameraTilt.Text)
            Assert.Equal(90.0F, a.CameraTilt)
            TypeAndLeave(f.txlFOV, "abc")
            Assert.Equal("100", f.txlFOV.Text)
            Assert.Equal(100.0F, a.FOV)

            f.txtDescription.Text = "Entrance hall"
            Raise(f.txtDescription, "Leave", EventArgs.Empty)
            ' Pano b shows an empty description. Leaving that empty box must not write a's text
            ' into b or clear a's.
            ClickThumb(f, b)
            Assert.Equal("", f.txtDescription.Text)
            Raise(f.txtDescription, "Leave", EventArgs.Empty)
            ClickThumb(f, a)
            Assert.Equal("Entrance hall", f.txtDescription.Text)
            Assert.Equal("", b.Description)
        End Using
    End Sub

    <Fact>
    Public Sub PanoSettingsAreStoredAndSurviveSelection()
        ' No answers are set, so any error box that opens is simply closed.
        Using f As frmJATCMain = StartOnPanoTab(), errorBoxes As New ModalCloser()
            Dim a As Pano_2 = AddPano(f, "a.jpg", 400, 200)
            Dim b As Pano_2 = AddPano(f, "b.jpg", 400, 200)
            Dim c As Pano_2 = AddPano(f, "c.jpg", 900, 200)

            ' sphere switched to cylinder: 170 shown and stored
            ClickThumb(f, b)
            ' Switching pano b from sphere to cylinder sets its VFOV to 170.
            Raise(f.radCylindrical, "Click", EventArgs.Empty)
            Assert.Equal("170", f.txtVFOV.Text)
            Assert.Equal(170, CInt(b.VFOV))

            ' load-first: only the user's tick changes it
            Raise(f.chkLoadFirst, "Click", EventArgs.Empty)
            ClickThumb(f, c)
            ClickThumb(f, a)
            Assert.Equal(b.ID, frmJATCMain.MyTour.IDOfFirstPano)
            ClickThumb(f, b)
            Assert.True(f.chkLoadFirst.Checked)

            ' calc VFOV of the 900x200 cylinder: atan(pi*200/900)*360/pi = 69.8
            ClickThumb(f, c)
            Raise(f.btnCalcVFOV, "Click", EventArgs.Empty)
            Assert.StartsWith("69.8", f.txtVFOV.Text)
            ' The box shows about 69.8 and CInt rounds it to 70, so the stored value is the
            ' calculated one.
            Assert.Equal(70, CInt(c.VFOV))
            ' selecting it after a sphere leaves it so
            ClickThumb(f, a)
            ' Selecting the sphere a and then c again must not reset c's calculated VFOV.
            ClickThumb(f, c)
            Assert.Equal(70, CInt(c.VFOV))
        End Using
    End Sub
End Class
