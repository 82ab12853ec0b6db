Imports System.Reflection

''' <summary>
''' J2, J3, J12-J18: the tour title and the output format kept apart, the viewer's files copied
''' for the picked format, and a tour saved and opened through the File menu's own paths.
''' </summary>
Public Class TourFileTests
    Private Shared Sub Pick(ByVal radio As RadioButton)
        Raise(radio, "Click", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A form started without a basedir, PurePlayer picked, then a plain (non-SPi-V) basedir
    ''' typed in and the title after it, so no format switch below asks or warns.
    ''' </summary>
    Private Shared Function StartPlain(ByVal basedir As String) As frmJATCMain
        Dim f As New frmJATCMain()
        f.Show()
        Application.DoEvents()
        Pick(f.radPurePlayer)
        Directory.CreateDirectory(basedir)
        f.txlBaseDir.Text = basedir
        f.txlTitel.Text = "My Tour"
        Raise(f.txlTitel, "Leave", EventArgs.Empty)
        Return f
    End Function

    ''' <summary>
    ''' A plugin folder holding a file named after its format, and the same in a subfolder.
    ''' </summary>
    Private Shared Function PluginDir(ByVal root As String, ByVal code As String) As String
        Dim dir As String = Path.Combine(root, "plugin" & code)
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, code & ".txt"), code)
        File.WriteAllText(Path.Combine(Directory.CreateDirectory(Path.Combine(dir, "res")).FullName, code & ".txt"), code)
        Return dir
    End Function

    <Fact>
    Public Sub EachFormatCopiesItsOwnViewerFilesAndKeepsTheTitle()
        Dim root As String = Path.Combine(Path.GetTempPath(), "jatc" & Guid.NewGuid().ToString("N"))
        Dim basedir As String = Path.Combine(root, "tour")
        Using f As frmJATCMain = StartPlain(basedir)
            Dim s As JATCSettings = frmJATCMain.MyTour.Settings
            s.SPIV.SPIVPlugin = PluginDir(root, "SPIV")
            s.IVP.IVPPlugin = PluginDir(root, "IVP")
            s.IVP.IVPProPlugin = PluginDir(root, "IVPPRO")
            s.PTV.PTVPlugin = PluginDir(root, "PTV")
            s.FPP.FPPPlugin = PluginDir(root, "FPP")
            Dim radios As RadioButton() = {f.radPurePlayer, f.radPurePlayerPro, f.radPTviewer, f.radFPP, f.radSPIV}
            Dim codes As String() = {"IVP", "IVPPRO", "PTV", "FPP", "SPIV"}
            For i As Integer = 0 To codes.Length - 1
                ' SPi-V wants its basedir to end with "dswmedia"; typed in before that pick.
                If codes(i) = "SPIV" Then
                    basedir = Path.Combine(basedir, "dswmedia")
                    Directory.CreateDirectory(basedir)
                    f.txlBaseDir.Text = basedir
                End If
                Pick(radios(i))
                Assert.Equal(codes(i), s.General.OutputFormat)
                Assert.Equal("My Tour", s.General.TourTitle)
                ' As "create tour" calls it.
                Assert.True(clsJATCTools.CopySystemFiles2Output(False, True, ""), codes(i))
                Assert.Equal(codes(i), File.ReadAllText(Path.Combine(basedir, codes(i) & ".txt")))
                Assert.Equal(codes(i), File.ReadAllText(Path.Combine(basedir, "res", codes(i) & ".txt")))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NewTourWithSpivAsksOnceAndShowsTheMissingBasedir()
        Using f As frmJATCMain = StartForm(NewBasedir()), boxes As New ModalCloser()
            boxes.Answers = {"Yes"}
            f.ToolStripMenuItem_NewTour_Click(Nothing, EventArgs.Empty)
            Assert.Equal(1, boxes.Seen.Count)
            Assert.True(f.radSPIV.Checked)
            Assert.Equal("Not set", f.txlBaseDir.Text)
            Assert.Equal(Color.Red, f.txlBaseDir.BackColor)
            Assert.False(f.TabPano.Enabled)
            Assert.False(Ctl(Of ToolStripMenuItem)(f, "settingsToolStripMenuItem").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SavedTourOpensInAProgramStartedWithoutBasedir()
        Dim basedir As String = Path.Combine(Path.GetTempPath(), "jatc" & Guid.NewGuid().ToString("N"), "tour")
        Dim jt2 As String = Path.Combine(basedir, "My_Tour.jt2")
        Using f As frmJATCMain = StartPlain(basedir)
            Pick(f.radPurePlayerPro)
            Dim a As Pano_2 = AddPano(f, "a.jpg")
            Dim b As Pano_2 = AddPano(f, "b.jpg")
            ' What New does on the map tab once its file dialog has answered.
            Dim map As Pano_2 = AddPano(f, "plan.jpg")
            map.IsMap = True
            frmJATCMain.MyTour.HasMap = True
            CallPrivate(f, "SetActivePano", a.ID, 0)
            ' A hotspot as drawn on the pano, linked to b through the link list.
            CallPrivate(f, "NewHotspot")
            CallPrivate(f, "ChangeHotspotCoords", 30.0F, 10.0F, 20)
            f.cbxLinkDestPano.SelectedItem = b.ID
            ' What the nadir button does once its file dialog has answered.
            MakeImage(basedir, "nadir.jpg", 100, 100)
            a.FlatImage = New FlatImage("nadir.jpg")
            Ctl(Of ComboBox)(f, "cbxGalleryPosition").SelectedItem = "R"
            ' File > Save on a tour that has a project file.
            f.GetType().GetField("m_ProjectFile", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, jt2)
            f.ToolStripMenuItem_SaveTour_Click(Ctl(Of ToolStripMenuItem)(f, "saveToolStripMenuItem"), EventArgs.Empty)
        End Using

        Using g As New frmJATCMain()
            g.Show()
            Application.DoEvents()
            Assert.False(g.TabPano.Enabled)
            ' What File > Open and a .jt2 given at the start do with the file.
            CallPrivate(g, "LoadTourFromFile", jt2)
            Dim t As Tour_2 = frmJATCMain.MyTour
            Assert.Equal(3, t.NoOfPanos)
            Assert.Equal("b", t.GetPano("a").GetHotspot(0).LinkedPano)
            Assert.True(t.HasMap)
            Assert.True(t.GetPano("plan").IsMap)
            Assert.Equal("nadir.jpg", t.GetPano("a").FlatImage.NadirFile)
            Assert.Equal("My Tour", t.TourTitle)
            Assert.Equal("My Tour", g.txlTitel.Text)
            Assert.Equal("IVPPRO", t.OutputFormat)
            Assert.True(g.radPurePlayerPro.Checked)
            Assert.Equal("R", Ctl(Of ComboBox)(g, "cbxGalleryPosition").SelectedItem)
            Assert.Equal(basedir, g.txlBaseDir.Text)
            Assert.True(g.TabPano.Enabled)
            Assert.True(g.TabNadirLayer.Enabled)
            Assert.True(Ctl(Of ToolStripMenuItem)(g, "settingsToolStripMenuItem").Enabled)
            For Each links As ComboBox In New ComboBox() {g.cbxLinkDestPano, g.cbxLinkNadirPano}
                Dim items(links.Items.Count - 1) As Object
                links.Items.CopyTo(items, 0)
                Assert.Equal(New Object() {"-----", "a", "b", "plan"}, items)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FilesThatCannotBeOpenedLeaveTheOpenTourEditable()
        Dim basedir As String = Path.Combine(Path.GetTempPath(), "jatc" & Guid.NewGuid().ToString("N"), "tour")
        Dim projectFile As FieldInfo = GetType(frmJATCMain).GetField("m_ProjectFile", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim loading As FieldInfo = GetType(frmJATCMain).GetField("m_bIsLoading", BindingFlags.Instance Or BindingFlags.NonPublic)
        Using f As frmJATCMain = StartPlain(basedir), boxes As New ModalCloser()
            ' a tour whose pano folder is gone, in a basedir where no replacement can be written
            Dim gone As String = Path.Combine(basedir, "gone.jt2")
            AddPano(f, "gone/a.jpg")
            projectFile.SetValue(f, gone)
            f.ToolStripMenuItem_SaveTour_Click(Ctl(Of ToolStripMenuItem)(f, "saveToolStripMenuItem"), EventArgs.Empty)
            Directory.Delete(Path.Combine(basedir, "gone"), True)
            projectFile.SetValue(f, "")
            Dim open As Tour_2 = frmJATCMain.MyTour
            CallPrivate(f, "LoadTourFromFile", gone)
            Assert.Same(open, frmJATCMain.MyTour)
            Assert.Equal("", projectFile.GetValue(f))
            Assert.False(CBool(loading.GetValue(f)))

            ' a file holding anything but a tour is not built
            Dim other As String = Path.Combine(basedir, "other.jt2")
            Using fs As New FileStream(other, FileMode.Create)
                Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(fs, New DeserializeProbe())
            End Using
            CallPrivate(f, "LoadTourFromFile", other)
            Assert.False(DeserializeProbe.Built)
            Assert.Same(open, frmJATCMain.MyTour)
        End Using
    End Sub
End Class

''' <summary>
''' Notes when an instance is built from a file.
''' </summary>
<Serializable()>
Public Class DeserializeProbe
    Public Shared Built As Boolean

    <Runtime.Serialization.OnDeserialized()>
    Private Sub Deserialized(ByVal context As Runtime.Serialization.StreamingContext)
        Built = True
    End Sub
End Class
