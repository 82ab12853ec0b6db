''' <summary>
''' J13-J15: tours written for PurePlayer (IVP), PurePlayerPro (IVPPRO) and PTViewer (PTV), through
''' the exporters' own Write... calls and through the form's "create tour" button.
''' </summary>
Public Class PlayerOutputTests
    Implements IDisposable

    Private f As frmJATCMain
    Private basedir As String
    Private hall, room, map As Pano_2

    ''' <summary>
    ''' Starts the form and switches the format as a user does (ticks the radio, its Click handler
    ''' runs) while the basedir box still says "Not set", so no handler asks; then sets a basedir
    ''' that does not end in dswmedia. Builds hall.jpg in the basedir and sub/room.jpg with auto
    ''' movement; with a map, also a map with a point hotspot to hall, and on hall a point hotspot
    ''' to the map, an HTML link with target and a flat image 800x400 with roll.
    ''' </summary>
    Private Sub Build(ByVal radio As Func(Of frmJATCMain, RadioButton), Optional ByVal withMap As Boolean = True)
        f = New frmJATCMain()
        f.Show()
        Application.DoEvents()
        Dim r As RadioButton = radio(f)
        r.Checked = True
        Raise(r, "Click", EventArgs.Empty)
        Assert.False(f.radSPIV.Checked) ' else the basedir box would ask in a MsgBox
        basedir = Path.Combine(Path.GetTempPath(), "jatc" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(basedir)
        f.txlBaseDir.Text = basedir
        Dim t As Tour_2 = frmJATCMain.MyTour
        MakeImage(basedir, "hs.jpg", 32, 32)
        MakeImage(basedir, "maphs.jpg", 60, 20)
        t.Settings.IVP.HSPano.BaseImg = "hs.jpg"
        t.Settings.PTV.HSPano.BaseImg = "hs.jpg"
        t.Settings.IVP.HSMap.TrippleImg = "maphs.jpg"
        t.Settings.PTV.HSMap.BaseImg = "maphs.jpg"
        hall = AddPano(f, "hall.jpg")
        room = AddPano(f, "sub/room.jpg")
        room.Autopath = True
        room.AutopathMovement = -2.5F
        If Not withMap Then Return
        map = AddPano(f, "map.jpg", 720, 360)
        map.IsMap = True
        t.HasMap = True
        map.MapPositionIVP = New Point(100, 50)
        AddPoint(map, 200, 100, Hotspot_2.HotspotAction.loadpano).LinkedPano = hall.ID
        AddPoint(hall, 10, 20, Hotspot_2.HotspotAction.showmap).LinkedPano = map.ID
        Dim link As Hotspot_2 = AddPoint(hall, 30, 40, Hotspot_2.HotspotAction.open)
        link.LinkedFile = "page.htm"
        link.Target = "_blank"
        MakeImage(basedir, "floor.jpg", 800, 400)
        t.FlatImage = New FlatImage("floor.jpg")
        t.FlatImage.Roll = 30
        t.FlatImage.Size = 40
    End Sub

    Private Shared Function AddPoint(ByVal p As Pano_2, ByVal x As Integer, ByVal y As Integer, ByVal action As Hotspot_2.HotspotAction) As Hotspot_2
        Dim hs As New Hotspot_2(p.NoOfHotspots)
        hs.Shape.Add(New Point(x, y))
        hs.ShapeDEG.Add(New PointF(x, y))
        hs.Action = action
        p.AddHotspot(hs)
        Return hs
    End Function

    ''' <summary>
    ''' Runs a writer in a culture with a decimal comma.
    ''' </summary>
    Friend Shared Sub InGerman(ByVal write As Action)
        Dim was As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            write()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
    End Sub

    ''' <summary>
    ''' The file in the basedir, where the start page and the loadpano links look.
    ''' </summary>
    Private Function Written(ByVal name As String) As String
        Return File.ReadAllText(Path.Combine(basedir, name))
    End Function

    ''' <summary>
    ''' The stand-in plugin folder set for the current format, then "create tour".
    ''' </summary>
    Private Sub MakeTour()
        Dim plugin As String = PreviewTests.PluginFolder
        With frmJATCMain.MyTour.Settings
            .IVP.IVPPlugin = plugin
            .IVP.IVPProPlugin = plugin
            .PTV.PTVPlugin = plugin
        End With
        Assert.True(Directory.Exists(plugin.Replace("/", "\"))) ' else CheckSettingsForOutputFormat asks
        f.btnMakeTour.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If f IsNot Nothing Then f.Dispose()
    End Sub

    <Fact>
    Public Sub PurePlayerPanoramaFilesPreviewAutopathAndMapClick()
        Build(Function(x) x.radPurePlayer)
        InGerman(Sub()
                     Assert.True(IVP.WritePanorama(hall))
                     Assert.True(IVP.WritePanorama(room))
                 End Sub)
        Dim hallXml As String = Written("hall.xml"), roomXml As String = Written("room.xml")
        Assert.Contains("file=""hall.jpg"" preview=""prv_hall.jpg""", hallXml)
        Assert.Contains("file=""sub/room.jpg"" preview=""sub/prv_room.jpg""", roomXml)
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(roomXml, "<autopath").Count)
        Assert.Contains("<move pan=""-2.5"" />", roomXml)
        ' the point hotspot to the map loads the map as polygons do
        Assert.Matches("<hotspotPoint id=""0""(.|\n)*?<mouseClick>loadpano\(.map\.xml., false\);</mouseClick>(.|\n)*?<hotspotPoint id=""1""", hallXml)
    End Sub

    <Fact>
    Public Sub PurePlayerProMapButtonsPanoramaFilesAndFlatImage()
        Build(Function(x) x.radPurePlayerPro)
        File.Copy(Path.Combine(PreviewTests.PluginFolder, "gui.xml"), Path.Combine(basedir, "gui.xml"))
        Assert.True(IVPPro.WriteMap(map))
        Assert.True(IVPPro.WriteMainHTML(frmJATCMain.MyTour, hall.ID))
        InGerman(Sub()
                     Assert.True(IVPPro.WritePanorama(hall))
                     Assert.True(IVPPro.WritePanorama(room))
                 End Sub)
        ' a 60x20 icon: centred by 10,10 map pixels on the hotspot at 200,100 of a map placed at 100,50
        Assert.Contains("id=""button_0"" layer=""25"" visible=""false"" posX=""290"" posY=""140""", Written("gui.xml"))
        Dim hallXml As String = Written("hall.xml"), roomXml As String = Written("room.xml")
        Assert.Contains("file=""hall.jpg"" preview=""prv_hall.jpg""", hallXml)
        Assert.Contains("file=""sub/room.jpg"" preview=""sub/prv_room.jpg""", roomXml)
        Assert.Contains("<move pan=""-2.5"" />", roomXml)
        Assert.Matches("<hotspotPoint id=""0""(.|\n)*?<mouseClick>gui\(.togglemap\(\).\);</mouseClick>(.|\n)*?<hotspotPoint id=""1""", hallXml)
        ' the 800x400 flat image of size 40 spans pan 20 by tilt 10, rolled by 30
        Assert.Contains("tilt=""-90.0"" roll=""30.0""", hallXml)
        Assert.Contains("<vertex pan=""20.0"" tilt=""10.0"" />", hallXml)
        Assert.Contains("<vertex pan=""-20.0"" tilt=""-10.0"" />", hallXml)
        ' a hotspot image that is no image fails the pano
        File.WriteAllText(Path.Combine(basedir, "hs.jpg"), "not an image")
        Using errorBoxes As New ModalCloser()
            Assert.False(IVPPro.WritePanorama(hall))
        End Using
    End Sub

    <Fact>
    Public Sub PTViewerPageMapIconAndLinkTarget()
        Build(Function(x) x.radPTviewer)
        Assert.True(PTViewer.WriteMainHTML(frmJATCMain.MyTour, ""))
        Dim html As String = Written("main.html")
        Assert.Contains("<param name=shotspot0 value="" x200 y100 a260 b120 q i'maphs.jpg'", html)
        Assert.Contains("{hotspot0= x10 y20 a42 b52 q i'hs.jpg'", html)
        Assert.Contains(" u'page.htm' t'_blank'}", html)
        ' with no start page set there is no file to write
        frmJATCMain.MyTour.Settings.General.Startpage = Nothing
        Using errorBoxes As New ModalCloser()
            Assert.False(PTViewer.WriteMainHTML(frmJATCMain.MyTour, ""))
        End Using
    End Sub

    <Fact>
    Public Sub J13MakeTourForPurePlayer()
        Build(Function(x) x.radPurePlayer)
        MakeTour()
        Assert.Contains("<param name=""panorama"" value=""hall.xml"">", Written("main.html"))
        Assert.Contains("file=""sub/room.jpg""", Written("room.xml"))
        Assert.Contains("loadpano(""hall.xml"", false);", Written("map.xml"))
    End Sub

    <Fact>
    Public Sub J14MakeTourForPurePlayerPro()
        Build(Function(x) x.radPurePlayerPro)
        Using errorBoxes As New ModalCloser()
            MakeTour()
        End Using
        Assert.Contains("<param name=""panorama"" value=""hall.xml"">", Written("main.html"))
        ' the GUI template comes from the plugin folder and takes the map and its button
        Assert.Contains("id=""button_0""", Written("gui.xml"))
        Assert.Contains("file=""hall.jpg""", Written("hall.xml"))
        Assert.Contains("file=""sub/room.jpg""", Written("room.xml"))
    End Sub

    <Fact>
    Public Sub J15MakeTourForPTViewer()
        Build(Function(x) x.radPTviewer)
        MakeTour()
        Dim html As String = Written("main.html")
        Assert.Contains("<param name=preload     value=""hall.jpg,sub/room.jpg"">", html)
        Assert.Contains("<PARAM name=pano1   value=""{file= sub/room.jpg}", html)
        Assert.Contains("i'maphs.jpg' n'Hotspot0' u'ptviewer:newPanoFromList(0)'"">", html)
        Assert.Contains(" u'page.htm' t'_blank'}", html)
    End Sub
End Class
