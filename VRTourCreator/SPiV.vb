' Generates the output files of an SPi-V panorama tour. One is an HTML start page that embeds the
' panorama player, optionally beside a thumbnail gallery movie; it is written either directly or
' by rewriting an HTML template. The other is main.xml, which holds a global section (scriptlet
' imports, the default hotspot image hs_0, map groups) followed by one scene per pano.
' WriteMainXML opens a single XmlTextWriter and passes it down to WriteMap and WriteScene, which
' call WriteADRLayer, WriteHotspots, WriteSound and WriteCap on the same writer, so every helper
' must close each element it opens. The methods are tied together by shared id strings: "scene_" &
' ID, "pano_" & ID, "maphs_" & ID, "grp_map" and "hs_0".
Option Explicit On

Imports System
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Drawing
Imports System.Windows.Forms ' needed for Application-Folder

''' <summary>
''' Holds only Shared methods and no fields, so nothing is kept between calls. Each method gets all
''' its input from the Tour_2 or Pano_2 passed in and, for the XML helpers, from the writer that is
''' already open.
''' </summary>
Public Class SPIV

#Region "HTML"

#Region "gallery"
    ''' <summary>
    ''' Writes the start page as a fixed HTML skeleton and returns False if anything inside the Try
    ''' throws. The player markup comes from InsertPanoMovie, and the gallery markup from
    ''' InsertGalleryMovie when a gallery is enabled. pName is placed into the player's scene
    ''' fragment, so it must be the ID of a pano that WriteScene writes.
    ''' </summary>
    Public Shared Function WriteMainHTML(ByVal t As Tour_2, ByVal pName As String, Optional ByVal w As String = "", Optional ByVal h As String = "") As Boolean
        ' set constants for completefilename and container element
        Dim completeFilename As String = Path.Combine(t.Settings.General.Basedir, t.Settings.General.Startpage)

        ' This only logs the target path; the file itself is created inside the Try below.
        frmJATCMain.ReportLog.Append("Writing main html file to: " & completeFilename)

        ' If either size is missing, both sizes are replaced by the tour's output settings. For
        ' example, w = "800" with h = "" ends up using OutputWidth and OutputHeight, not 800 with
        ' the default height.
        If w = "" Or h = "" Then
            w = t.Settings.General.OutputWidth
            h = t.Settings.General.OutputHeight
        End If

        ' The CInt conversions of w and h below also run inside this Try. A non-numeric size
        ' string therefore ends in the Catch, and the method returns False.
        Try
            ' now create a new file stream
            Dim objSWFile As New StreamWriter(completeFilename, False)

            objSWFile.WriteLine("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">")
            objSWFile.WriteLine("<html><head>")
            objSWFile.WriteLine("  <meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">")
            objSWFile.WriteLine("  <title>JATC: SPi-V panorama</title>")
            objSWFile.WriteLine("</head>")
            objSWFile.WriteLine("<body>")

            ' With a gallery, both movies go into a single table. For "B" and "T" they share one
            ' column of width w in two rows; for "L" and "R" they sit side by side in one row of
            ' height h.
            If t.Settings.Gallery.CreateGallery Then
                objSWFile.WriteLine(" <table>")
                ' The position letter is compared in upper case, so "b" and "B" behave the same. A
                ' letter other than B, T, L or R leaves an empty table with no player at all.
                If t.Settings.Gallery.Position.ToUpper = "B" Then
                    objSWFile.WriteLine(" <tr><td>")
                    InsertPanoMovie(objSWFile, t, CInt(w), CInt(h), pName)
                    objSWFile.WriteLine(" </td></tr>")
                    objSWFile.WriteLine(" <tr><td>")
                    ' For the stacked layouts the gallery takes the player's width and
                    ' GalleryHeight as its height.
                    InsertGalleryMovie(objSWFile, t, CInt(w), t.Settings.Gallery.GalleryHeight)
                    objSWFile.WriteLine(" </td></tr>")
                ElseIf t.Settings.Gallery.Position.ToUpper = "T" Then
                    objSWFile.WriteLine(" <tr><td>")
                    InsertGalleryMovie(objSWFile, t, CInt(w), t.Settings.Gallery.GalleryHeight)
                    objSWFile.WriteLine(" </td></tr>")
                    objSWFile.WriteLine(" <tr><td>")
                    InsertPanoMovie(objSWFile, t, CInt(w), CInt(h), pName)
                    objSWFile.WriteLine(" </td></tr>")
                ElseIf t.Settings.Gallery.Position.ToUpper = "L" Then
                    objSWFile.WriteLine(" <tr><td>")
                    ' For the side layouts GalleryHeight is passed as the gallery's width, and the
                    ' gallery gets the player's height h.
                    InsertGalleryMovie(objSWFile, t, t.Settings.Gallery.GalleryHeight, CInt(h))
                    objSWFile.WriteLine(" </td>")
                    objSWFile.WriteLine(" <td>")
                    InsertPanoMovie(objSWFile, t, CInt(w), CInt(h), pName)
                    objSWFile.WriteLine(" </td></tr>")
                ElseIf t.Settings.Gallery.Position.ToUpper = "R" Then
                    objSWFile.WriteLine(" <tr><td>")
                    InsertPanoMovie(objSWFile, t, CInt(w), CInt(h), pName)
                    objSWFile.WriteLine(" </td>")
                    objSWFile.WriteLine(" <td>")
                    InsertGalleryMovie(objSWFile, t, t.Settings.Gallery.GalleryHeight, CInt(h))
                    objSWFile.WriteLine(" </td></tr>")
                End If
                objSWFile.WriteLine(" </table>")
            Else
                ' Without a gallery, the player object is written directly into the body with no
                ' table around it.
                InsertPanoMovie(objSWFile, t, CInt(w), CInt(h), pName)

            End If

            'write end of file
            objSWFile.WriteLine("</body></html>")

            ' Closing the writer flushes the buffered page to disk; nothing reaches the file
            ' before this call.
            objSWFile.Close()
        Catch e As Exception
            frmJATCMain.ReportLog.ShowError("Could not create " & completeFilename.ToString)
            Return (False)
        End Try

        Return (True)

    End Function

    ''' <summary>
    ''' Writes the SWFObject include, a fallback div with id "thumbgallery", and a script that
    ''' creates ThumbGallery.swf at w by h and writes it into that div. The id in the div and the
    ''' argument of gal.write must stay identical. The tour argument t is not read here.
    ''' </summary>
    Public Shared Function InsertGalleryMovie(ByRef sw As StreamWriter, ByVal t As Tour_2, ByVal w As Integer, ByVal h As Integer) As Boolean
        Try
            sw.WriteLine("   <script type=""text/javascript"" src=""swfobject.js""></script>")
            sw.WriteLine("   <div id=""thumbgallery"">This content requires <a href=""http://www.adobe.com/go/getflashplayer/"">Adobe Flash Player</a> and a browser with JavaScript enabled.<br />")
            sw.WriteLine("    Built on <a href=""http://www.vrtours.example/jatc/"">JATC - Just annother tour creator</a>.</div> ")
            'write linking to panomovie
            sw.WriteLine("   <script type=""text/javascript"">")
            ' The width and height are inserted as quoted strings into the SWFObject constructor,
            ' together with a minimum player version and a background colour.
            sw.WriteLine("     var gal = new SWFObject(""ThumbGallery.swf"", ""main"", """ & w.ToString & """,""" & h.ToString & """, ""6.0.65"", ""#282828"");")
            ' relativePath "." makes the gallery movie resolve its files relative to the page's
            ' folder.
            sw.WriteLine("     gal.addVariable(""relativePath"", ""."");")
            sw.WriteLine("     gal.write(""thumbgallery"");")
            sw.WriteLine("   </script>")
        Catch e As Exception
            frmJATCMain.ReportLog.ShowError("Error writing GalleryMovie to main.hmtl")
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' Writes an object element with a nested embed so that both ActiveX hosts and plugin hosts get
    ''' the player. The two carry the same size, the same SPi-V.dcr source and the same parameters.
    ''' Only the embed's swURL adds "#scene_" &amp; pName; the object's swURL param points at
    ''' main.xml without a scene fragment.
    ''' </summary>
    Public Shared Function InsertPanoMovie(ByRef sw As StreamWriter, ByVal t As Tour_2, ByVal w As Integer, ByVal h As Integer, ByVal pName As String) As Boolean
        Try
            ' The classid and codebase tell ActiveX hosts which control to load and where to
            ' download it.
            sw.WriteLine("  <object width=""" & w.ToString & """ height=""" & h.ToString & """ classid=""clsid:166B1BCA-3F9C-11CF-8075-444553540000""")
            sw.WriteLine("   codebase=""http://download.macromedia.com/pub/shockwave/cabs/director/sw.cab#version=8,5,1,0"">")
            sw.WriteLine("    <param name=src            value=""SPi-V.dcr"">")
            sw.WriteLine("    <param name=swURL          value=""main.xml"">")
            sw.WriteLine("    <param name=swStretchStyle value=""stage"">")
            sw.WriteLine("    <param name=swRemote       value=""swContextMenu='FALSE'"">")
            sw.WriteLine("    <param name=progress       value=""true""> ")
            sw.WriteLine("    <param name=logo           value=""false""> ")
            sw.WriteLine(" ")
            sw.WriteLine("    <embed width=""" & w.ToString & """ height=""" & h.ToString & """ type=""application/x-director"" ")
            sw.WriteLine("            pluginspage = ""http://www.macromedia.com/shockwave/download/""")
            ' The fragment after main.xml selects the scene element whose id is "scene_" & pName,
            ' the form WriteScene uses for its ids.
            sw.WriteLine("      src=""SPi-V.dcr"" swURL=""main.xml#scene_" & pName & """ swStretchStyle=""stage"" swRemote=""swContextMenu='FALSE'""")
            sw.WriteLine("      progress=""true"" logo=""false"" bgColor="""">")
            sw.WriteLine("    </embed>")
            sw.WriteLine("  </object>")
        Catch e As Exception
            frmJATCMain.ReportLog.ShowError("Error writing PanoMovie to main.hmtl")
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' Produces the start page from an HTML template. SgmlReader parses the template node by node
    ''' and the method re-emits each node, changing only three things: width, height and swURL on
    ''' object/embed elements; the values of the src and swURL params; and any #JATCTITLE# in text
    ''' content. Returns False and shows the message and stack trace on any exception.
    ''' </summary>
    Public Shared Function WriteMainHTMLFromTemplate(ByVal t As Tour_2, ByVal sTemplate As String, ByVal pName As String, Optional ByVal sWidth As String = "", Optional ByVal sHeight As String = "") As Boolean
        ' Ok, try to open Template
        Try


            frmJATCMain.ReportLog.Append("Writing main html file to: " & Path.Combine(t.Settings.General.Basedir, "main.xml"))

            ' SgmlReader turns loosely formed HTML into an XmlReader-style stream of nodes that
            ' the Select Case below walks through.
            Dim objReader As New Sgml.SgmlReader
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO-8859-1")
            'must be vers because not the basedir is the name of it but the startpage ;-)
            ' also a basedir like "c:\swmedia" needs to be respected
            Dim completeFilename As String = Path.Combine(t.Settings.General.Basedir.Replace("dswmedia", ""), t.Settings.General.Startpage)

            frmJATCMain.ReportLog.Append("Writing main html file to: " & completeFilename & " using: " & sTemplate)

            ' Same fallback as in WriteMainHTML: if either size is empty, both come from the
            ' output settings.
            If sWidth = "" Or sHeight = "" Then
                sWidth = t.Settings.General.OutputWidth
                sHeight = t.Settings.General.OutputHeight
            End If

            ' Path.Combine returns completeFilename unchanged when it is rooted. A relative
            ' Basedir is therefore resolved against the executable's folder, not the current
            ' directory. The page is written in ISO-8859-1.
            Dim objWriter As New StreamWriter(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), completeFilename), False, enc)

            ' Href names the template to read. DocType "HTML" makes SgmlReader parse it with HTML
            ' rules, such as elements that have no end tag.
            objReader.Href = sTemplate
            objReader.DocType = "HTML"
            While objReader.Read()
                Select Case objReader.NodeType
                    Case XmlNodeType.Element
                        objWriter.Write("<" & objReader.Name)

                        ' The element name is compared in lower case here. Among the attributes,
                        ' only a lowercase "width" or "height" is replaced, while "swurl" matches
                        ' in any case and is always written back as swUrl with the scene fragment.
                        If objReader.Name.ToLower = "object" Or objReader.Name.ToLower = "embed" Then
                            While objReader.MoveToNextAttribute()
                                If objReader.Name = "width" Then
                                    objWriter.Write(" " & objReader.Name & "=""" & sWidth & """")
                                ElseIf objReader.Name = "height" Then
                                    objWriter.Write(" " & objReader.Name & "=""" & sHeight & """")
                                ElseIf objReader.Name.ToLower = "swurl" Then
                                    ' The template's own swURL value is dropped. For example,
                                    ' pName "p3" yields swUrl="main.xml#scene_p3".
                                    objWriter.Write(" swUrl=""main.xml#scene_" & pName & """")
                                Else
                                    objWriter.Write(" " & objReader.Name & "=""" & objReader.Value & """")
                                End If
                            End While
                        ElseIf objReader.Name.ToLower = "param" Then
                            ' This loop assumes each param's value attribute comes directly after
                            ' its name attribute. When the current attribute's value is "src" or
                            ' "swURL", the loop moves one attribute ahead and forces that
                            ' attribute's value to SPi-V.dcr or main.xml. If the attributes appear
                            ' in a different order, the forced value lands on whichever attribute
                            ' comes next.
                            While objReader.MoveToNextAttribute()
                                If objReader.Value = "src" Then
                                    objWriter.Write(" " & objReader.Name & "=""src""")
                                    objReader.MoveToNextAttribute()
                                    objWriter.Write(" " & objReader.Name & "=""SPi-V.dcr""")
                                ElseIf objReader.Value = "swURL" Then
                                    objWriter.Write(" " & objReader.Name & "=""swURL""")
                                    objReader.MoveToNextAttribute()
                                    objWriter.Write(" " & objReader.Name & "=""main.xml""")
                                Else
                                    objWriter.Write(" " & objReader.Name & "=""" & objReader.Value & """")
                                End If
                            End While
                        Else
                            ' All other elements keep their attributes exactly as read.
                            While objReader.MoveToNextAttribute()
                                objWriter.Write(" " & objReader.Name & "=""" & objReader.Value & """")
                            End While
                        End If
                        ' The start tag is always closed with ">". End tags come only from
                        ' EndElement nodes.
                        objWriter.Write(">")


                    Case XmlNodeType.DocumentType
                        ' For the document type node, only its name is written, wrapped in angle
                        ' brackets, followed by a line break.
                        objWriter.WriteLine("<" & objReader.Name & ">")
                    Case XmlNodeType.EndElement
                        objWriter.WriteLine("</" & objReader.Name & ">")
                    Case XmlNodeType.Whitespace
                        ' Any run of whitespace between tags is reduced to a single line break.
                        objWriter.WriteLine("")
                    Case Else
                        ' Text nodes and any other node types are read with ReadString. The
                        ' placeholder #JATCTITLE# is replaced by the tour title wherever it
                        ' appears in that text.
                        Dim inp As String = objReader.ReadString()
                        If inp.IndexOf("#JATCTITLE#") > -1 Then
                            inp = inp.Replace("#JATCTITLE#", t.Settings.General.TourTitle)
                        End If
                        objWriter.Write(inp)
                End Select
            End While
            ' The writer is flushed and closed before the reader is closed, so the output is
            ' complete even if closing the reader fails.
            objWriter.Flush()
            objWriter.Close()

            objReader.Close()

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return (False)
        End Try

        Return (True)

    End Function

#End Region

#End Region

#Region "XML"
    ''' <summary>
    ''' Writes main.xml into Basedir. An empty curPano writes every pano; otherwise only the pano
    ''' returned by GetPano(curPano) is written. Maps are written inside the global element and
    ''' ordinary scenes after it, which is why the panos are looped over twice. Returns False on any
    ''' exception.
    ''' </summary>
    Public Shared Function WriteMainXML(ByVal t As Tour_2, Optional ByVal curPano As String = "") As Boolean
        ' We loop twice: Once to write map, once to write scenes

        Dim p As Pano_2
        ' Decides which branch each of the two loops below takes. It is False only when a single
        ' pano was requested.
        Dim bWriteAllPanos As Boolean

        Try

            frmJATCMain.ReportLog.Append("Writing main xml file to: " & Path.Combine(t.Settings.General.Basedir, "main.xml"))


            ' if we want to write only one pano, catch it now:
            If curPano <> "" Then
                bWriteAllPanos = False
                p = t.GetPano(curPano)
            Else
                bWriteAllPanos = True
            End If

            ' The file is encoded in ISO-8859-1 and indented by four spaces per level.
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO-8859-1")
            Dim objXMLTextWriter As New XmlTextWriter(Path.Combine(t.Settings.General.Basedir, "main.xml"), enc)
            'write root tag and some text
            With objXMLTextWriter
                .Formatting = Formatting.Indented
                .Indentation = 4
                .WriteStartDocument()
                ' The root element "tour" stays open until the final WriteEndElement before Close.
                .WriteStartElement("tour")

                'GLOBAL SECTION
                ' =====================
                .WriteComment("  global section ")
                ' The global element stays open through the hs_0 image and all map groups; it is
                ' closed after the map loop.
                .WriteStartElement("global")
                ' imports for the scriptlets - if selected
                If t.Settings.SPIV.ApplyScriptletCap Then
                    .WriteStartElement("panogroup")
                    ' Backslashes in the scriptlet path become forward slashes, so the path works
                    ' as a relative URL in the player.
                    .WriteAttributeString("src", t.Settings.SPIV.ScriptletCap.Replace("\", "/"))
                    .WriteEndElement()
                End If
                ' The toolbar scriptlet group is written when it is selected or when the tour has
                ' a map. In both cases the same ScriptletToolbar path is used.
                If t.Settings.SPIV.ApplyScriptletToolbar Or t.HasMap Then
                    .WriteStartElement("uigroup")
                    .WriteAttributeString("src", t.Settings.SPIV.ScriptletToolbar.Replace("\", "/"))
                    .WriteEndElement()
                End If
                ' general images: hotspots
                '  First we write the hs_0 that contains the default hotspot - can be used to change all hotspots in any scene ;-)
                .WriteComment("  images ")
                ' Writes the shared hotspot image hs_0. WriteHotspots points every hotspot that
                ' uses the default image at this id, so editing this element changes all of them
                ' at once. Each layer uses the colour as a matte and the bitmap as its alpha mask.
                Dim sHSimage As String = t.HotspotImageDefault.BaseImg
                .WriteStartElement("image")
                .WriteAttributeString("id", "hs_0")
                ' The base layer is written only when hotspots should be shown permanently.
                ' Otherwise hs_0 has only hover and press layers.
                If t.Settings.General.ShowHotspotPermanent Then
                    sHSimage = t.HotspotImageDefault.BaseImg
                    If sHSimage <> "" Then
                        Dim sColor As String = t.HotspotImageDefault.BaseColorHex
                        .WriteStartElement("layer")
                        .WriteAttributeString("class", "base")
                        .WriteAttributeString("type", "matte")
                        .WriteAttributeString("color", sColor)
                        .WriteAttributeString("alphatype", "bitmap")
                        .WriteAttributeString("alphasrc", sHSimage)
                        .WriteEndElement()
                    End If
                End If
                ' The hover and press layers depend only on whether their bitmap is set, not on
                ' ShowHotspotPermanent.
                sHSimage = t.HotspotImageDefault.HoverImg
                If sHSimage <> "" Then
                    Dim sColor As String = t.HotspotImageDefault.HoverColorHex
                    .WriteStartElement("layer")
                    .WriteAttributeString("class", "hover")
                    .WriteAttributeString("type", "matte")
                    .WriteAttributeString("color", sColor)
                    .WriteAttributeString("alphatype", "bitmap")
                    .WriteAttributeString("alphasrc", sHSimage)
                    .WriteEndElement()
                End If
                sHSimage = t.HotspotImageDefault.PressedImg
                If sHSimage <> "" Then
                    Dim sColor As String = t.HotspotImageDefault.PressedColorHex
                    .WriteStartElement("layer")
                    .WriteAttributeString("class", "press")
                    .WriteAttributeString("type", "matte")
                    .WriteAttributeString("color", sColor)
                    .WriteAttributeString("alphatype", "bitmap")
                    .WriteAttributeString("alphasrc", sHSimage)
                    .WriteEndElement()
                End If

                ' Closes the hs_0 image element that was opened above.
                .WriteEndElement()

                ' BEGIN PANO LOOP!!
                ' WRITE MAP ONLY
                If bWriteAllPanos Then
                    ' First pass: only map panos, each written by WriteMap as a uigroup inside
                    ' global.
                    For lfdNr As Integer = 0 To t.NoOfPanos - 1
                        If t.GetPanoAt(lfdNr).IsMap Then
                            WriteMap(objXMLTextWriter, t.GetPanoAt(lfdNr))
                        End If
                    Next
                Else
                    ' In single-pano mode a map pano goes here and nothing is written in the scene
                    ' pass; an ordinary pano does the opposite.
                    If p.IsMap Then
                        WriteMap(objXMLTextWriter, p)
                    End If
                End If
                ' Closes global. Everything written after this is a scene directly under tour.
                .WriteEndElement()

                ' WRITE SCENES
                If bWriteAllPanos Then
                    ' Second pass: every pano that is not a map becomes a scene.
                    For lfdNr As Integer = 0 To t.NoOfPanos - 1
                        If Not t.GetPanoAt(lfdNr).IsMap Then
                            WriteScene(objXMLTextWriter, t.GetPanoAt(lfdNr))
                        End If
                    Next
                Else
                    If Not p.IsMap Then
                        WriteScene(objXMLTextWriter, p)
                    End If
                End If
                ' Closes the tour root element.
                .WriteEndElement()
            End With ' objXMLTextWriter
            ' Close writes out any still-buffered content and releases main.xml.
            objXMLTextWriter.Close()


        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Writes one scene element for pano p in this order: meta, optional automovement, the pano
    ''' element with its image, the ADR elements, hotspots, sounds, cap, and the map-marker
    ''' behaviour. Nested helpers write into the same writer. Exceptions are logged, not rethrown,
    ''' so the caller's loop goes on to the next pano.
    ''' </summary>
    Public Shared Sub WriteScene(ByRef pXMLObj As XmlTextWriter, ByVal p As Pano_2)
        Try
            ' An invariant en-US number format makes the decimal separator a dot whatever the
            ' machine's locale. For example, a minFOV of 30.27 is written as "30.3".
            Dim nfi As System.Globalization.NumberFormatInfo = New System.Globalization.CultureInfo("en-US", False).NumberFormat
            ' scene
            frmJATCMain.ReportLog.Append("Writing scene: " & p.ID)

            ' The ImageProcessor is used only to create the preview image further down.
            Dim ip As New ImageProcessor

            With pXMLObj
                ' write scene
                .WriteComment("  scene ")
                .WriteStartElement("scene")
                ' This id is the target used by setView actions in hotspots, map markers and caps,
                ' and by the scene fragment in the HTML page.
                .WriteAttributeString("id", "scene_" & p.ID)

                ' meta info
                .WriteStartElement("meta")
                .WriteElementString("title", p.Titel)
                .WriteElementString("description", p.Description)
                .WriteElementString("copyright", p.Parent.Settings.General.Copyright & ", " & p.Parent.Settings.General.Author)

                .WriteStartElement("cameralimits")
                .WriteAttributeString("fovmin", p.minFOV.ToString("0.0", nfi))
                .WriteAttributeString("fovmax", p.maxFOV.ToString("0.0", nfi))
                ' need VFOV AND PROJECTION to decide if we write tiltmin and max!
                If p.Projection = Pano_2.ProjectionType.panoCylinder Then
                    .WriteAttributeString("tiltmin", (p.VFOV / -2.0).ToString("0.0", nfi))
                    .WriteAttributeString("tiltmax", (p.VFOV / 2.0).ToString("0.0", nfi))
                End If
                .WriteEndElement()

                ' Defaultview must be the last of the meta group - only if any value is set!
                If p.CameraPan <> 0 Or p.CameraTilt <> 0 Or p.FOV <> 0 Then
                    .WriteStartElement("defaultview")
                    .WriteAttributeString("pan", CStr(p.CameraPan).Replace(",", "."))
                    .WriteAttributeString("tilt", CStr(p.CameraTilt).Replace(",", "."))
                    .WriteAttributeString("fov", CStr(p.FOV).Replace(",", "."))
                    .WriteEndElement()
                End If
                .WriteEndElement() ' meta


                ' Automovement
                If p.Autopath Then
                    .WriteComment("  automovement")
                    .WriteStartElement("uigroup")
                    .WriteAttributeString("id", "autopan" & p.ID)

                    .WriteStartElement("ramp")
                    .WriteAttributeString("id", "autopan-start" & p.ID)
                    .WriteAttributeString("loop", "true")
                    .WriteAttributeString("active", "true")
                    .WriteAttributeString("interrupt", "press,key")
                    .WriteAttributeString("duration", "10")

                    .WriteStartElement("behavior")
                    .WriteStartElement("action")
                    .WriteAttributeString("event", "loop")
                    .WriteAttributeString("type", "setProperty")
                    .WriteAttributeString("target", "_camera")
                    .WriteAttributeString("property", "panspeed")
                    .WriteAttributeString("value", p.AutopathMovement)
                    .WriteEndElement() ' action
                    .WriteEndElement() ' behavior
                    .WriteEndElement() ' ramp

                    .WriteEndElement() ' uigroup
                End If

                ' pano image
                .WriteComment(" ")
                .WriteComment("  pano itself ")
                .WriteStartElement("panoelement")
                .WriteAttributeString("id", "pano_" & p.ID)
                ' With ADR the pano starts fully transparent (blend 0). The meter written by
                ' WriteADRLayer then drives this element's blend, and zorder 1 places it relative
                ' to the dark ADR image.
                If p.ApplyADR Then
                    .WriteAttributeString("blend", "0")
                    .WriteAttributeString("zorder", "1")
                End If
                'Projection - careful - SPIV only knows two different kinds:
                '       1. spherical (if p.Projection is <> Cylinder)
                '       2. cylindrical
                ' Interpret correct in GUI ;-)
                If p.Projection = Pano_2.ProjectionType.panoCylinder Then
                    .WriteAttributeString("type", "cylindrical")
                Else
                    .WriteAttributeString("type", "spherical")
                End If
                .WriteStartElement("image")
                .WriteAttributeString("id", "image_" & p.ID)
                .WriteStartElement("layer")
                .WriteAttributeString("class", "base")
                .WriteAttributeString("type", "bitmap")
                .WriteAttributeString("src", p.ImageFile)
                .WriteEndElement() 'layer
                ' add preview-image as second base-class if requested
                If p.Parent.Settings.General.CreatePreviewImages Then
                    Dim sPanoBaseImage As String = Path.Combine(p.Parent.Settings.General.Basedir, p.ImageFile)
                    Dim sPanoFullImage As String = Path.Combine(p.Parent.Settings.General.Basedir, p.SubPath)
                    sPanoFullImage = Path.Combine(sPanoFullImage, "prv_" & p.BaseImageFile)
                    Dim sPanoPrevImage As String = Path.Combine(p.SubPath, "prv_" & p.BaseImageFile).Replace("\", "/")
                    ip.CreatePreviewImage(sPanoBaseImage, sPanoFullImage, p.Parent.Settings.General.PreviewSizeInPercent)
                    If File.Exists(sPanoFullImage) Then
                        .WriteStartElement("layer")
                        .WriteAttributeString("class", "preview")
                        .WriteAttributeString("type", "bitmap")
                        .WriteAttributeString("src", sPanoPrevImage)
                        .WriteEndElement() 'layer
                    End If
                End If
                .WriteEndElement() 'image
                .WriteEndElement() 'panoelement

                ' write ADR layer in case of ADR
                ' I THINK SPLIT THIS FOR SPI-V  (Hotspots and link-targtes should point to the 'full' scene, not to the ADR'ed/masked one
                If p.ApplyADR Then
                    WriteADRLayer(pXMLObj, p)
                End If

                ' write hotspots if existent
                If p.NoOfLinkHotspots > 0 Then
                    WriteHotspots(pXMLObj, p)
                End If

                ' create sounds
                If p.NoOfSoundHotspots > 0 Then
                    WriteSound(pXMLObj, p)
                End If

                ' write cap & nadir if selected
                ' a global cap is used for every pano, as in the other formats;
                ' only without one is the pano's own cap used
                ' if both flags are false, no cap/nadir is used
                If p.Parent.FlatImage IsNot Nothing Then
                    WriteCap(pXMLObj, p, p.Parent.FlatImage)
                Else
                    If p.FlatImage IsNot Nothing Then
                        WriteCap(pXMLObj, p)
                    End If
                End If

                ' behaviour
                ' if there is a compass map marker in a 'normal' scene, must hide the marker on enter event and rotate the marker accordingly
                ' The reset to the "normal" rotation is needed because of a bug in SPiV 1.23
                If p.Parent.HasMap Then
                    'local map - handle visibility
                    .WriteComment("  map hs behavior")
                    .WriteStartElement("behavior")
                    .WriteStartElement("action")
                    .WriteAttributeString("event", "enter")
                    .WriteAttributeString("type", "setProperty")
                    .WriteAttributeString("target", "maphs_" & p.ID)
                    .WriteAttributeString("property", "enabled")
                    .WriteAttributeString("value", "false")
                    .WriteEndElement()
                    .WriteStartElement("action")
                    .WriteAttributeString("event", "exit")
                    .WriteAttributeString("type", "setProperty")
                    .WriteAttributeString("target", "maphs_" & p.ID)
                    .WriteAttributeString("property", "enabled")
                    .WriteAttributeString("value", "true")
                    .WriteEndElement()
                    .WriteStartElement("action")
                    .WriteAttributeString("event", "exit")
                    .WriteAttributeString("type", "setProperty")
                    .WriteAttributeString("target", "maphs_" & p.ID)
                    .WriteAttributeString("property", "rotation")
                    .WriteAttributeString("value", "0")
                    .WriteEndElement()
                    .WriteEndElement() 'behavior

                    ' When a compass image is configured, a looping ramp rotates this scene's map
                    ' marker with the camera pan plus a declination offset.
                    If p.Parent.MapHotspotImageDefault.CompassImg <> "" Then
                        Dim sDec As String
                        If p.CompassDeclination - p.CameraPan < 0 Then
                            sDec = "+" & (p.CompassDeclination * -1.0F).ToString
                        Else
                            sDec = "+" & p.CompassDeclination.ToString
                        End If
                        .WriteComment("  orientation for compass ")
                        .WriteStartElement("ramp")
                        .WriteAttributeString("id", "hs-rotator" & p.ID)
                        .WriteAttributeString("loop", "true")
                        .WriteAttributeString("active", "true")

                        .WriteStartElement("behavior")
                        .WriteStartElement("action")
                        .WriteAttributeString("event", "change")
                        .WriteAttributeString("type", "setProperty")
                        .WriteAttributeString("target", "maphs_" & p.ID)
                        .WriteAttributeString("property", "rotation")
                        ' setting an 'expression' makes this a bit harder to write ;-)
                        .QuoteChar = "'"c
                        If sDec <> "0" Then
                            .WriteAttributeString("value", "=getProperty(""_camera"",""pan"")" & sDec.Replace(",", "."))
                        Else
                            .WriteAttributeString("value", "=getProperty(""_camera"",""pan"")")
                        End If
                        .QuoteChar = """"c
                        .WriteEndElement() 'action
                        .WriteEndElement() 'behavior
                        .WriteEndElement() 'ramp
                    End If
                End If

                'scene 
                .WriteEndElement()

            End With 'pxmlObj
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one sound element for each hotspot with HasSound, with the id "sound_" &amp; pano ID
    ''' &amp; "_" &amp; the hotspot's LfdNr. Streaming and active are always true; volume, source
    ''' and loop come from the hotspot.
    ''' </summary>
    Public Shared Sub WriteSound(ByRef pXMLObj As XmlTextWriter, ByVal p As Pano_2)
        ' En-US format so that pan and tilt use a dot as the decimal separator.
        Dim fi As System.Globalization.NumberFormatInfo = New System.Globalization.CultureInfo("en-US", False).NumberFormat

        With pXMLObj
            'write hotspots - some variables first
            Dim lfdNr As Integer

            For lfdNr = 0 To p.NoOfHotspots - 1
                If p.GetHotspot(lfdNr).HasSound Then

                    'write sound
                    .WriteComment("  Sound of scene ")
                    .WriteStartElement("sound")
                    .WriteAttributeString("id", "sound_" & p.ID & "_" & p.GetHotspot(lfdNr).LfdNr)
                    ' Only directional sounds get a position, taken from the first point of the
                    ' hotspot shape in degrees, plus ambient and radius. A non-directional sound
                    ' is written without these attributes.
                    If p.GetHotspot(lfdNr).SoundIsDirectional Then
                        Dim sp As PointF = p.GetHotspot(lfdNr).ShapeDEG(0)
                        .WriteAttributeString("pan", sp.X.ToString("0.0", fi))
                        .WriteAttributeString("tilt", sp.Y.ToString("0.0", fi))
                        .WriteAttributeString("ambient", p.GetHotspot(lfdNr).SoundAmbient.ToString)
                        .WriteAttributeString("radius", CStr(p.GetHotspot(lfdNr).SoundRadius).Replace(",", "."))
                    End If
                    .WriteAttributeString("volume", p.GetHotspot(lfdNr).SoundVolume.ToString)
                    .WriteAttributeString("src", p.GetHotspot(lfdNr).SoundFile)
                    .WriteAttributeString("streaming", "true")
                    .WriteAttributeString("loop", p.GetHotspot(lfdNr).SoundLoop.ToString)
                    .WriteAttributeString("active", "true")

                    .WriteEndElement() ' sound
                End If
            Next 'hotspot
        End With
    End Sub

    ''' <summary>
    ''' Writes every hotspot without sound. The number of shape points selects the kind: one point
    ''' gives a flat image hotspot at that position; more than two give a polygon drawn as a
    ''' hit-area mask bitmap; zero or two points are skipped and logged. Each written hotspot gets
    ''' an optional image element, a panoelement and a behaviour with its click action and
    ''' status-bar text.
    ''' </summary>
    Public Shared Sub WriteHotspots(ByRef pXMLObj As XmlTextWriter, ByVal p As Pano_2)
        ' SPIV uses "en-US" as numberformat in xml-files to make it easy to migrate to other
        ' countries - so we use the NumberFormatInfo instead of give the information (en-US) directly ;-)
        Dim nfi As System.Globalization.NumberFormatInfo = New System.Globalization.CultureInfo("en-US", False).NumberFormat

        ' OK, let's start
        frmJATCMain.ReportLog.Append("Writing scene: " & p.ID)

        ' get a new Imageprocessor
        Dim ip As New ImageProcessor

        With pXMLObj
            'write hotspots - some variables first
            Dim PolyMask As Boolean = False
            Dim noLayer As Boolean = False
            Dim lfdNr As Integer
            Dim BaseColor As String

            ' first, if there is any hotspot, write comment
            .WriteComment("  hotspots of scene ")
            For lfdNr = 0 To p.NoOfHotspots - 1
                If Not p.GetHotspot(lfdNr).HasSound Then

                    ' we have to distance ourself from normal thinking as SPi-V uses a 
                    ' special technique: Sort of a "print affair" ;-)
                    ' The have 'hitarea' and 'hoverarea' as seaprate layers for each., MASK Image
                    ' => I have to create a mask for the hitareas - and add it to path!
                    ' I use this approach for simple hotspots too!
                    ' Concerent this mask is created in SPi-V coordinate, so the first stepn should be
                    ' doing this straight in spi-v coordinates!!

                    If p.GetHotspot(lfdNr).ShapeDEG.Count = 1 Then
                        ' one point means simple hotspot
                        PolyMask = False
                        ' A single point always takes the flat path below.
                        noLayer = False
                    ElseIf p.GetHotspot(lfdNr).ShapeDEG.Count > 2 Then
                        ' shape had more than one point - so it's a polyhotspot
                        ' call sub to create images and set values
                        Dim PanoImgFilename As String = Path.Combine(p.Parent.Settings.General.Basedir, p.ImageFile)
                        ' The mask file is named "hs_" & pano ID & "_" & LfdNr & "_mask.gif" in
                        ' the pano's SubPath. The hitarea layer below builds the same name
                        ' relative to SubPath, so the two must stay in step.
                        Dim MaskImagePath As String = Path.Combine(p.Parent.Settings.General.Basedir, p.SubPath)
                        MaskImagePath = Path.Combine(MaskImagePath, "hs_" & p.ID & "_" & p.GetHotspot(lfdNr).LfdNr & "_mask.gif")
                        Dim PanoBaseImg As Bitmap = Bitmap.FromFile(Path.Combine(p.Parent.Settings.General.Basedir, p.ImageFile))
                        ' The mask size is the pano image size scaled by ScaleOfHitAreaMask
                        ' percent. For example, a 4000 x 2000 image at 25 gives a 1000 x 500 mask.
                        ' The polygon path is used only if WriteMaskImage returns True; otherwise
                        ' the hotspot falls back to a flat one at its first point.
                        PolyMask = ip.WriteMaskImage(p.GetHotspot(lfdNr).ShapeDEG, MaskImagePath, CInt(PanoBaseImg.Width * p.Parent.Settings.SPIV.ScaleOfHitAreaMask / 100.0), CInt(PanoBaseImg.Height * p.Parent.Settings.SPIV.ScaleOfHitAreaMask / 100.0), True)
                        ' The bitmap is loaded only to read its size and is disposed at once. This
                        ' releases the handle that Bitmap.FromFile keeps on the image file.
                        PanoBaseImg.Dispose()
                        noLayer = False
                    Else
                        ' we have only two points - skip hotspot
                        frmJATCMain.ReportLog.Append("Skipped polygonal hotspot " & lfdNr.ToString & " In pano '" & p.ID & "'.")
                        ' Any shape count other than 1 or more than 2 ends here, including an
                        ' empty shape, and nothing is written for this hotspot.
                        noLayer = True
                    End If

                    If Not noLayer Then
                        ' OK. So far so good - start writing hotspot
                        .WriteComment("  hotspot ")

                        ' first write images helper Images for each hotspot-target
                        Dim sHSimage As String
                        Dim sHotSpotImageID As String
                        ' A hotspot with its own images gets a private image element, "hs_" & pano
                        ' ID & "_" & LfdNr & "_image", with the same layer rules as hs_0.
                        ' Otherwise it refers to the shared hs_0 from the global section.
                        If Not p.GetHotspot(lfdNr).UseDefaultImage Then
                            .WriteComment("  images ")
                            ' first get individual images
                            sHotSpotImageID = "hs_" & p.ID & "_" & p.GetHotspot(lfdNr).LfdNr & "_image"
                            sHSimage = p.GetHotspot(lfdNr).HSImage.BaseImg
                            .WriteStartElement("image")
                            .WriteAttributeString("id", sHotSpotImageID)
                            ' As with hs_0, the base layer appears only when hotspots are shown
                            ' permanently. The hover and press layers depend only on their bitmaps
                            ' being set.
                            If p.Parent.Settings.General.ShowHotspotPermanent Then
                                sHSimage = p.GetHotspot(lfdNr).HSImage.BaseImg
                                If sHSimage <> "" Then
                                    BaseColor = p.GetHotspot(lfdNr).HSImage.BaseColorHex
                                    .WriteStartElement("layer")
                                    .WriteAttributeString("class", "base")
                                    .WriteAttributeString("type", "matte")
                                    .WriteAttributeString("color", BaseColor)
                                    .WriteAttributeString("alphatype", "bitmap")
                                    .WriteAttributeString("alphasrc", sHSimage)
                                    .WriteEndElement()
                                End If
                            End If
                            sHSimage = p.GetHotspot(lfdNr).HSImage.HoverImg
                            If sHSimage <> "" Then
                                BaseColor = p.GetHotspot(lfdNr).HSImage.HoverColorHex
                                .WriteStartElement("layer")
                                .WriteAttributeString("class", "hover")
                                .WriteAttributeString("type", "matte")
                                .WriteAttributeString("color", BaseColor)
                                .WriteAttributeString("alphatype", "bitmap")
                                .WriteAttributeString("alphasrc", sHSimage)
                                .WriteEndElement()
                            End If
                            sHSimage = p.GetHotspot(lfdNr).HSImage.PressedImg
                            If sHSimage <> "" Then
                                BaseColor = p.GetHotspot(lfdNr).HSImage.PressedColorHex
                                .WriteStartElement("layer")
                                .WriteAttributeString("class", "press")
                                .WriteAttributeString("type", "matte")
                                .WriteAttributeString("color", BaseColor)
                                .WriteAttributeString("alphatype", "bitmap")
                                .WriteAttributeString("alphasrc", sHSimage)
                                .WriteEndElement()
                            End If
                            .WriteEndElement()
                        Else
                            ' use default Image
                            sHotSpotImageID = "hs_0"
                        End If

                        ' first write imagedefinition - we use panoelement as of 1.23
                        ' PANOELEMENT
                        .WriteStartElement("panoelement")
                        ' The panoelement id has no "_image" suffix, so it stays distinct from the
                        ' image element written above.
                        .WriteAttributeString("id", "hs_" & p.ID & "_" & p.GetHotspot(lfdNr).LfdNr)
                        'Type - Flat/polygon
                        If PolyMask = False Then
                            .WriteAttributeString("type", "flat")
                            Dim sp As PointF = p.GetHotspot(lfdNr).ShapeDEG(0)
                            .WriteAttributeString("pan", sp.X.ToString("0.0", nfi))
                            .WriteAttributeString("tilt", sp.Y.ToString("0.0", nfi))
                            .WriteAttributeString("hfov", CStr(p.GetHotspot(lfdNr).Radius).Replace(",", "."))
                            .WriteAttributeString("image", sHotSpotImageID)
                            .WriteAttributeString("zorder", "2")
                        Else
                            ' remember:
                            '  hotspot: includes needed image for flat hs
                            '  image:   includes hoverarea mask
                            .WriteStartElement("image")
                            ' A polygon hotspot instead nests an image with two layers: a hitarea
                            ' bitmap from the mask, and a hover matte that uses the tour's default
                            ' hover colour with a "_mask_ol.gif" alpha in the same SubPath.
                            .WriteAttributeString("id", "hs_" & p.ID & "_" & p.GetHotspot(lfdNr).LfdNr & "_mask")
                            .WriteStartElement("layer")
                            .WriteAttributeString("class", "hitarea")
                            .WriteAttributeString("type", "bitmap")
                            .WriteAttributeString("src", Path.Combine(p.SubPath, "hs_" & p.ID & "_" & p.GetHotspot(lfdNr).LfdNr & "_mask.gif").Replace("\", "/"))
                            .WriteEndElement()
                            ' Write a default color-matte for hoverarea to let SpiV calculate double bitmap
                            BaseColor = p.Parent.HotspotImageDefault.HoverColorHex
                            .WriteStartElement("layer")
                            .WriteAttributeString("class", "hover")
                            .WriteAttributeString("type", "matte")
                            .WriteAttributeString("color", BaseColor)
                            .WriteAttributeString("alphatype", "bitmap")
                            .WriteAttributeString("alphasrc", Path.Combine(p.SubPath, "hs_" & p.ID & "_" & p.GetHotspot(lfdNr).LfdNr & "_mask_ol.gif").Replace("\", "/"))
                            .WriteEndElement()
                            .WriteEndElement()
                        End If

                        'write behavior for hotspot
                        Dim sLinkTarget As String, sTargetFrame As String, sLinkToFile As String
                        .WriteStartElement("behavior")
                        ' Only the loadpano, showmap and open actions write an action element. Any
                        ' other action leaves the behaviour without a click action.
                        If p.GetHotspot(lfdNr).Action = Hotspot_2.HotspotAction.loadpano Then
                            'load pano
                            sLinkTarget = p.GetHotspot(lfdNr).LinkedPano
                            .WriteComment("  loadpano ")
                            .WriteStartElement("action")
                            .WriteAttributeString("event", "release")
                            .WriteAttributeString("type", "setView")

                            ' Need to check if we have the case that a pano
                            ' was deleted, but is still used in hotspot-data...
                            If IsNothing(p.Parent.GetPano(sLinkTarget)) Then
                                .WriteAttributeString("scene", "scene_undefined")
                            Else
                                .WriteAttributeString("scene", "scene_" & p.Parent.GetPano(sLinkTarget).ID)
                            End If
                            ' A non-zero OpenView sets the pan the target scene opens at; zero
                            ' leaves the pan attribute out.
                            If p.GetHotspot(lfdNr).OpenView <> 0 Then
                                .WriteAttributeString("pan", CStr(p.GetHotspot(lfdNr).OpenView).Replace(",", "."))
                            End If
                            .WriteEndElement() ' action
                        ElseIf p.GetHotspot(lfdNr).Action = Hotspot_2.HotspotAction.showmap Then
                            .WriteComment("  show map ")
                            .WriteStartElement("action")
                            .WriteAttributeString("event", "release")
                            .WriteAttributeString("type", "setProperty")
                            ' grp_map is the uigroup id WriteMap gives the map, so this click
                            ' makes the map visible.
                            .WriteAttributeString("target", "grp_map")
                            .WriteAttributeString("property", "visible")
                            .WriteAttributeString("value", "true")
                            .WriteEndElement() ' action
                        ElseIf p.GetHotspot(lfdNr).Action = Hotspot_2.HotspotAction.open Then
                            sTargetFrame = p.GetHotspot(lfdNr).Target
                            sLinkToFile = p.GetHotspot(lfdNr).LinkedFile
                            .WriteComment("  link to url ")
                            .WriteStartElement("action")
                            .WriteAttributeString("event", "release")
                            .WriteAttributeString("type", "getURL")
                            .WriteAttributeString("url", sLinkToFile)
                            ' The target frame is written only when one is set.
                            If sTargetFrame <> "" Then
                                .WriteAttributeString("target", sTargetFrame)
                            End If
                            .WriteEndElement() ' Action
                        End If

                        ' Target info in statusbar
                        ' Check if title is set - no title, no infotext
                        If p.GetHotspot(lfdNr).Titel <> "" Then
                            .WriteComment("  show target info on status bar ")
                            .WriteStartElement("action")
                            .WriteAttributeString("event", "enter")
                            .WriteAttributeString("type", "logMessage")
                            .WriteAttributeString("message", p.GetHotspot(lfdNr).Titel)
                            .WriteAttributeString("importance", "info")
                            .WriteEndElement()
                            .WriteStartElement("action")
                            .WriteAttributeString("event", "leave")
                            .WriteAttributeString("type", "logMessage")
                            .WriteAttributeString("message", "")
                            .WriteAttributeString("importance", "info")
                            .WriteEndElement()
                        End If

                        .WriteEndElement() ' behavior

                        'hotspot
                        .WriteEndElement()
                    End If
                End If
            Next 'hotspot
        End With
    End Sub

    ''' <summary>
    ''' Writes the three ADR elements for pano p: the dark image as its own panoelement, a hidden
    ''' blend-mask panoelement, and a meter. On each change, the meter copies its measured value
    ''' into the blend property of "pano_" &amp; ID, which WriteScene created with blend 0. The
    ''' projection follows the same rule as the main pano.
    ''' </summary>
    Public Shared Sub WriteADRLayer(ByRef pXMLObj As XmlTextWriter, ByVal p As Pano_2)
        ' write ADR layer to be used to control pano-element
        With pXMLObj
            .WriteComment(" ")
            .WriteComment("  dark image of adr scene ")
            .WriteStartElement("panoelement")
            .WriteAttributeString("id", "pano_" & p.ID & "_dark")
            If p.Projection = Pano_2.ProjectionType.panoCylinder Then
                .WriteAttributeString("type", "cylindrical")
            Else
                .WriteAttributeString("type", "spherical")
            End If
            .WriteStartElement("image")
            .WriteAttributeString("id", "image_" & p.ID & "_dark")
            .WriteStartElement("layer")
            .WriteAttributeString("class", "base")
            .WriteAttributeString("type", "bitmap")
            .WriteAttributeString("src", p.ADRDarkImageFilename)
            .WriteEndElement() 'layer
            .WriteEndElement() 'image
            .WriteEndElement() 'panoelement

            .WriteComment(" ")
            .WriteComment("  The element used for metering ")
            .WriteStartElement("panoelement")
            .WriteAttributeString("id", "pano_" & p.ID & "_blendmask")
            ' The blend mask is invisible and exists only so the meter can measure it.
            .WriteAttributeString("zorder", "2")
            .WriteAttributeString("visible", "false")
            If p.Projection = Pano_2.ProjectionType.panoCylinder Then
                .WriteAttributeString("type", "cylindrical")
            Else
                .WriteAttributeString("type", "spherical")
            End If
            .WriteStartElement("image")
            .WriteAttributeString("id", "image_" & p.ID & "_blendmask")
            .WriteStartElement("layer")
            .WriteAttributeString("class", "adr")
            .WriteAttributeString("type", "bitmap")
            .WriteAttributeString("src", p.ADRMaskImageFilename)
            .WriteEndElement() 'layer
            .WriteEndElement() 'image
            .WriteEndElement() 'panoelement

            .WriteComment(" ")
            .WriteComment("  Meter node that meassures values in the 'blendmask' element ")
            .WriteStartElement("meter")
            .WriteAttributeString("id", "adr_meter_" & p.ID)
            .WriteAttributeString("class", "adr")
            ' Spots, limits and step sizes are passed through as stored. Only the distribution is
            ' converted with CStr and its comma replaced by a dot.
            .WriteAttributeString("spots", p.ADRSpots)
            .WriteAttributeString("distribution", CStr(p.ADRDistribution).Replace(",", "."))
            .WriteAttributeString("maxvalue", p.ADRMax)
            .WriteAttributeString("minvalue", p.ADRMin)
            .WriteAttributeString("maxstep", p.ADRMaxStep)
            .WriteAttributeString("stepincrease", p.ADRStepincrease)

            ' behavior
            .WriteStartElement("behavior")
            .WriteStartElement("action")
            .WriteAttributeString("event", "change")
            .WriteAttributeString("type", "SetProperty")
            .WriteAttributeString("property", "blend")
            .WriteAttributeString("target", "pano_" & p.ID)
            ' The value expression contains double quotes, so the quote character is switched to a
            ' single quote for this one attribute and restored right after.
            .QuoteChar = "'"c
            .WriteAttributeString("value", "=getProperty(""_this"",""value"")")
            .QuoteChar = """"c
            .WriteEndElement() 'action
            .WriteEndElement() 'behavior

            ' Meter node
            .WriteEndElement() 'meter
        End With

    End Sub

    ''' <summary>
    ''' Writes the map of map pano p as a visible uigroup "grp_map". It holds the map bitmap, which
    ''' hides the group when clicked, and one flat marker per hotspot. The marker image is the
    ''' shared hs_map, whose compass bitmap is its "disabled" layer; WriteScene disables the current
    ''' scene's marker on enter. Exceptions are logged, not rethrown.
    ''' </summary>
    Public Shared Sub WriteMap(ByRef pXMLObj As XmlTextWriter, ByVal p As Pano_2)
        Try
            Dim x, y As Integer
            Dim lfdNr As Integer
            Dim oHPosition As Point
            Dim curPanoID As String

            frmJATCMain.ReportLog.Append("Writing map")

            With pXMLObj
                ' MAP image
                'first image then behavior
                .WriteComment("  image for map/floorplan ")
                .WriteStartElement("image")
                .WriteAttributeString("id", "hs_map")
                ' Each layer of hs_map is written only when its bitmap is set, so hs_map can end
                ' up with no layers at all.
                If p.Parent.MapHotspotImageDefault.BaseImg <> "" Then
                    Dim BaseColor As String = p.Parent.MapHotspotImageDefault.BaseColorHex
                    .WriteStartElement("layer")
                    .WriteAttributeString("class", "base")
                    .WriteAttributeString("type", "matte")
                    .WriteAttributeString("color", BaseColor)
                    .WriteAttributeString("alphatype", "bitmap")
                    .WriteAttributeString("alphasrc", p.Parent.MapHotspotImageDefault.BaseImg)
                    .WriteEndElement()
                End If
                If p.Parent.MapHotspotImageDefault.HoverImg <> "" Then
                    Dim BaseColor As String = p.Parent.MapHotspotImageDefault.HoverColorHex
                    .WriteStartElement("layer")
                    .WriteAttributeString("class", "hover")
                    .WriteAttributeString("type", "matte")
                    .WriteAttributeString("color", BaseColor)
                    .WriteAttributeString("alphatype", "bitmap")
                    .WriteAttributeString("alphasrc", p.Parent.MapHotspotImageDefault.HoverImg)
                    .WriteEndElement()
                End If
                If p.Parent.MapHotspotImageDefault.PressedImg <> "" Then
                    Dim BaseColor As String = p.Parent.MapHotspotImageDefault.PressedColorHex
                    .WriteStartElement("layer")
                    .WriteAttributeString("class", "press")
                    .WriteAttributeString("type", "matte")
                    .WriteAttributeString("color", BaseColor)
                    .WriteAttributeString("alphatype", "bitmap")
                    .WriteAttributeString("alphasrc", p.Parent.MapHotspotImageDefault.PressedImg)
                    .WriteEndElement()
                End If
                If p.Parent.MapHotspotImageDefault.CompassImg <> "" Then
                    Dim BaseColor As String = p.Parent.MapHotspotImageDefault.CompassColorHex
                    .WriteStartElement("layer")
                    .WriteAttributeString("class", "disabled")
                    .WriteAttributeString("type", "matte")
                    .WriteAttributeString("color", BaseColor)
                    .WriteAttributeString("alphatype", "bitmap")
                    .WriteAttributeString("alphasrc", p.Parent.MapHotspotImageDefault.CompassImg)
                    .WriteEndElement()
                End If
                .WriteEndElement() 'image

                'write MAP
                .WriteComment("  map/floorplan")
                ' The group and the map element take the map image's own pixel size.
                .WriteStartElement("uigroup")
                .WriteAttributeString("id", "grp_map")
                .WriteAttributeString("width", p.ImgSize.Width)
                .WriteAttributeString("height", p.ImgSize.Height)
                ' Alignment
                If p.MapPositionSPiV = 1 Or p.MapPositionSPiV = 2 Or p.MapPositionSPiV = 3 Then
                    .WriteAttributeString("valign", "top")
                ElseIf p.MapPositionSPiV = 4 Or p.MapPositionSPiV = 5 Or p.MapPositionSPiV = 6 Then
                    .WriteAttributeString("valign", "center")
                ElseIf p.MapPositionSPiV = 7 Or p.MapPositionSPiV = 8 Or p.MapPositionSPiV = 9 Then
                    .WriteAttributeString("valign", "bottom")
                End If
                ' Setting halign
                If p.MapPositionSPiV = 1 Or p.MapPositionSPiV = 4 Or p.MapPositionSPiV = 7 Then
                    .WriteAttributeString("halign", "left")
                ElseIf p.MapPositionSPiV = 2 Or p.MapPositionSPiV = 5 Or p.MapPositionSPiV = 8 Then
                    .WriteAttributeString("halign", "center")
                ElseIf p.MapPositionSPiV = 3 Or p.MapPositionSPiV = 6 Or p.MapPositionSPiV = 9 Then
                    .WriteAttributeString("halign", "right")
                End If
                .WriteAttributeString("visible", "true")
                .WriteStartElement("uielement")
                .WriteAttributeString("id", "map")
                .WriteAttributeString("halign", "center")
                .WriteAttributeString("valign", "center")
                .WriteAttributeString("width", p.ImgSize.Width)
                .WriteAttributeString("height", p.ImgSize.Height)
                ' The map's transparency comes from MapAlphaValue. zorder 8 keeps the map under
                ' its markers, which use 9.
                .WriteAttributeString("blend", p.MapAlphaValue.ToString)
                .WriteAttributeString("zorder", "8")
                .WriteStartElement("image")
                .WriteAttributeString("id", "image_" & p.ID)
                .WriteStartElement("layer")
                .WriteAttributeString("class", "base")
                .WriteAttributeString("type", "bitmap")
                .WriteAttributeString("src", p.ImageFile)
                .WriteEndElement() 'layer
                .WriteEndElement() 'image

                .WriteComment("  close map")
                ' Clicking the map itself hides the whole group again; hotspots or caps with the
                ' showmap action show it.
                .WriteStartElement("behavior")
                .WriteStartElement("action")
                .WriteAttributeString("event", "release")
                .WriteAttributeString("type", "setProperty")
                .WriteAttributeString("target", "grp_map")
                .WriteAttributeString("property", "visible")
                .WriteAttributeString("value", "false")
                .WriteEndElement() 'action
                .WriteEndElement() 'behavior
                .WriteEndElement() 'uielement

                'now write 'hotspots' on map
                For lfdNr = 0 To p.NoOfHotspots - 1
                    .WriteComment("  hotspot ")
                    curPanoID = p.GetHotspot(lfdNr).LinkedPano
                    .WriteStartElement("uielement")
                    ' identify target
                    If p.Parent.GetPano(p.GetHotspot(lfdNr).LinkedPano) Is Nothing Then
                        ' A marker whose target pano exists gets the id "maphs_" & that pano's ID,
                        ' which is what the scene behaviours address. Otherwise the id falls back
                        ' to "maphs_" & the hotspot's LfdNr.
                        .WriteAttributeString("id", "maphs_" & p.GetHotspot(lfdNr).LfdNr)
                    Else
                        .WriteAttributeString("id", "maphs_" & p.Parent.GetPano(curPanoID).ID)
                    End If
                    .WriteAttributeString("type", "flat")
                    'convert coordinates
                    oHPosition = p.GetHotspot(lfdNr).Shape(0)
                    x = CInt(oHPosition.X - p.ImgSize.Width / 2)
                    y = CInt(p.ImgSize.Height / 2 - oHPosition.Y)
                    .WriteAttributeString("hoffset", x.ToString)
                    .WriteAttributeString("voffset", y.ToString)
                    .WriteAttributeString("halign", "center")
                    .WriteAttributeString("valign", "center")
                    .WriteAttributeString("image", "hs_map")
                    .WriteAttributeString("zorder", "9")
                    'write behavior for hotspot
                    Dim sTargetFrame, sLinkToFile As String
                    .WriteStartElement("behavior")
                    ' Map markers handle only loadpano and open. The open action writes no target
                    ' frame here, unlike scene hotspots.
                    If p.GetHotspot(lfdNr).Action = Hotspot_2.HotspotAction.loadpano Then
                        'load pano
                        .WriteStartElement("action")
                        .WriteAttributeString("event", "release")
                        .WriteAttributeString("type", "setView")
                        ' Need to check if we have the case that a pano
                        ' was deleted, but is still used in hotspot-data...
                        If IsNothing(p.Parent.GetPano(curPanoID)) Then
                            .WriteAttributeString("scene", "scene_undefined")
                        Else
                            .WriteAttributeString("scene", "scene_" & p.Parent.GetPano(curPanoID).ID)
                        End If
                        .WriteEndElement()
                    ElseIf p.GetHotspot(lfdNr).Action = Hotspot_2.HotspotAction.open Then
                        sTargetFrame = p.GetHotspot(lfdNr).Target
                        sLinkToFile = p.GetHotspot(lfdNr).LinkedFile
                        .WriteStartElement("action")
                        .WriteAttributeString("event", "release")
                        .WriteAttributeString("type", "getURL")
                        .WriteAttributeString("url", sLinkToFile)
                        .WriteEndElement() ' action
                    End If
                    .WriteEndElement() 'behavior

                    'UIelement
                    .WriteEndElement()
                Next
                .WriteEndElement() 'uigroup
            End With
        Catch e As Exception
            frmJATCMain.ReportLog.ShowError(e.Message & vbCrLf & e.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a flat panoelement "cap_" &amp; pano ID showing the nadir or cap image, with its
    ''' click behaviour and, if requested, a ramp that keeps it oriented. WriteScene passes the
    ''' tour-level flat image when there is one; otherwise pFlatImage is Nothing and the pano's own
    ''' flat image is used.
    ''' </summary>
    Public Shared Sub WriteCap(ByRef pXMLObj As XmlTextWriter, ByVal pPano As Pano_2, Optional ByVal pFlatImage As FlatImage = Nothing)
        Dim pLinkSceneID As String
        Dim pUrl As String

        Try
            Dim nfi As System.Globalization.NumberFormatInfo = New System.Globalization.CultureInfo("en-US", False).NumberFormat
            If pFlatImage Is Nothing Then
                pFlatImage = pPano.FlatImage
            End If
            With pXMLObj
                ' Image of Nadir/Cap
                ' is a part of a pano-element - if Align is right! Location=0,0,0 - align??
                .WriteComment("  nadir/cap/flat image")
                .WriteStartElement("panoelement")
                .WriteAttributeString("id", "cap_" & pPano.ID)
                .WriteAttributeString("type", "flat")
                ' Tilt and pan are stored relative to the pano's default camera direction. For
                ' example, a flat-image tilt of -90 with CameraTilt 10 is written as "-100.0".
                ' Roll is written unchanged, and Size becomes hfov.
                .WriteAttributeString("tilt", (pFlatImage.Tilt - pPano.CameraTilt).ToString("0.0", nfi))
                .WriteAttributeString("pan", (pFlatImage.Pan - pPano.CameraPan).ToString("0.0", nfi))
                .WriteAttributeString("roll", pFlatImage.Roll.ToString("0.0", nfi))
                .WriteAttributeString("hfov", pFlatImage.Size.ToString("0.0", nfi))
                ' zorder 9 draws the cap above the pano and the hotspots.
                .WriteAttributeString("zorder", "9")

                .WriteStartElement("image")
                .WriteAttributeString("id", "img_cap_" & pPano.ID)
                .WriteStartElement("layer")
                .WriteAttributeString("class", "base")
                .WriteAttributeString("type", "bitmap")
                .WriteAttributeString("src", pFlatImage.NadirFile)
                .WriteEndElement() 'layer
                .WriteEndElement() 'image

                'write behavior for hotspot
                .WriteStartElement("behavior")
                ' The cap behaves like a hotspot: it can load a pano (with "scene_undefined" for a
                ' missing target), show the map group, or open a URL without a target frame.
                If pFlatImage.Action = FlatImage.LinkAction.loadpano Then
                    'load pano
                    pLinkSceneID = pFlatImage.LinkedPano
                    .WriteStartElement("action")
                    .WriteAttributeString("event", "release")
                    .WriteAttributeString("type", "setView")
                    ' Need to check if we have the case that a pano
                    ' was deleted, but is still used in hotspot-data...
                    If IsNothing(pPano.Parent.GetPano(pLinkSceneID)) Then
                        .WriteAttributeString("scene", "scene_undefined")
                    Else
                        .WriteAttributeString("scene", "scene_" & pPano.Parent.GetPano(pLinkSceneID).ID)
                    End If
                    .WriteEndElement()
                ElseIf pFlatImage.Action = FlatImage.LinkAction.showmap Then
                    .WriteComment("  show map ")
                    .WriteStartElement("action")
                    .WriteAttributeString("event", "release")
                    .WriteAttributeString("type", "setProperty")
                    .WriteAttributeString("property", "visible")
                    .WriteAttributeString("target", "grp_map")
                    .WriteAttributeString("value", "true")
                    .WriteEndElement() ' Action
                ElseIf pFlatImage.Action = FlatImage.LinkAction.open Then
                    pUrl = pFlatImage.LinkedFile
                    .WriteStartElement("action")
                    .WriteAttributeString("event", "release")
                    .WriteAttributeString("type", "getURL")
                    .WriteAttributeString("url", pUrl)
                    .WriteEndElement() ' Action
                End If
                .WriteEndElement() 'behavior
                .WriteEndElement() 'panoelement

                ' if flat image should keep oriented
                If pFlatImage.KeepOriented Then
                    .WriteComment("  keep the image oriented")
                    .WriteStartElement("ramp")
                    .WriteAttributeString("id", "cap_ramp_" & pPano.ID)
                    .WriteAttributeString("loop", "true")
                    .WriteAttributeString("active", "true")

                    .WriteStartElement("behavior")
                    .WriteStartElement("action")
                    .WriteAttributeString("event", "change")
                    .WriteAttributeString("type", "setProperty")
                    .WriteAttributeString("target", "cap_" & pPano.ID)
                    .WriteAttributeString("property", "roll")
                    ' setting an 'expression' makes this a bit harder to write ;-)
                    .QuoteChar = "'"c
                    .WriteAttributeString("value", "=getProperty(""_camera"",""pan"")")
                    .QuoteChar = """"c
                    .WriteEndElement() 'action
                    .WriteEndElement() 'behavior

                    .WriteEndElement() 'ramp
                End If
            End With
        Catch e As Exception
            frmJATCMain.ReportLog.ShowError(e.Message & vbCrLf & e.StackTrace.ToString)
        End Try
    End Sub
#End Region

End Class
