' Generates the files a Java applet panorama viewer reads: an HTML start page (built directly or
' by rewriting an HTML template), a gui XML file extended with an overview map, and one XML file
' per panorama. Paths and options come from the tour's Settings.General and Settings.IVP. Progress
' and errors go to frmJATCMain.ReportLog, and failures caught inside each Try block become a False
' result. WriteMap edits an existing gui.xml in Basedir in place, so that file must already exist
' before it runs. The start page names that gui file and a panorama XML file, and WritePanorama
' writes the panorama files.
Imports System.IO
Imports System.Xml


Class IVPPro

#Region "Create XML Files for PurePlayerPro"

#Region "Create Start Page"
    ''' <summary>
    ''' Writes the HTML start page containing  PurePlayerPro
    ''' </summary>
    Public Shared Function WriteMainHTML(ByVal t As Tour_2, ByVal pName As String, Optional ByVal w As String = "", Optional ByVal h As String = "") As Boolean
        Dim f As String
        Dim sWriter As StreamWriter

        ' The page is written to Startpage under Basedir; if Startpage is a rooted path,
        ' Path.Combine returns it unchanged and Basedir is ignored.
        f = Path.Combine(t.Settings.General.Basedir, t.Settings.General.Startpage)

        frmJATCMain.ReportLog.Append("Writing main html file to: " & f)

        ' If either size is missing, both are replaced by the tour's output size, so a caller
        ' cannot override only one; for example w "800" with h "" yields the settings' width and
        ' height.
        If w = "" Or h = "" Then
            w = t.Settings.General.OutputWidth
            h = t.Settings.General.OutputHeight
        End If
        Try

            sWriter = New StreamWriter(f)
            sWriter.WriteLine("<HTML>" & vbCrLf & "<HEAD>" & vbCrLf)
            sWriter.WriteLine("<TITLE>" & t.Settings.General.TourTitle & "</TITLE>" & vbCrLf)
            sWriter.WriteLine("</HEAD>")
            sWriter.WriteLine("<BODY>" & vbCrLf)
            ' The size strings are copied into the tag unchanged, so units or other text pass
            ' through exactly as given.
            sWriter.WriteLine("<center><APPLET code=""PurePlayerPro"" archive=""PurePlayerPro.jar"" width=""" & w.ToString & """ height=""" & h.ToString & """>")
            ' The gui parameter follows three cases: a map without ApplyIVU uses the gui.xml that
            ' WriteMap fills, ApplyIVU uses the configured GUI_File whether or not there is a map,
            ' and with neither no gui parameter is written.
            If t.HasMap And Not t.Settings.IVP.ApplyIVU Then
                sWriter.WriteLine("<param name=""gui"" value=""gui.xml"" >")
                sWriter.WriteLine("<param name=""hidegui"" value=""false"">")
            ElseIf t.Settings.IVP.ApplyIVU Then
                sWriter.WriteLine("<param name=""gui"" value=""" & t.Settings.IVP.GUI_File & """>")
                sWriter.WriteLine("<param name=""hidegui"" value=""false"">")
            Else
                'no gui
            End If
            ' GetPano finds the start panorama by pName; its XMLFile is the same name
            ' WritePanorama uses for its output file under Basedir.
            sWriter.WriteLine("<param name=""panorama"" value=""" & t.GetPano(pName).XMLFile & """>")

            sWriter.WriteLine("<param name=""antialiasing"" value=""everytime"">")
            sWriter.WriteLine("<param name=""optimizememory"" value=""true"">")
            ' The closing tags and a trailing line break are written in one call; Close flushes
            ' the buffered text to the file before the method returns True.
            sWriter.WriteLine("</APPLET></center>" & vbCrLf & "</BODY>" & vbCrLf & "</HTML>" & vbCrLf)
            sWriter.Close()
        Catch ex As Exception
            ' Any exception while creating or writing the file is logged with the target path only
            ' and turned into a False result.
            frmJATCMain.ReportLog.ShowError("Could not create " & f.ToString)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes the HTML start page containing  PurePlayerPro from a template which can be defined in the options. 
    ''' </summary>
    Public Shared Function WriteMainHTMLFromTemplate(ByVal t As Tour_2, ByVal sTemplate As String, ByVal pName As String, Optional ByVal sWidth As String = "", Optional ByVal sHeight As String = "") As Boolean
        Dim sReader As Sgml.SgmlReader
        Dim sWriter As StreamWriter
        Dim enc As System.Text.Encoding
        Dim sf As String
        Dim s, sGUI As String

        Try
            sReader = New Sgml.SgmlReader
            ' The output is encoded as ISO-8859-1, so characters outside Latin-1 in the title or
            ' template text cannot be stored as themselves.
            enc = System.Text.Encoding.GetEncoding("ISO-8859-1")

            ' This uses the same rule as WriteMainHTML: if one dimension is missing, both come
            ' from the tour settings.
            If sWidth = "" Or sHeight = "" Then
                sWidth = t.Settings.General.OutputWidth
                sHeight = t.Settings.General.OutputHeight
            End If

            'Determine path for gui file
            If t.HasMap And Not t.Settings.IVP.ApplyIVU Then
                ' Unlike WriteMainHTML, the case with neither a map nor ApplyIVU still falls back
                ' to gui.xml, so sGUI always holds a file name here.
                sGUI = "gui.xml" 'StandardFile
            ElseIf t.Settings.IVP.ApplyIVU Then
                sGUI = t.Settings.IVP.GUI_File
            Else
                'GUI is always required for PPP, write standard file containing the pan
                sGUI = "gui.xml" 'StandardFile
            End If


            'Full path of html file
            sf = Path.Combine(t.Settings.General.Basedir, t.Settings.General.Startpage)
            frmJATCMain.ReportLog.Append("Writing main html file to: " & sf & " using: " & sTemplate)
            ' Path.Combine returns sf unchanged when Basedir makes it rooted; a relative Basedir
            ' is resolved against the executable's folder, not the current directory.
            sWriter = New StreamWriter(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), sf), False, enc)


            'Open the template file with Sgml reader
            sReader.Href = sTemplate
            ' With DocType set to HTML, the SGML reader parses the template by HTML rules rather
            ' than as strict XML.
            sReader.DocType = "HTML"

            ' Each node is rebuilt by hand from the reader's name and value, so the output markup
            ' is regenerated rather than copied from the template's text.
            While sReader.Read()

                Select Case sReader.NodeType
                    Case XmlNodeType.DocumentType
                        ' A document type node is written as a plain tag built from its name only.
                        sWriter.WriteLine("<" & sReader.Name & ">")
                    Case XmlNodeType.EndElement
                        sWriter.WriteLine("</" & sReader.Name & ">")
                    Case XmlNodeType.Element
                        sWriter.Write("<" & sReader.Name)
                        ' The tag name is compared case-insensitively. Inside the applet tag, the
                        ' width and height attributes receive the chosen size and every other
                        ' attribute is copied; the attribute names are compared exactly as the
                        ' reader reports them.
                        If sReader.Name.ToLower = "applet" Then 'Handle the applet object
                            While sReader.MoveToNextAttribute()
                                If sReader.Name = "width" Then
                                    sWriter.Write(" " & sReader.Name & "=""" & sWidth & """")
                                ElseIf sReader.Name = "height" Then
                                    sWriter.Write(" " & sReader.Name & "=""" & sHeight & """")
                                Else
                                    sWriter.Write(" " & sReader.Name & "=""" & sReader.Value & """")
                                End If
                            End While
                        Else
                            While sReader.MoveToNextAttribute()
                                ' Param tags are matched by value, not by attribute name: after an
                                ' attribute whose value is panorama, the next attribute gets pName
                                ' plus .xml. For example, name="panorama" value="old.xml" with
                                ' pName hall becomes value="hall.xml", so the template must list
                                ' name before value.
                                If sReader.Value = "panorama" Then
                                    sWriter.Write(" " & sReader.Name & "=""" & sReader.Value & """")
                                    sReader.MoveToNextAttribute()
                                    sWriter.Write(" " & sReader.Name & "=""" & pName & ".xml" & """")
                                ElseIf sReader.Value = "gui" Then 'Replace the GUI-File name
                                    sWriter.Write(" " & sReader.Name & "=""" & sReader.Value & """")
                                    sReader.MoveToNextAttribute()
                                    sWriter.Write(" " & sReader.Name & "=""" & sGUI & """")
                                Else
                                    sWriter.Write(" " & sReader.Name & "=""" & sReader.Value & """")
                                End If
                            End While
                        End If
                        ' Every start tag is closed with a plain >, never with />.
                        sWriter.Write(">")

                    Case XmlNodeType.Whitespace
                        ' Each whitespace node becomes a single line break, so the template's
                        ' indentation is not copied.
                        sWriter.WriteLine("")

                    Case Else
                        ' Other nodes, mainly text, are read with ReadString, and any #JATCTITLE#
                        ' placeholder in them is replaced by the tour title; for example, a title
                        ' element containing #JATCTITLE# ends up holding the tour title.
                        s = sReader.ReadString
                        If s.IndexOf("#JATCTITLE#") > -1 Then
                            s = s.Replace("#JATCTITLE#", t.Settings.General.TourTitle)
                        End If
                        sWriter.Write(s)

                End Select

            End While

            ' Flush and Close write out any buffered text; the reader is closed after the writer.
            sWriter.Flush()
            sWriter.Close()
            sReader.Close()

        Catch ex As Exception
            ' The error is shown with its message and stack trace and becomes a False result.
            frmJATCMain.ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
            Return False
        End Try

        Return True
    End Function
#End Region

#Region "Create Map XML file"
    ''' <summary>
    ''' Creates a standard gui-file containing the map. It will overwrite gui.xml
    ''' </summary>
    ''' <param name="p">The pano object, containing the map and hotspots.</param>
    Public Shared Function WriteMap(ByVal p As Pano_2) As Boolean
        Dim xmlMapDoc As XmlDocument
        Dim xmlElmHotspot, xmlElem As XmlElement
        Dim sf As String
        Dim xmlRoot As XmlElement
        Dim xmlNodeInsertAfter As XmlNode
        Dim xmlComment As XmlNode
        Dim s As String
        Dim dOffsetX, dOffsetY As Double
        Dim sizeIcon As System.Drawing.Size
        Dim i As Integer
        Dim ptHS As System.Drawing.Point
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim sTarget, sLink As String
        Dim bmp As Bitmap

        Try
            xmlMapDoc = New XmlDocument()

            ' The map is always merged into gui.xml in Basedir, which is both read and
            ' overwritten, whatever Settings.IVP.GUI_File names.
            sf = Path.Combine(p.Parent.Settings.General.Basedir, "gui.xml")

            frmJATCMain.ReportLog.Append("Writing map file to: " & sf)
            ' A missing gui.xml is reported and returns False before any parsing; the message
            ' tells the user that the defaults must supply that file.
            If File.Exists(sf) = False Then
                frmJATCMain.ReportLog.ShowError("Error loading GUI Template " & sf & vbNewLine & "Check PurePlayerPro defaults on misc tab. Default should contain <<gui.xml>>!")
                Return False
            End If

            Dim xmlReader As New XmlTextReader(sf)
            ' With XmlResolver set to Nothing, the reader resolves no external DTDs or entities
            ' while loading the template.
            xmlReader.XmlResolver = Nothing
            xmlMapDoc.Load(xmlReader)

            If xmlMapDoc Is Nothing Then
                frmJATCMain.ReportLog.ShowError("Error loading GUI Template " & sf & vbNewLine & "Check PurePlayerPro defaults on misc tab. Defaults should contain <<gui.xml>>!")
                Return False
            End If
            'P: xmlnamespaceManager has to be set otherwise xmlMapDoc.SelectSingleNode will fail  
            xmlNamespaceManager = New XmlNamespaceManager(xmlMapDoc.NameTable)
            ' The ivp prefix is bound to whatever namespace the root element uses, so the XPath
            ' queries below match viewer elements in that namespace; an unprefixed XPath name
            ' would match only elements without a namespace.
            xmlNamespaceManager.AddNamespace("ivp", xmlMapDoc.DocumentElement.NamespaceURI)

            xmlRoot = xmlMapDoc.DocumentElement

            ' Without a viewer element there is no anchor for the inserted nodes, so the method
            ' returns False. The viewer must also be a direct child of the root, because every
            ' InsertAfter below is called on the root; a deeper match throws and ends in the
            ' Catch.
            If xmlMapDoc.SelectSingleNode("//ivp:viewer", xmlNamespaceManager) Is Nothing Then
                frmJATCMain.ReportLog.ShowError("viewer tag not found in gui-file")
                Return False
            End If
            xmlNodeInsertAfter = xmlMapDoc.SelectSingleNode("//ivp:viewer", xmlNamespaceManager)
            xmlComment = xmlMapDoc.CreateNode(XmlNodeType.Comment, "", xmlMapDoc.DocumentElement.NamespaceURI)
            xmlComment.InnerText = " Start writing the Map "
            ' The comment goes in first. The map image, buttons and group are then chained
            ' directly after the viewer, which pushes the comment behind all of them.
            xmlRoot.InsertAfter(xmlComment, xmlNodeInsertAfter)

            ' The map itself is an image element on layer 20 at MapPositionIVP, sized to the map
            ' image. It starts hidden; a pano hotspot's showmap action writes a togglemap call to
            ' the gui.
            xmlElmHotspot = xmlMapDoc.CreateNode(XmlNodeType.Element, "image", xmlMapDoc.DocumentElement.NamespaceURI)
            xmlElmHotspot.SetAttribute("id", "map")
            xmlElmHotspot.SetAttribute("layer", "20")
            xmlElmHotspot.SetAttribute("posX", CStr(p.MapPositionIVP.X))
            xmlElmHotspot.SetAttribute("posY", CStr(p.MapPositionIVP.Y))

            xmlElmHotspot.SetAttribute("width", CStr(p.ImgSize.Width))
            xmlElmHotspot.SetAttribute("height", CStr(p.ImgSize.Height))

            xmlElmHotspot.SetAttribute("visible", "false")

            ' add an image to the hotspot
            xmlElem = xmlMapDoc.CreateNode(XmlNodeType.Element, "image", xmlMapDoc.DocumentElement.NamespaceURI)
            xmlElem.SetAttribute("file", p.ImageFile)
            xmlElmHotspot.AppendChild(xmlElem)

            'add the hotspot to the root
            xmlRoot.InsertAfter(xmlElmHotspot, xmlNodeInsertAfter)
            ' After each insert, the cursor moves to the new node, so later inserts follow the
            ' previous one and the final order is viewer, map, buttons, group, comment.
            xmlNodeInsertAfter = xmlNodeInsertAfter.NextSibling

            ' Every map button uses the tour's default map hotspot image; this method reads no
            ' per-hotspot image.
            s = p.Parent.MapHotspotImageDefault.TrippleImg
            ' the size of a hotspots icon must be given for a polygonal one. to avoid restriction to the shape, only 
            'the size will be used, not position.

            bmp = New Bitmap(Path.Combine(p.Parent.Settings.General.Basedir, s))
            sizeIcon = bmp.Size
            ' The bitmap is disposed at once so the icon file is not kept open; only its size is
            ' used. For a 90 x 30 icon at MapPositionIVP (100, 50), the offsets are 100 - 15 = 85
            ' and 50 - 15 = 35.
            bmp.Dispose()

            ' the given position for the hotspot may be points to its middle. 
            dOffsetX = p.MapPositionIVP.X - sizeIcon.Width / 6
            dOffsetY = p.MapPositionIVP.Y - sizeIcon.Height / 2

            For i = 0 To p.NoOfHotspots - 1
                ' Only the first point of each hotspot's shape places its map button. With the
                ' offsets above, a point at (40, 20) gives posX 125 and posY 55.
                ptHS = p.GetHotspot(i).Shape(0)

                ' hotspot is buttontype
                xmlElmHotspot = xmlMapDoc.CreateNode(XmlNodeType.Element, "button", xmlMapDoc.DocumentElement.NamespaceURI)
                ' Button ids are built from LfdNr, so the group below finds them by the same
                ' string; two hotspots with the same LfdNr would share an id.
                xmlElmHotspot.SetAttribute("id", "button_" & CStr(p.GetHotspot(i).LfdNr))
                ' Layer 25 keeps the buttons above the map's layer 20; they also start hidden.
                xmlElmHotspot.SetAttribute("layer", "25")
                xmlElmHotspot.SetAttribute("visible", "false")
                xmlElmHotspot.SetAttribute("posX", CInt(ptHS.X + dOffsetX))
                xmlElmHotspot.SetAttribute("posY", CInt(ptHS.Y + dOffsetY))


                ' add an image to the hotspot
                xmlElem = xmlMapDoc.CreateNode(XmlNodeType.Element, "image", xmlMapDoc.DocumentElement.NamespaceURI)
                xmlElem.SetAttribute("file", s)
                xmlElmHotspot.AppendChild(xmlElem)

                'add a mouseclick action to the hotspot
                xmlElem = xmlMapDoc.CreateNode(XmlNodeType.Element, "mouseClick", xmlMapDoc.DocumentElement.NamespaceURI)

                ' For loadpano, an empty link writes a bare loadpano() call; otherwise the tour
                ' looks up the linked pano's XML file name. The open action passes LinkedFile and
                ' Target. Any other action leaves mouseClick empty, but the element is still
                ' appended.
                If p.GetHotspot(i).Action = Hotspot_2.HotspotAction.loadpano Then
                    sLink = p.GetHotspot(i).LinkedPano
                    If sLink = "" Then
                        xmlElem.InnerText = "loadpano()"
                    Else
                        xmlElem.InnerText = "loadpano(""" & p.Parent.GetPano(sLink).XMLFile & """, false);"
                    End If
                ElseIf p.GetHotspot(i).Action = Hotspot_2.HotspotAction.open Then
                    sTarget = p.GetHotspot(i).Target
                    sLink = p.GetHotspot(i).LinkedFile
                    xmlElem.InnerText = "open(""" & sLink & """,""" & sTarget & """ );"
                End If
                xmlElmHotspot.AppendChild(xmlElem)

                'add the hotspot to the root
                xmlRoot.InsertAfter(xmlElmHotspot, xmlNodeInsertAfter)
                xmlNodeInsertAfter = xmlNodeInsertAfter.NextSibling
            Next
            'create the group
            xmlElmHotspot = xmlMapDoc.CreateNode(XmlNodeType.Element, "group", xmlMapDoc.DocumentElement.NamespaceURI)
            xmlElmHotspot.SetAttribute("id", "groupbutton")

            ' The group lists each button id in hotspot order, as id child elements.
            For i = 0 To p.NoOfHotspots - 1
                xmlElem = xmlMapDoc.CreateNode(XmlNodeType.Element, "id", xmlMapDoc.DocumentElement.NamespaceURI)
                xmlElmHotspot.AppendChild(xmlElem)
                xmlElem.InnerText = "button_" & CStr(p.GetHotspot(i).LfdNr)
            Next
            'add the group to the root
            xmlRoot.InsertAfter(xmlElmHotspot, xmlNodeInsertAfter)
            xmlNodeInsertAfter = xmlNodeInsertAfter.NextSibling
            ' The reader keeps gui.xml open, so it is closed before Save writes back to the same
            ' path.
            xmlReader.Close()
            ' Saving replaces the template with the merged document; a second call on the saved
            ' file inserts another map and button set next to the first.
            xmlMapDoc.Save(sf)
            xmlReader = Nothing
            xmlMapDoc = Nothing
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "Create Pano XML File"
    ''' <summary>
    ''' Writes Basedir\XMLFile with projection, hotspots, camera, optional autopath and an
    ''' optional floor or roof image. The element nesting depends on the matching WriteEndElement
    ''' calls below.
    ''' </summary>
    Public Shared Function WritePanorama(ByVal p As Pano_2) As Boolean
        Dim xmlWriter As XmlTextWriter
        Dim sHSColor As String
        Dim i, j As Integer
        Dim sizeHSIcon As System.Drawing.Size
        Dim sizeHSDeg As SizeF
        Dim sHSImage As String
        Dim sf As String
        Dim fi As FlatImage
        Dim enc As System.Text.Encoding
        Dim nfi As Globalization.NumberFormatInfo
        ' Numbers are formatted with en-US rules, so decimals always use a point whatever the
        ' machine's locale; with the 0.0 pattern, 12.34 becomes 12.3.
        Dim cultureEN = New Globalization.CultureInfo("en-US", False)
        Dim sTarget, sLink As String
        Dim ImgProcessor As ImageProcessor

        Try
            nfi = cultureEN.NumberFormat
            frmJATCMain.ReportLog.Append("Writing pano: " & p.XMLFile)
            ImgProcessor = New ImageProcessor
            enc = System.Text.Encoding.GetEncoding("ISO-8859-1")

            sf = Path.Combine(p.Parent.Settings.General.Basedir, p.XMLFile)
            ' The file is written as ISO-8859-1 to XMLFile under Basedir, the name that the start
            ' page and loadpano calls refer to.
            xmlWriter = New XmlTextWriter(sf, enc)

            With xmlWriter
                .Formatting = Formatting.Indented
                .Indentation = 4

                ' Write the XML declaration.
                .WriteStartDocument()

                ' The root panorama holds meta, the projection element (with image and hotspots),
                ' camera, and an optional panoflat; each WriteEndElement closes the innermost
                ' element still open.
                .WriteStartElement("panorama")
                .WriteAttributeString("id", "panorama")
                .WriteAttributeString("quickDisplay", "true")
                ' The default namespace is declared on the root, so every unprefixed element
                ' written below belongs to it.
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


                ' The projection element wraps the image and the hotspots and stays open until
                ' after the hotspot loop.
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

                ' Cylinders get a full 360 degree pan range and a tilt range of half the vertical
                ' field of view each way; for example, VFOV 50 gives maxTilt 25.0 and minTilt
                ' -25.0.
                If p.Projection = Pano_2.ProjectionType.panoCylinder Then
                    .WriteAttributeString("minPan", "-180")
                    .WriteAttributeString("maxPan", "180")
                    .WriteAttributeString("maxTilt", (p.VFOV / 2.0F).ToString("0.0", nfi))
                    .WriteAttributeString("minTilt", (-p.VFOV / 2.0F).ToString("0.0", nfi))
                End If

                .WriteStartElement("image")
                .WriteAttributeString("file", p.ImageFile)
                ' A preview image with the prv_ prefix is generated under SubPath. The preview
                ' attribute is written only if that file exists afterwards, so a failed generation
                ' simply omits it.
                If p.Parent.Settings.General.CreatePreviewImages Then
                    Dim sourceImg As String
                    Dim previewFile As String
                    Dim previewUrl As String
                    sourceImg = Path.Combine(p.Parent.Settings.General.Basedir, p.ImageFile)
                    previewFile = Path.Combine(p.Parent.Settings.General.Basedir, p.SubPath)
                    previewFile = Path.Combine(previewFile, "prv_" & p.BaseImageFile)
                    ' The URL form uses forward slashes: SubPath img\tour with BaseImageFile
                    ' hall.jpg gives img/tour/prv_hall.jpg.
                    previewUrl = Path.Combine(p.SubPath, "prv_" & p.BaseImageFile)
                    previewUrl = previewUrl.Replace("\", "/")
                    ImgProcessor.CreatePreviewImage(sourceImg, previewFile, p.Parent.Settings.General.PreviewSizeInPercent)
                    If File.Exists(previewFile) Then
                        .WriteAttributeString("preview", previewUrl)
                    End If
                End If

                .WriteEndElement()

                ' Insert the hotspots in pano.
                If p.NoOfHotspots > 0 Then
                    For i = 0 To p.NoOfHotspots - 1
                        ' A hotspot uses its own image and color unless UseDefaultImage is set, in
                        ' which case the tour default's base image and color apply.
                        If p.GetHotspot(i).UseDefaultImage = False Then
                            sHSImage = p.GetHotspot(i).HSImage.BaseImg
                            sHSColor = p.GetHotspot(i).HSImage.BaseColorHex
                        Else
                            sHSImage = p.Parent.HotspotImageDefault.BaseImg
                            sHSColor = p.Parent.HotspotImageDefault.BaseColorHex
                        End If
                        ' A missing icon file stops the whole pano: the icon size below cannot be
                        ' read without it, so the writer is closed and False is returned.
                        If File.Exists(Path.Combine(p.Parent.Settings.General.Basedir, sHSImage)) = False Then
                            frmJATCMain.ReportLog.ShowError("You did not specified a hotspot image.Please go to the settings dialog and define your defaults for IVP.")
                            xmlWriter.Close()
                            Return False
                        End If
                        ' the size of a hotspots icon must be given for a polygonal one. to avoid restriction to the shape, only 
                        'the size will be used, not position.
                        Dim bmpHSIcon As Bitmap

                        bmpHSIcon = New Bitmap(Path.Combine(p.Parent.Settings.General.Basedir, sHSImage))
                        sizeHSIcon = bmpHSIcon.Size
                        bmpHSIcon.Dispose()
                        ' The icon's pixel size is converted to degrees by scaling both dimensions
                        ' by 360 over the panorama's width; a 32 x 32 icon on a 3600 px wide pano
                        ' gives 3.2 x 3.2 degrees.
                        sizeHSDeg.Width = sizeHSIcon.Width * (360 / p.ImgSize.Width)
                        sizeHSDeg.Height = sizeHSIcon.Height * (360 / p.ImgSize.Width)
                        ' A shape with exactly one point becomes a point hotspot; any other count,
                        ' including zero, goes to the polygon branch.
                        If p.GetHotspot(i).Shape.Count = 1 Then

                            .WriteStartElement("hotspotPoint")
                            .WriteAttributeString("id", p.GetHotspot(i).LfdNr)
                            .WriteAttributeString("color", sHSColor)
                            .WriteAttributeString("visible", "true")
                            .WriteAttributeString("display", "true")
                            Dim pt As PointF = p.GetHotspot(i).ShapeDEG(0)
                            ' Pan is negated and both values are shifted by half the icon size in
                            ' degrees: ShapeDEG (90, 10) with a 3.2 degree icon gives pan -88.4
                            ' and tilt 11.6.
                            .WriteAttributeString("pan", (-1 * (pt.X - sizeHSDeg.Width / 2.0)).ToString("0.0", nfi))
                            .WriteAttributeString("tilt", (pt.Y + sizeHSDeg.Height / 2.0).ToString("0.0", nfi))
                            ' The size attribute is the icon width in pixels, not in degrees.
                            .WriteAttributeString("size", sizeHSIcon.Width)
                            .WriteAttributeString("image", sHSImage)
                            If p.GetHotspot(i).Titel <> "" Then
                                .WriteElementString("text", p.GetHotspot(i).Titel)
                            End If
                            If p.GetHotspot(i).Action = Hotspot_2.HotspotAction.loadpano Then
                                sLink = p.GetHotspot(i).LinkedPano
                                If sLink = "" Then
                                    .WriteElementString("mouseClick", "loadpano();")
                                Else
                                    .WriteElementString("mouseClick", "loadpano(""" & p.Parent.GetPano(sLink).XMLFile & """, false);")
                                End If
                            ElseIf p.GetHotspot(i).Action = Hotspot_2.HotspotAction.open Then
                                sTarget = p.GetHotspot(i).Target
                                sLink = p.GetHotspot(i).LinkedFile
                                .WriteElementString("mouseClick", "open(""" & sLink & """,""" & sTarget & """ );")
                            ElseIf p.GetHotspot(i).Action = Hotspot_2.HotspotAction.showmap Then
                                ' The showmap action calls togglemap through the gui, acting on
                                ' the map that WriteMap placed in gui.xml.
                                .WriteElementString("mouseClick", "gui(""togglemap()"");")
                            End If
                            .WriteEndElement()
                        Else
                            ' A polygon hotspot gets no image attribute; only its color and
                            ' vertices describe it.
                            .WriteStartElement("hotspotPolygonal")
                            .WriteAttributeString("id", p.GetHotspot(i).LfdNr)
                            .WriteAttributeString("color", sHSColor)
                            .WriteAttributeString("visible", "true")
                            .WriteAttributeString("display", "true")

                            ' Write the polygon to the file.
                            .WriteStartElement("polygon")
                            ' Vertices are read from ShapeDEG at the same indexes as Shape, with
                            ' pan negated as for point hotspots but with no icon offset.
                            For j = 0 To p.GetHotspot(i).Shape.Count - 1
                                .WriteStartElement("vertex")
                                Dim pt As PointF = p.GetHotspot(i).ShapeDEG.Item(j)
                                .WriteAttributeString("pan", (-1 * pt.X).ToString("0.0", nfi))
                                .WriteAttributeString("tilt", pt.Y.ToString("0.0", nfi))
                                .WriteEndElement()
                            Next
                            .WriteEndElement()

                            If p.GetHotspot(i).Titel <> "" Then
                                .WriteElementString("text", p.GetHotspot(i).Titel)
                            End If
                            If p.GetHotspot(i).Action = Hotspot_2.HotspotAction.loadpano Then
                                sLink = p.GetHotspot(i).LinkedPano
                                If sLink = "" Then
                                    .WriteElementString("mouseClick", "loadpano();")
                                Else
                                    .WriteElementString("mouseClick", "loadpano(""" & p.Parent.GetPano(sLink).XMLFile & """, false);")
                                End If
                            ElseIf p.GetHotspot(i).Action = Hotspot_2.HotspotAction.open Then
                                sTarget = p.GetHotspot(i).Target
                                sLink = p.GetHotspot(i).LinkedFile
                                .WriteElementString("mouseClick", "open(""" & sLink & """,""" & sTarget & """ );")
                            ElseIf p.GetHotspot(i).Action = Hotspot_2.HotspotAction.showmap Then
                                .WriteElementString("mouseClick", "gui(""togglemap()"");")
                            End If
                            .WriteEndElement()
                        End If
                    Next
                End If

                ' This closes the projection element that was opened before the image.
                .WriteEndElement()

                .WriteStartElement("camera")
                .WriteStartElement("entrypoint")
                .WriteAttributeString("pan", p.CameraPan.ToString("0.0", nfi))
                .WriteAttributeString("tilt", p.CameraTilt.ToString("0.0", nfi))
                .WriteAttributeString("fov", p.FOV.ToString("0.0", nfi))
                .WriteEndElement()

                .WriteStartElement("limits")
                ' A limit of exactly 0.0 counts as unset, and its attribute is omitted.
                If p.CameraMinPan <> 0.0 Then
                    .WriteAttributeString("minPan", p.CameraMinPan.ToString("0.0", nfi))
                End If
                If p.CameraMaxPan <> 0.0 Then
                    .WriteAttributeString("maxPan", p.CameraMaxPan.ToString("0.0", nfi))
                End If
                ' Cylinders ignore the camera tilt limits and reuse half the VFOV, matching the
                ' range written on the panoCylinder element.
                If p.Projection <> Pano_2.ProjectionType.panoCylinder Then
                    If p.CameraMinTilt <> 0.0 Then
                        .WriteAttributeString("minTilt", p.CameraMinTilt.ToString("0.0", nfi))
                    End If
                    If p.CameraMaxTilt <> 0.0 Then
                        .WriteAttributeString("maxTilt", p.CameraMaxTilt.ToString("0.0", nfi))
                    End If
                Else
                    .WriteAttributeString("maxTilt", (p.VFOV / 2.0F).ToString("0.0", nfi))
                    .WriteAttributeString("minTilt", (-p.VFOV / 2.0F).ToString("0.0", nfi))

                End If
                .WriteAttributeString("minFov", p.minFOV.ToString("0.0", nfi))
                .WriteAttributeString("maxFov", p.maxFOV.ToString("0.0", nfi))
                .WriteAttributeString("lockZenithNadir", "false")
                .WriteEndElement()

                If p.Autopath = True Then    '<autopath>
                    .WriteStartElement("autopath")
                    .WriteStartElement("move")
                    ' The attribute name is the enum member's name in lower case ("pan" or "tilt"),
                    ' so renaming an AutopathMovementDir member changes the XML.
                    .WriteAttributeString(p.AutopathMovementDir.ToString().ToLower(), p.AutopathMovement.ToString("0.0", nfi))
                    .WriteEndElement()
                    .WriteEndElement()                 '</autopath>
                End If

                ' This closes camera; the optional panoflat follows as a sibling inside panorama.
                .WriteEndElement()

                ' Insert the flatimage in pano. 
                ' This is only made in order to form a floor or roof to the pano.

                'Try to get GlobalFlatImage
                If Not p.Parent.FlatImage Is Nothing Then
                    ' A tour-wide flat image takes precedence over the pano's own, so one floor or
                    ' roof image can apply to every pano; if neither is set, fi stays Nothing and
                    ' no panoflat is written.
                    fi = p.Parent.FlatImage
                Else
                    If Not p.FlatImage Is Nothing Then
                        fi = p.FlatImage
                    End If
                End If
                If Not fi Is Nothing Then 'If defined write Flatimage
                    Dim ratio As Double
                    Dim flatSize As Size
                    Dim bmpflat As Bitmap

                    Try
                        bmpflat = New Bitmap(Path.Combine(p.Parent.Settings.General.Basedir, fi.NadirFile))

                        flatSize = bmpflat.Size
                        bmpflat.Dispose()
                        ' The ratio is width / height, and an unreadable image falls back to 1.0.
                        ' An 800 x 400 image with Size 40 gives pan ±20.0 and tilt ±10.0.
                        ratio = flatSize.Width / flatSize.Height
                    Catch ex As Exception
                        ratio = 1.0
                    End Try

                    .WriteStartElement("panoflat")
                    .WriteAttributeString("layer", "2")
                    ' The flat image's pan is negated, in the same way as hotspot pans.
                    .WriteAttributeString("pan", (fi.Pan * -1).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", fi.Tilt.ToString("0.0", nfi))
                    .WriteAttributeString("roll", fi.Roll.ToString("0.0", nfi))
                    .WriteStartElement("image")
                    .WriteAttributeString("file", fi.NadirFile)
                    .WriteEndElement()

                    ' The corners run (+pan,+tilt), (-pan,+tilt), (-pan,-tilt), (+pan,-tilt);
                    ' negative values are formed by putting a minus in front of the formatted
                    ' half-size.
                    .WriteStartElement("rectangle")
                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", (fi.Size / 2 / ratio).ToString("0.0", nfi))
                    .WriteEndElement()

                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", "-" & (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", (fi.Size / 2 / ratio).ToString("0.0", nfi))
                    .WriteEndElement()

                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", "-" & (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", "-" & (fi.Size / 2 / ratio).ToString("0.0", nfi))
                    .WriteEndElement()

                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", "-" & (fi.Size / 2 / ratio).ToString("0.0", nfi))
                    .WriteEndElement()

                    .WriteEndElement()
                    ' Add hotspot shape to control rendering zone of the image:
                    ' (and filling the rectangle with color)
                    .WriteStartElement("hotspotPolygonal")
                    ' The polygon below repeats the four rectangle corners in the same order,
                    ' which makes the flat image's area a hotspot that can carry the mouseClick.
                    .WriteAttributeString("color", "0xFF000000")
                    .WriteAttributeString("visible", "true")
                    .WriteAttributeString("display", "true")
                    ' Write the polygon to the file.
                    .WriteStartElement("polygon")

                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", (fi.Size / 2 / ratio).ToString("0.0", nfi))
                    .WriteEndElement()

                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", "-" & (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", (fi.Size / 2 / ratio).ToString("0.0", nfi))
                    .WriteEndElement()

                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", "-" & (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", "-" & (fi.Size / 2 / ratio).ToString("0.0", nfi))
                    .WriteEndElement()

                    .WriteStartElement("vertex")
                    .WriteAttributeString("pan", (fi.Size / 2).ToString("0.0", nfi))
                    .WriteAttributeString("tilt", "-" & (fi.Size / 2 / ratio).ToString("0.0", nfi))
                    .WriteEndElement()
                    .WriteEndElement()

                    'add the mouseclick-function
                    If fi.Action = FlatImage.LinkAction.loadpano Then
                        sLink = fi.LinkedPano
                        If sLink = "" Then
                            .WriteElementString("mouseClick", "loadpano();")
                        Else
                            .WriteElementString("mouseClick", "loadpano(""" & p.Parent.GetPano(sLink).XMLFile & """, false);")
                        End If
                    ElseIf fi.Action = FlatImage.LinkAction.open Then
                        sLink = fi.LinkedFile
                        ' Unlike the hotspot open action, the flat image's open call passes only
                        ' the file, with no target.
                        .WriteElementString("mouseClick", "open(""" & sLink & """);")
                    ElseIf fi.Action = FlatImage.LinkAction.showmap Then
                        .WriteElementString("mouseClick", "gui(""togglemap()"");")
                    End If

                    ' These two calls close hotspotPolygonal and then panoflat.
                    .WriteEndElement()
                    .WriteEndElement()
                End If
                ' This closes the root panorama element; Close then writes out and releases the
                ' file.
                .WriteEndElement()
                .Close()
            End With
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
            ' On failure, the writer is closed if it was created, which releases the file written
            ' so far, and the result is False.
            If Not xmlWriter Is Nothing Then xmlWriter.Close()
            Return False
        End Try
        Return True
    End Function

#End Region

#End Region

End Class
