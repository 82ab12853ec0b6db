''' <summary>
''' Produces a tour's output files for a Java applet viewer: a start HTML page and one XML
''' description per panorama. The start page is written either from fixed markup or by copying an
''' HTML template through an SGML reader. All three functions are shared and take paths and defaults
''' from the tour's Settings.General. They log through frmJATCMain.ReportLog and return False
''' instead of throwing when something fails. The start page only names the XML file of one chosen
''' panorama; WritePanorama is what produces such files, and hotspots inside them refer to other
''' panoramas by those same XML file names.
''' </summary>
Class IVP

#Region "Write to files"

    ''' <summary>
    ''' Writes the start page from fixed markup: a PurePlayer.jar applet sized w by h whose panorama
    ''' parameter is the XML file of the panorama named pName. The file is Basedir combined with
    ''' Startpage, and any existing file there is overwritten. Returns True only when the writer
    ''' closed normally, False if opening or writing failed.
    ''' </summary>
    Public Shared Function WriteMainHTML(ByVal t As Tour_2, ByVal pName As String, Optional ByVal w As String = "", Optional ByVal h As String = "") As Boolean
        Dim s As System.IO.StreamWriter
        Dim myfilename As String
        myfilename = IO.Path.Combine(t.Settings.General.Basedir, t.Settings.General.Startpage)
        frmJATCMain.ReportLog.Append("Writing main html file to: " & myfilename)
        ' If either size is empty, both are replaced by the configured output sizes, so passing
        ' only a width still yields the configured width and height.
        If w = "" Or h = "" Then
            w = t.Settings.General.OutputWidth
            h = t.Settings.General.OutputHeight
        End If
        Try
            ' StreamWriter writes UTF-8 when no encoding is given, unlike the template variant
            ' below, which writes ISO-8859-1.
            s = New System.IO.StreamWriter(myfilename)
            s.WriteLine("<HTML>" & vbNewLine & "<HEAD>" & vbNewLine)
            s.WriteLine("<TITLE>" & t.TourTitle & "</TITLE>" & vbNewLine)
            s.WriteLine("</HEAD>")
            s.WriteLine("<BODY>" & vbNewLine)
            s.WriteLine("<center><APPLET code=""PurePlayer"" archive=""PurePlayer.jar"" name=""Pureplayer"" width=""" & w.ToString & """ height=""" & h.ToString & """>")
            ' GetPano resolves the panorama name to its object; the parameter carries that
            ' panorama's XML file name, which is read relative to the page.
            s.WriteLine("<param name=""panorama"" value=""" & t.GetPano(pName).XMLFile & """>")
            s.WriteLine("<param name=""antialiasing"" value=""everytime"">") 'not every viewer uses this
            s.WriteLine("</APPLET></center>" & vbNewLine & "</BODY>" & vbNewLine & "</HTML>" & vbNewLine)
            s.Close()
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError("Could not create " & myfilename.ToString)
            ' s is still Nothing when the constructor itself threw, hence the guard before
            ' closing.
            If s IsNot Nothing Then s.Close()
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Copies an HTML template to the start page node by node through SgmlReader, so loosely formed
    ''' HTML can still be read. On the way it rewrites the applet's width and height, the attribute
    ''' following a panorama attribute, and the #JATCTITLE# placeholder in text. Sizes default as in
    ''' WriteMainHTML, and the result is True only if the whole template was processed.
    ''' </summary>
    Public Shared Function WriteMainHTMLFromTemplate(ByVal t As Tour_2, ByVal sTemplate As String, ByVal pName As String, Optional ByVal sWidth As String = "", Optional ByVal sHeight As String = "") As Boolean
        Dim sr As Sgml.SgmlReader
        Dim enc As System.Text.Encoding
        Dim mainhtmlfile As String
        Dim s As String
        Try
            sr = New Sgml.SgmlReader()
            enc = System.Text.Encoding.GetEncoding("ISO-8859-1")
            If sWidth = "" Or sHeight = "" Then
                sWidth = t.Settings.General.OutputWidth
                sHeight = t.Settings.General.OutputHeight
            End If
            mainhtmlfile = IO.Path.Combine(t.Settings.General.Basedir, t.Settings.General.Startpage)
            frmJATCMain.ReportLog.Append("Writing main html file to: " & mainhtmlfile & " using: " & sTemplate)
            ' Path.Combine returns the second path unchanged when it is rooted, so an absolute
            ' Basedir is written to directly, while a relative one is resolved against the
            ' executable's folder rather than the current directory. False truncates any existing
            ' file.
            Dim writer As New IO.StreamWriter(IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), mainhtmlfile), False, enc)
            sr.Href = sTemplate
            sr.DocType = "HTML"
            ' Output is rebuilt from node names and values rather than copied byte for byte, so
            ' every attribute value comes out wrapped in double quotes whatever quoting the
            ' template used.
            While sr.Read
                Select Case sr.NodeType
                    Case Xml.XmlNodeType.Element
                        writer.Write("<" & sr.Name)
                        ' The applet tag is matched case-insensitively, but width and height are
                        ' compared case-sensitively, so WIDTH="100" is copied unchanged. Example:
                        ' width="100" height="50" code="X" with sizes 800 and 600 becomes
                        ' width="800" height="600" code="X".
                        If sr.Name.ToLower = "applet" Then
                            While sr.MoveToNextAttribute
                                If sr.Name = "width" Then
                                    writer.Write(" " & sr.Name & "=""" & sWidth & """")
                                ElseIf sr.Name = "height" Then
                                    writer.Write(" " & sr.Name & "=""" & sHeight & """")
                                Else
                                    writer.Write(" " & sr.Name & "=""" & sr.Value & """")
                                End If
                            End While
                        Else
                            While sr.MoveToNextAttribute
                                ' Matches a parameter written as name="panorama" followed directly
                                ' by its value attribute. The reader is moved to the next
                                ' attribute, whose name is kept and whose value becomes pName plus
                                ' ".xml", so name="panorama" value="old.xml" with pName "hall"
                                ' becomes value="hall.xml". This relies on the value attribute
                                ' coming right after.
                                If sr.Value = "panorama" Then
                                    writer.Write(" " & sr.Name & "=""" & sr.Value & """")
                                    sr.MoveToNextAttribute()
                                    writer.Write(" " & sr.Name & "=""" & pName & ".xml""")
                                Else
                                    writer.Write(" " & sr.Name & "=""" & sr.Value & """")
                                End If
                            End While
                        End If
                        ' The tag is closed with ">" and no line break, while end tags below are
                        ' each followed by a line break.
                        writer.Write(">")
                    Case Xml.XmlNodeType.DocumentType
                        writer.WriteLine("<" & sr.Name & ">")
                    Case Xml.XmlNodeType.EndElement
                        writer.WriteLine("</" & sr.Name & ">")
                    Case Xml.XmlNodeType.Whitespace
                        writer.WriteLine("")
                    Case Else
                        ' ReadString returns the node's text content, which is written in place of
                        ' the node. The placeholder takes the title from settings, e.g.
                        ' #JATCTITLE# with title "Castle" gives "Castle".
                        s = sr.ReadString
                        If s.IndexOf("#JATCTITLE#") > -1 Then
                            s = s.Replace("#JATCTITLE#", t.Settings.General.TourTitle)
                        End If
                        writer.Write(s)
                End Select
            End While
            ' The writer is flushed and closed before the reader, and only after the loop has
            ' consumed the whole template.
            writer.Flush()
            writer.Close()
            sr.Close()
        Catch ex As Exception
            ' Any failure, such as an unreadable template or an unwritable target, is reported
            ' with its stack trace and gives False.
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes one panorama's XML file into Basedir. This holds the projection, hotspots,
    ''' camera entry point, limits and autopath, plus an optional floor overlay. Returns False on
    ''' any error.
    ''' </summary>
    Public Shared Function WritePanorama(ByVal p As Pano_2) As Boolean
        Dim stream As System.Xml.XmlTextWriter
        Dim ProjEnc As System.Text.Encoding
        Dim nfi As System.Globalization.NumberFormatInfo
        Dim ci As System.Globalization.CultureInfo
        Dim imgProcessor As ImageProcessor
        Dim myfilename As String
        Dim myhotspotImage As String
        Dim myhotspotImageCol As String
        Dim hindex As Integer
        Dim bmp As Bitmap
        Dim myimgsize As Size
        Dim myhotspotsize As New SizeF
        Dim myhotspotPos As PointF

        Dim ogimg, pvimg, fiName As String

        Dim myidi As Integer

        Dim myhsPos As PointF
        Dim myLinkedPano As String
        Dim myHTMLTarget As String
        Dim myHTMLFile As String

        Try
            'initialise some variables
            ci = New System.Globalization.CultureInfo("en-US", False)
            ' en-US rules without user overrides make every number use a decimal point on any
            ' machine; "0.0" keeps one decimal, so 12.345 becomes "12.3".
            nfi = ci.NumberFormat
            frmJATCMain.ReportLog.Append("Writing pano: " & p.XMLFile)
            imgProcessor = New ImageProcessor
            ProjEnc = System.Text.Encoding.GetEncoding("ISO-8859-1")
            ' The XML is written into Basedir under p.XMLFile, the same name the start page and
            ' other panoramas' hotspot links point to.
            myfilename = IO.Path.Combine(p.Parent.Settings.General.Basedir, p.XMLFile)
            ' XmlTextWriter puts the ISO-8859-1 encoding into the XML declaration written by
            ' WriteStartDocument.
            stream = New System.Xml.XmlTextWriter(myfilename, ProjEnc)
            'write declaration with encoding
            With stream
                .Formatting = Xml.Formatting.Indented
                .Indentation = 4
                .WriteStartDocument()
                .WriteStartElement("panorama")
                .WriteAttributeString("id", "panorama")
                .WriteAttributeString("quickDisplay", "true")
                .WriteAttributeString("xmlns", "http://www.immervision.com/panorama")
                .WriteAttributeString("pan", p.Pan.ToString("0.0", nfi))
                .WriteAttributeString("tilt", p.Tilt.ToString("0.0", nfi))
                .WriteAttributeString("roll", p.Roll.ToString("0.0", nfi))
                .WriteStartElement("meta")
                .WriteElementString("title", p.Titel)
                .WriteElementString("description", p.Description)
                .WriteElementString("author", p.Parent.Settings.General.Author)
                .WriteElementString("copyright", p.Parent.Settings.General.Copyright)
                .WriteEndElement()
                ' The projection element opened here stays open until the '/sphere & co' line, so
                ' the image and all hotspots become its children.
                If p.Projection = Pano_2.ProjectionType.panoSphere Then
                    .WriteStartElement("panoSphere")
                ElseIf p.Projection = Pano_2.ProjectionType.panoCylinder Then
                    .WriteStartElement("panoCylinder")
                ElseIf p.Projection = Pano_2.ProjectionType.panoFlat Then
                    .WriteStartElement("panoFlat")
                ElseIf p.Projection = Pano_2.ProjectionType.panoCube Then
                    .WriteStartElement("panoCube")
                End If
                .WriteAttributeString("layer", "1")
                .WriteAttributeString("id", p.ID)
                ' Cylinders get the full pan range and a tilt range of half the vertical field of
                ' view each way; VFOV 60 gives maxTilt "30.0" and minTilt "-30.0".
                If p.Projection = Pano_2.ProjectionType.panoCylinder Then
                    .WriteAttributeString("minPan", "-180")
                    .WriteAttributeString("maxPan", "180")
                    .WriteAttributeString("maxTilt", (p.VFOV / 2).ToString("0.0", nfi))
                    .WriteAttributeString("minTilt", (-p.VFOV / 2).ToString("0.0", nfi))
                End If

                .WriteStartElement("image")
                .WriteAttributeString("file", p.ImageFile)
                ' Preview example: SubPath "img\p1" and BaseImageFile "a.jpg" create
                ' Basedir\img\p1\prv_a.jpg and write the relative value "img/p1/prv_a.jpg", with
                ' slashes turned forward for the web page.
                If p.Parent.Settings.General.CreatePreviewImages Then ' Generate preview images
                    ogimg = IO.Path.Combine(p.Parent.Settings.General.Basedir, p.ImageFile)
                    fiName = IO.Path.Combine(p.Parent.Settings.General.Basedir, p.SubPath)
                    fiName = IO.Path.Combine(fiName, "prv_" & p.BaseImageFile)
                    pvimg = IO.Path.Combine(p.SubPath, "prv_" & p.BaseImageFile)
                    pvimg = pvimg.Replace("\", "/")
                    imgProcessor.CreatePreviewImage(ogimg, fiName, p.Parent.Settings.General.PreviewSizeInPercent)

                    ' The preview attribute is written only if the file exists after generation,
                    ' so a failed preview leaves the image without one instead of aborting.
                    If System.IO.File.Exists(fiName) Then
                        .WriteAttributeString("preview", pvimg)
                    End If
                End If
                .WriteEndElement()

                If p.NoOfHotspots > 0 Then
                    For hindex = 0 To p.NoOfHotspots - 1
                        ' Each hotspot uses its own image and colour unless it is marked to use
                        ' the tour-wide default.
                        If p.GetHotspot(hindex).UseDefaultImage = False Then
                            myhotspotImage = p.GetHotspot(hindex).HSImage.BaseImg
                            myhotspotImageCol = p.GetHotspot(hindex).HSImage.BaseColorHex
                        Else
                            myhotspotImage = p.Parent.HotspotImageDefault.BaseImg
                            myhotspotImageCol = p.Parent.HotspotImageDefault.BaseColorHex
                        End If
                        'hotspot image in the source path (p is in source path)
                        If Not System.IO.File.Exists(IO.Path.Combine(p.Parent.Settings.General.Basedir, myhotspotImage)) Then
                            frmJATCMain.ReportLog.ShowError("You did not specified a hotspot image.Please go to the settings dialog and define your defaults for IVP.")
                            stream.Close()
                            Return False
                        End If

                        'write the hotspots with default image dimenstions

                        bmp = New Bitmap(System.IO.Path.Combine(p.Parent.Settings.General.Basedir, myhotspotImage))
                        myimgsize = bmp.Size
                        bmp.Dispose()
                        ' Pixel size is turned into degrees, taking the panorama image width as
                        ' 360 degrees; both axes use the width ratio. Example: a 32x32 image on a
                        ' 3600 pixel wide panorama gives 3.2 by 3.2 degrees.
                        myhotspotsize.Width = myimgsize.Width * (360 / p.ImgSize.Width)
                        myhotspotsize.Height = myimgsize.Height * (360 / p.ImgSize.Width)
                        ' A shape with exactly one point becomes a point hotspot; any other count,
                        ' zero included, goes to the polygon branch.
                        If p.GetHotspot(hindex).Shape.Count = 1 Then
                            .WriteStartElement("hotspotPoint")
                            .WriteAttributeString("id", p.GetHotspot(hindex).LfdNr)
                            .WriteAttributeString("color", myhotspotImageCol)
                            .WriteAttributeString("visible", "true")
                            .WriteAttributeString("display", "true")
                            myhotspotPos = p.GetHotspot(hindex).ShapeDEG(0)
                            ' Pan is negated after shifting by half the width, and tilt is raised
                            ' by half the height. Example: ShapeDEG(0) = (10, 5) with size 3.2
                            ' gives pan "-8.4" and tilt "6.6". The size attribute below stays in
                            ' pixels.
                            .WriteAttributeString("pan", ((-1 * (myhotspotPos.X - (myhotspotsize.Width / 2)))).ToString("0.0", nfi))
                            .WriteAttributeString("tilt", (myhotspotPos.Y + (myhotspotsize.Height / 2)).ToString("0.0", nfi))
                            .WriteAttributeString("size", myimgsize.Width)
                            .WriteAttributeString("image", myhotspotImage) 'set image
                            'write title if available
                            If p.GetHotspot(hindex).Titel <> "" Then
                                .WriteElementString("text", p.GetHotspot(hindex).Titel)
                            End If
                            'Add onclick
                            If p.GetHotspot(hindex).Action = Hotspot_2.HotspotAction.loadpano Or p.GetHotspot(hindex).Action = Hotspot_2.HotspotAction.showmap Then
                                myLinkedPano = p.GetHotspot(hindex).LinkedPano
                                If myLinkedPano = "" Then
                                    .WriteElementString("mouseClick", "loadpano();")
                                Else
                                    .WriteElementString("mouseClick", "loadpano(""" & p.Parent.GetPano(myLinkedPano).XMLFile & """, false);")
                                End If
                            ElseIf p.GetHotspot(hindex).Action = Hotspot_2.HotspotAction.open Then
                                myHTMLTarget = p.GetHotspot(hindex).Target
                                myHTMLFile = p.GetHotspot(hindex).LinkedFile
                                ' File and target are inserted as they are, each between double
                                ' quotes.
                                .WriteElementString("mouseClick", "open(""" & myHTMLFile & """,""" & myHTMLTarget & """ );")
                            End If
                            .WriteEndElement()
                            'write out polygon hotspots
                        Else
                            .WriteStartElement("hotspotPolygonal")
                            .WriteAttributeString("id", p.GetHotspot(hindex).LfdNr)
                            .WriteAttributeString("color", myhotspotImageCol)
                            .WriteAttributeString("visible", "true")
                            .WriteAttributeString("display", "true")
                            .WriteStartElement("polygon")
                            ' Each vertex's pan is negated like a point hotspot's, but without the
                            ' half-size offset.
                            For myidi = 0 To p.GetHotspot(hindex).Shape.Count - 1
                                .WriteStartElement("vertex")
                                myhsPos = p.GetHotspot(hindex).ShapeDEG(myidi)
                                .WriteAttributeString("pan", ((-1 * myhsPos.X)).ToString("0.0", nfi))
                                .WriteAttributeString("tilt", (myhsPos.Y).ToString("0.0", nfi))
                                .WriteEndElement()
                            Next myidi
                            .WriteEndElement() 'end polygon element
                            'write title if available
                            If p.GetHotspot(hindex).Titel <> "" Then
                                .WriteElementString("text", p.GetHotspot(hindex).Titel)
                            End If
                            ' Polygon hotspots, like point hotspots, treat showmap like loadpano.
                            If p.GetHotspot(hindex).Action = Hotspot_2.HotspotAction.loadpano Or p.GetHotspot(hindex).Action = Hotspot_2.HotspotAction.showmap Then
                                myLinkedPano = p.GetHotspot(hindex).LinkedPano
                                If myLinkedPano = "" Then
                                    .WriteElementString("mouseClick", "loadpano();")
                                Else
                                    .WriteElementString("mouseClick", "loadpano(""" & p.Parent.GetPano(myLinkedPano).XMLFile & """, false);")
                                End If
                            ElseIf p.GetHotspot(hindex).Action = Hotspot_2.HotspotAction.open Then
                                myHTMLTarget = p.GetHotspot(hindex).Target
                                myHTMLFile = p.GetHotspot(hindex).LinkedFile
                                .WriteElementString("mouseClick", "open(""" & myHTMLFile & """,""" & myHTMLTarget & """ );")
                            End If
                            .WriteEndElement()
                        End If
                    Next hindex
                End If

                ' Closes the projection element opened before the image.
                .WriteEndElement() '/sphere & co
                .WriteStartElement("camera")
                .WriteStartElement("entrypoint")
                ' The entry point sets the initial view direction and field of view.
                .WriteAttributeString("pan", (p.CameraPan).ToString("0.0", nfi))
                .WriteAttributeString("tilt", (p.CameraTilt).ToString("0.0", nfi))
                .WriteAttributeString("fov", (p.FOV).ToString("0.0", nfi))
                .WriteEndElement()
                ' The autopath holds a single move on either the pan or the tilt axis, using
                ' AutopathMovement as the amount.
                If p.Autopath Then
                    .WriteStartElement("autopath")
                    .WriteStartElement("move")
                    If p.AutopathMovementDir = Pano_2.MovementDir.Pan Then
                        .WriteAttributeString("pan", p.AutopathMovement.ToString("0.0", nfi))
                    Else
                        .WriteAttributeString("tilt", p.AutopathMovement.ToString("0.0", nfi))
                    End If
                    .WriteEndElement()
                    .WriteEndElement()
                End If

                ' Write optional limits
                .WriteStartElement("limits")
                ' A zero limit counts as unset and is left out, so a limit of exactly 0 cannot be
                ' expressed.
                If p.CameraMinPan <> 0 Then
                    .WriteAttributeString("minPan", (p.CameraMinPan).ToString("0.0", nfi))
                End If
                If p.CameraMaxPan <> 0 Then
                    .WriteAttributeString("maxPan", (p.CameraMaxPan).ToString("0.0", nfi))
                End If

                ' On cylinders the configured camera tilt limits are replaced by the same
                ' half-VFOV bounds written on the projection element.
                If p.Projection <> Pano_2.ProjectionType.panoCylinder Then ' we ignore any tilts on a cylinder
                    If p.CameraMinTilt <> 0 Then
                        .WriteAttributeString("minTilt", (p.CameraMinTilt).ToString("0.0", nfi))
                    End If
                    If p.CameraMaxTilt <> 0 Then
                        .WriteAttributeString("maxTilt", (p.CameraMaxTilt).ToString("0.0", nfi))
                    End If
                Else
                    .WriteAttributeString("maxTilt", (p.VFOV / 2).ToString("0.0", nfi)) ' on cylinders, we set the vertical limits ourselves
                    .WriteAttributeString("minTilt", (-p.VFOV / 2).ToString("0.0", nfi))
                End If

                ' Field-of-view bounds and lockZenithNadir are written unconditionally.
                .WriteAttributeString("minFov", p.minFOV.ToString("0.0", nfi))
                .WriteAttributeString("maxFov", p.maxFOV.ToString("0.0", nfi))
                .WriteAttributeString("lockZenithNadir", "false")

                .WriteEndElement()

                .WriteEndElement() '/cam
                ' A tour-wide flat image takes precedence over the panorama's own; fi stays
                ' Nothing when neither is set, and the overlay is skipped.
                Dim fi As FlatImage
                If Not p.Parent.FlatImage Is Nothing Then
                    fi = p.Parent.FlatImage
                ElseIf Not p.FlatImage Is Nothing Then
                    fi = p.FlatImage
                End If
                If Not fi Is Nothing Then
                    ' At last but not least, write the flat object
                    .WriteStartElement("panoflat")
                    ' The overlay goes on layer 2, above the panorama on layer 1.
                    .WriteAttributeString("layer", "2")
                    .WriteAttributeString("pan", fi.Pan.ToString("0.0", nfi))
                    .WriteAttributeString("tilt", fi.Tilt.ToString("0.0", nfi))
                    .WriteAttributeString("roll", fi.Roll.ToString("0.0", nfi))
                    .WriteStartElement("image")
                    .WriteAttributeString("file", fi.NadirFile)
                    .WriteEndElement()
                    ' The rectangle's corners lie at plus or minus half of Size. Size 20 gives
                    ' (10,10), (-10,10), (-10,-10) and (10,-10), in that order; the minus sign is
                    ' prepended to the formatted text.
                    .WriteStartElement("rectangle")
                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", (fi.Size / 2).ToString("0.0", nfi))
                    .WriteEndElement()
                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", "-" & (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", (fi.Size / 2).ToString("0.0", nfi))
                    .WriteEndElement()
                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", "-" & (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", "-" & (fi.Size / 2).ToString("0.0", nfi))
                    .WriteEndElement()
                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", "-" & (fi.Size / 2).ToString("0.0", nfi))
                    .WriteEndElement()
                    .WriteEndElement()
                    .WriteEndElement()
                End If

                ' Closing the root element, then the writer, completes the document and releases
                ' the file.
                .WriteEndElement() '/panorama
                .Close()
            End With


        Catch ex As Exception
            ' stream is still Nothing if the failure came before it was created, for example when
            ' the target file could not be opened.
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            If stream IsNot Nothing Then stream.Close()
            Return False
        End Try
        Return True
    End Function


#End Region

End Class
