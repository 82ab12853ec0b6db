''' <summary>
''' J8: the bearing knob on the Map tab and the compass declination of the panos the map links to.
''' </summary>
Public Class MapTests
    ''' <summary>
    ''' Pano "room", then on the Map tab a map whose hotspot links to it; the map is current.
    ''' </summary>
    Private Shared Function MapLinkedToRoom(ByVal f As frmJATCMain) As Pano_2
        f.TabControl1.SelectedTab = f.TabPano
        Dim room As Pano_2 = AddPano(f, "room.jpg")
        f.TabControlPano.SelectedTab = f.TabPanoMap
        Raise(f.TabControlPano, "Click", EventArgs.Empty)
        ' what the map tab's New button does with the added pano
        AddPano(f, "map.jpg").IsMap = True
        frmJATCMain.MyTour.HasMap = True
        f.TabPanoMap.Enabled = True
        CallPrivate(f, "NewHotspot")
        f.cbxLinkDestPano.SelectedItem = "room"
        Return room
    End Function

    Private Shared Function Mouse(ByVal x As Integer, ByVal y As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
    End Function

    <Fact>
    Public Sub DraggingKnobSetsLinkedPanoDeclination()
        Using f As frmJATCMain = StartForm(NewBasedir())
            Dim room As Pano_2 = MapLinkedToRoom(f)
            ' from the top of the 72x72 knob round to its left side: 270 degrees
            Raise(f.CtrlBearing, "MouseDown", Mouse(36, 4))
            Raise(f.CtrlBearing, "MouseMove", Mouse(10, 20))
            Raise(f.CtrlBearing, "MouseUp", Mouse(4, 36))
            Assert.Equal(270, f.CtrlBearing.angleValue)
            Assert.Equal(270.0F, room.CompassDeclination)
            Assert.Equal(0.0F, frmJATCMain.MyTour.GetPano("map").CompassDeclination)
            Assert.Equal("270", f.txtDeclination.Text)
            ' SPi-V counts the other way round, in -180..180
            Assert.Equal("90", f.txtCompassDeclination.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MapBoxesShowTheMapsOwnValues()
        Using f As frmJATCMain = StartForm(NewBasedir()), dialogs As New ModalCloser()
            dialogs.Pick = MakeImage(frmJATCMain.MyTour.Settings.General.Basedir, "plan.jpg", 300, 200)
            dialogs.Answers = {"Open", "OK"}
            f.TabControl1.SelectedTab = f.TabPano
            f.TabControlPano.SelectedTab = f.TabPanoMap
            Raise(f.TabControlPano, "Click", EventArgs.Empty)
            ' a map added, its transparency set, deleted, and a map added again
            Raise(f.btnNew, "Click", EventArgs.Empty)
            Ctl(Of TextBox)(f, "txtMapAlphaValue").Text = "70"
            Raise(Ctl(Of TextBox)(f, "txtMapAlphaValue"), "Leave", EventArgs.Empty)
            f.radLeftTop.Checked = True
            Raise(f.btnDel, "Click", EventArgs.Empty)
            Raise(f.btnNew, "Click", EventArgs.Empty)
            Dim map As Pano_2 = frmJATCMain.MyTour.GetMap()
            Assert.True(map.IsMap)
            Assert.Equal(0, map.MapPositionSPiV)
            Assert.False(f.radLeftTop.Checked)
            Assert.Equal("50", Ctl(Of TextBox)(f, "txtMapAlphaValue").Text)
            Assert.Equal(CStr(frmJATCMain.MyTour.Settings.General.ViewerHeight), f.txtPTVViewer_Height.Text)
            Assert.Equal(CStr(frmJATCMain.MyTour.Settings.General.ViewerWidth), f.txtPTVViewer_Width.Text)

            ' PurePlayerPro's map position is shown in the x/y boxes
            frmJATCMain.MyTour.Settings.General.OutputFormat = "IVPPRO"
            map.MapPositionIVP = New Point(20, 30)
            CallPrivate(f, "SetActivePano", map.ID, 0)
            Assert.Equal("20 30", f.txtMapPosIVP_X.Text & " " & f.txtMapPosIVP_Y.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DeclinationBoxesKeepLinkedPanoValuePerFormat()
        Using f As frmJATCMain = StartForm(NewBasedir())
            ' left before any pano is there, as at a fresh start: nothing to store it on
            f.CtrlPanoDisplay.Clear()
            f.txtCompassDeclination.Text = "5"
            Raise(f.txtCompassDeclination, "LostFocus", EventArgs.Empty)
            Dim room As Pano_2 = MapLinkedToRoom(f)
            Dim map As Pano_2 = frmJATCMain.MyTour.GetPano("map")
            For Each c As String() In {New String() {"SPIV", "45", "-45"}, New String() {"FPP", "270", "-90"}}
                ' what the format radios store; clicking them here would ask about the basedir
                frmJATCMain.MyTour.Settings.General.OutputFormat = c(0)
                f.TabControlPano.SelectedTab = f.TabPanoMap
                Raise(f.TabControlPano, "Click", EventArgs.Empty)
                ' typed on the Map tab: the linked pano takes it, knob and compass box show it
                f.txtDeclination.Text = c(1)
                Raise(f.txtDeclination, "Leave", EventArgs.Empty)
                Assert.Equal(CSng(c(1)), room.CompassDeclination)
                Assert.Equal(0.0F, map.CompassDeclination)
                Assert.Equal(CShort(c(1)), f.CtrlBearing.angleValue)
                Assert.Equal(c(2), f.txtCompassDeclination.Text)
                ' passing through the pano's own compass box leaves the value as it was
                f.TabControlPano.SelectedTab = f.TabPanoPano
                Raise(f.TabControlPano, "Click", EventArgs.Empty)
                Assert.Same(room, frmJATCMain.CurrentPano)
                Assert.Equal(c(2), f.txtCompassDeclination.Text)
                Raise(f.txtCompassDeclination, "LostFocus", EventArgs.Empty)
                Assert.Equal(CSng(c(1)), room.CompassDeclination)
            Next
        End Using
    End Sub
End Class
