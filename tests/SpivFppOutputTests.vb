Imports System.Xml

''' <summary>
''' J7/J8: the SPi-V and FPP exporters write sound radius, sound hotspots, polygon masks and the
''' auto hotspots from a map. J12/J16: the create tour button writes the start page and the XML.
''' </summary>
Public Class SpivFppOutputTests
    ''' <summary>
    ''' A pano in a sub-folder with a polygon hotspot, a pano with a directional sound of radius
    ''' 100, and a map whose two hotspots give each pano an auto hotspot to the other.
    ''' </summary>
    Private Shared Function BuildTour(ByVal f As frmJATCMain) As Tour_2
        Dim t As Tour_2 = frmJATCMain.MyTour
        Dim hall As Pano_2 = AddPano(f, "img/hall.jpg")
        Dim room As Pano_2 = AddPano(f, "room.jpg")
        hall.AddHotspot(NewHotspot(0, room.ID, New PointF(-20, 10), New PointF(20, 10), New PointF(0, -10)))
        Dim snd As Hotspot_2 = NewHotspot(0, "", New PointF(30, 0))
        snd.HasSound = True
        snd.SoundIsDirectional = True
        snd.SoundRadius = 100
        snd.SoundFile = "snd/wind.mp3"
        room.AddHotspot(snd)
        Dim map As Pano_2 = AddPano(f, "map.jpg", 200, 200)
        map.IsMap = True
        t.HasMap = True
        map.AddHotspot(NewHotspot(0, hall.ID, New PointF(50, 100)))
        map.AddHotspot(NewHotspot(1, room.ID, New PointF(150, 100)))
        Assert.Equal(2, clsJATCTools.CalcPossibleHotspots(t))
        MakeImage(t.Settings.General.Basedir, "hs.jpg", 16, 16)
        t.HotspotImageDefault.BaseImg = "hs.jpg"
        Return t
    End Function

    ''' <summary>
    ''' A hotspot as the drawing tools leave it: points in degrees and the same points as pixels.
    ''' </summary>
    Private Shared Function NewHotspot(ByVal nr As Integer, ByVal linked As String, ByVal ParamArray pts() As PointF) As Hotspot_2
        Dim hs As New Hotspot_2(nr)
        hs.ShapeDEG = New ArrayList(pts)
        hs.Shape = New ArrayList()
        For Each pt As PointF In pts
            hs.Shape.Add(Point.Round(pt))
        Next
        hs.LinkedPano = linked
        Return hs
    End Function

    Private Shared Function Attr(ByVal doc As XmlDocument, ByVal xpath As String) As String
        Dim n As XmlNode = doc.SelectSingleNode(xpath)
        Return If(n Is Nothing, Nothing, n.Value)
    End Function

    <Fact>
    Public Sub SpivWritesSoundRadiusMasksUnderSubPathAndAutoHotspots()
        Using f As frmJATCMain = StartForm(NewBasedir())
            Dim t As Tour_2 = BuildTour(f)
            SPIV.WriteMainXML(t, "")
            Dim doc As New XmlDocument()
            doc.Load(Path.Combine(t.Settings.General.Basedir, "main.xml"))
            Assert.Equal("100", Attr(doc, "//scene[@id='scene_room']/sound[@id='sound_room_0']/@radius"))
            Dim mask As String = Attr(doc, "//image[@id='hs_hall_0_mask']/layer[@class='hitarea']/@src")
            Dim outline As String = Attr(doc, "//image[@id='hs_hall_0_mask']/layer[@class='hover']/@alphasrc")
            Assert.Equal("img/hs_hall_0_mask.gif", mask)
            Assert.Equal("img/hs_hall_0_mask_ol.gif", outline)
            Assert.True(File.Exists(Path.Combine(t.Settings.General.Basedir, mask)))
            Assert.True(File.Exists(Path.Combine(t.Settings.General.Basedir, outline)))
            Assert.Equal("scene_room", Attr(doc, "//panoelement[@id='hs_hall_1']/behavior/action/@scene"))
            Assert.Equal("scene_hall", Attr(doc, "//panoelement[@id='hs_room_1']/behavior/action/@scene"))
        End Using
    End Sub

    <Fact>
    Public Sub FppWritesSoundHotspotPolygonOutlineAndAutoHotspots()
        Using f As frmJATCMain = StartForm(NewBasedir()), errorBoxes As New ModalCloser()
            Dim t As Tour_2 = BuildTour(f)
            ' room turns on its own, and the map placed at 10,20 has a polygon from its point 50,50
            t.GetPano("room").Autopath = True
            t.GetPano("room").AutopathMovement = -2.5F
            Dim map As Pano_2 = t.GetMap()
            map.MapPositionFPP = New Point(10, 20)
            map.AddHotspot(NewHotspot(2, "hall", New PointF(-90, 45), New PointF(0, 45), New PointF(0, -45)))
            PlayerOutputTests.InGerman(Sub() Assert.True(FPP.WriteMainXML(t, "")))
            Dim doc As New XmlDocument()
            doc.Load(Path.Combine(t.Settings.General.Basedir, "pano.xml"))
            Dim sound As String = "//global/spot[@id='hs_sound_room_0']"
            Assert.Equal("snd/wind.mp3", Attr(doc, sound & "/@file"))
            Assert.Equal("100", Attr(doc, sound & "/@soundRadius"))
            Dim outline As String = Attr(doc, "//global/box[@id='hs_hall_0']/@url")
            Assert.Equal("img/hs_hall_0_mask_ol.gif", outline)
            Assert.True(File.Exists(Path.Combine(t.Settings.General.Basedir, outline)))
            Assert.StartsWith("loadPano(panoName=room&", Attr(doc, "//global/spot[@id='hs_hall_1']/@onClick"))
            Assert.Contains("&speed=-2.5;", Attr(doc, "//global/box[@id='hs_hall_0']/@onClick"))
            Assert.Equal("60 70", Attr(doc, "//global/box[@id='hs_map_2']/@staticX") & " " & Attr(doc, "//global/box[@id='hs_map_2']/@staticY"))
            Assert.StartsWith("loadPano(panoName=hall&", Attr(doc, "//global/spot[@id='hs_room_1']/@onClick"))
        End Using
    End Sub

    <Fact>
    Public Sub MakeTourButtonWritesFppStartPageAndXml()
        ' The format is chosen before the basedir, as a basedir ending in dswmedia would make the
        ' FPP radio button warn about a SPi-V project dir.
        Using f As New frmJATCMain()
            f.Show()
            Application.DoEvents()
            f.radFPP.Checked = True
            Raise(f.radFPP, "Click", EventArgs.Empty)
            f.txlBaseDir.Text = NewBasedir()
            AddPano(f, "hall.jpg")
            frmJATCMain.MyTour.Settings.FPP.FPPPlugin = PreviewTests.PluginFolder
            f.btnMakeTour.PerformClick()
            Dim basedir As String = frmJATCMain.MyTour.Settings.General.Basedir
            Assert.Contains("show_pano.swf", File.ReadAllText(Path.Combine(basedir, "main.html")))
            Dim doc As New XmlDocument()
            doc.Load(Path.Combine(basedir, "pano.xml"))
            Assert.Contains("panoName=hall", doc.SelectSingleNode("/panorama/parameters").InnerText)
        End Using
    End Sub
End Class
