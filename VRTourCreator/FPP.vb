' Generates the output files for a Flash Panorama Player tour: an HTML start page that embeds the
' player, and optionally a thumbnail gallery, through SWFObject script blocks, plus a pano.xml
' file that configures the player. WriteMainHTML writes the page and hands each embedded movie to
' InsertPanoMovie or InsertGalleryMovie on the same open StreamWriter. WriteMainXML opens one
' XmlWriter and builds the parameters, hotspots and cylconverter sections. Inside the single
' global element it calls WriteHotspot and WriteSoundHotspot per hotspot, WriteCap per pano and
' WriteMap for the floor plan, all appending to that writer. Numbers go through an en-US
' NumberFormatInfo so decimals use a dot on any machine, and failures are reported to the main
' form's log rather than thrown.
Imports System.Xml
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Globalization

''' <summary>
''' Holds only shared helpers and no instance state, so each call depends only on its arguments and
''' the tour's settings.
''' </summary>
Public Class FPP

    ''' <summary>
    ''' Writes the start page to Basedir/Startpage and overwrites any existing file. Returns True on
    ''' success, or False after logging when the file can't be written or a size isn't numeric. If
    ''' either w or h is empty, both fall back to the configured output size, so passing only one of
    ''' them has no effect.
    ''' </summary>
    Public Shared Function WriteMainHTML(ByVal t As Tour_2, ByVal pName As String, Optional ByVal w As String = "", Optional ByVal h As String = "") As Boolean
        Dim path As String
        Dim sw As IO.StreamWriter

        path = IO.Path.Combine(t.Settings.General.Basedir, t.Settings.General.Startpage)
        frmJATCMain.ReportLog.Append("Writing main html file to: " & path)

        If w = "" Or h = "" Then
            w = t.Settings.General.OutputWidth
            h = t.Settings.General.OutputHeight
        End If

        Try
            ' The append flag is False, so an existing start page is truncated rather than
            ' extended.
            sw = New IO.StreamWriter(path, False)

            sw.WriteLine("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">")
            sw.WriteLine("<html><head>")
            sw.WriteLine("  <meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">")
            sw.WriteLine("  <title>JATC: FPP panorama</title>")
            sw.WriteLine("</head>")
            sw.WriteLine("<body>")

            ' With a gallery, both movies are laid out in a table: B puts the gallery below the
            ' panorama, T above it, and L or R in a second column to the left or right. Any other
            ' position letter writes an empty table that holds neither movie.
            If t.Settings.Gallery.CreateGallery = True Then
                sw.WriteLine(" <table>")

                If t.Settings.Gallery.Position.ToUpper = "B" Then
                    sw.WriteLine(" <tr><td>")
                    ' CInt converts the size strings at this point; a non-numeric value throws and
                    ' ends in the Catch, which returns False.
                    InsertPanoMovie(sw, t, CInt(w), CInt(h), pName)
                    sw.WriteLine(" </td></tr>")
                    sw.WriteLine(" <tr><td>")
                    InsertGalleryMovie(sw, t, CInt(w), t.Settings.Gallery.GalleryHeight)
                    sw.WriteLine(" </td></tr>")
                ElseIf t.Settings.Gallery.Position.ToUpper = "T" Then
                    sw.WriteLine(" <tr><td>")
                    InsertGalleryMovie(sw, t, CInt(w), t.Settings.Gallery.GalleryHeight)
                    sw.WriteLine(" </td></tr>")
                    sw.WriteLine(" <tr><td>")
                    InsertPanoMovie(sw, t, CInt(w), CInt(h), pName)
                    sw.WriteLine(" </td></tr>")
                ElseIf t.Settings.Gallery.Position.ToUpper = "L" Then
                    sw.WriteLine(" <tr><td>")
                    InsertGalleryMovie(sw, t, t.Settings.Gallery.GalleryHeight, CInt(h))
                    sw.WriteLine(" </td>")
                    sw.WriteLine(" <td>")
                    InsertPanoMovie(sw, t, CInt(w), CInt(h), pName)
                    sw.WriteLine(" </td></tr>")
                ElseIf t.Settings.Gallery.Position.ToUpper = "R" Then
                    sw.WriteLine(" <tr><td>")
                    InsertPanoMovie(sw, t, CInt(w), CInt(h), pName)
                    sw.WriteLine(" </td>")
                    sw.WriteLine(" <td>")
                    InsertGalleryMovie(sw, t, t.Settings.Gallery.GalleryHeight, CInt(h))
                    sw.WriteLine(" </td></tr>")
                End If

                sw.WriteLine(" </table>")
            Else
                ' Without a gallery, the panorama movie goes straight into the body with no table
                ' around it.
                InsertPanoMovie(sw, t, CInt(w), CInt(h), pName)
            End If

            sw.WriteLine("</body></html>")
            sw.Close()
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError("Could not create " & path.ToString)
            ' sw is only assigned once the StreamWriter constructor succeeds, so this check stops
            ' a close call when opening the file itself failed.
            If sw IsNot Nothing Then sw.Close()
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Appends the script block that embeds ThumbGallery.swf into a div named thumbgallery. The
    ''' div's text is fallback content that the SWFObject write call replaces. w and h become the
    ''' movie's pixel size, and relativePath points the gallery at the page's own folder.
    ''' </summary>
    Public Shared Function InsertGalleryMovie(ByRef sw As IO.StreamWriter, ByVal t As Tour_2, ByVal w As Integer, ByVal h As Integer) As Boolean
        Try
            sw.WriteLine("   <script type=""text/javascript"" src=""swfobject.js""></script>")
            sw.WriteLine("   <div id=""thumbgallery"">This content requires <a href=""http://www.adobe.com/go/getflashplayer/"">Adobe Flash Player</a> and a browser with JavaScript enabled.<br />")
            sw.WriteLine("    Built on <a href=""http://www.tourmaker.example/jatc/"">JATC - Just annother tour creator</a>.</div> ")

            sw.WriteLine("   <script type=""text/javascript"">")
            ' The SWFObject constructor takes, in order, movie file, element id, width, height,
            ' minimum player version and background color.
            sw.WriteLine("     var gal = new SWFObject(""ThumbGallery.swf"", ""main"", """ & w.ToString & """,""" & h.ToString & """, ""6.0.65"", ""#282828"");")
            sw.WriteLine("     gal.addVariable(""relativePath"", ""."");")
            sw.WriteLine("     gal.write(""thumbgallery"");")
            sw.WriteLine("   </script>")

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError("Error writing GalleryMovie to main.hmtl")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Appends the script block that embeds show_pano.swf into the flashcontent div and passes
    ''' pano.swf as the movie it loads. InsertGalleryMovie also includes swfobject.js, so a page
    ''' with a gallery loads that script twice.
    ''' </summary>
    Public Shared Function InsertPanoMovie(ByRef sw As IO.StreamWriter, ByVal t As Tour_2, ByVal w As Integer, ByVal h As Integer, ByVal pName As String) As Boolean
        Try
            sw.WriteLine("<script type=""text/javascript"" src=""swfobject.js""></script>")
            sw.WriteLine("<div id=""flashcontent"">This content requires <a href=""http://www.adobe.com/go/getflashplayer/"">Adobe Flash Player</a> and a browser with JavaScript enabled.<br />")
            sw.WriteLine("Built On <a href=""http://flashpanoramas.com/player/"">Flash Panorama Player</a>.</div>")

            sw.WriteLine("<script type=""text/javascript"">")
            sw.WriteLine("var so = new SWFObject(""show_pano.swf"", ""pano"", """ & w.ToString & """, """ & h.ToString & """, ""6.0.65"", ""#282828"");")
            sw.WriteLine("so.addVariable(""movie"", ""pano.swf"");")
            ' window.location is emitted as script, so redirect gets the page's address in the
            ' browser at run time, not a value fixed at generation.
            sw.WriteLine("so.addVariable(""redirect"", window.location);")

            ' Full-screen is allowed only when no gallery shares the page.
            If t.Settings.Gallery.CreateGallery = True Then
                sw.WriteLine("so.addParam(""allowFullScreen"",""false"");")
            Else
                sw.WriteLine("so.addParam(""allowFullScreen"",""true"");")
            End If

            sw.WriteLine("so.addParam(""allowScriptAccess"",""sameDomain"");")
            sw.WriteLine("so.write(""flashcontent"");")
            sw.WriteLine("</script>")

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError("Error writing PanoMovie to main.hmtl")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes Basedir/pano.xml for the player. With curPano empty, the file covers the whole tour
    ''' and starts at the tour's first pano: the hotspots and caps of every non-map pano, the floor
    ''' plan and the optional scriptlet toolbar. With a pano id, the file starts at that pano and
    ''' holds only that pano's hotspots and cap. On error, returns False after logging the
    ''' exception's message and stack trace.
    ''' </summary>
    Public Shared Function WriteMainXML(ByVal t As Tour_2, Optional ByVal curPano As String = "") As Boolean
        Dim curPanoIsFirst As Boolean
        Dim i, k As Integer
        Dim p As Pano_2, path As String

        ' The False argument ignores user overrides of en-US, so every number written with nfi has
        ' a dot as decimal separator.
        Dim ci As New System.Globalization.CultureInfo("en-US", False)
        Dim nfi As System.Globalization.NumberFormatInfo = ci.NumberFormat

        Try
            path = IO.Path.Combine(t.Settings.General.Basedir, "pano.xml")
            frmJATCMain.ReportLog.Append("Writing main xml file to: " & path)

            'check if notified pano is the first pano
            If curPano <> "" Then
                curPanoIsFirst = False
                ' p is only read in the single-pano branch; the full-tour branch reassigns it
                ' inside its loop.
                p = t.GetPano(curPano)
            Else
                curPanoIsFirst = True
                p = Nothing
            End If

            Dim xsettings As XmlWriterSettings

            xsettings = New XmlWriterSettings

            xsettings.CloseOutput = True
            ' Each attribute goes on its own line, which keeps long onClick and MapSpotsOn values
            ' readable in the output.
            xsettings.NewLineOnAttributes = True
            xsettings.Indent = True
            xsettings.NewLineChars = vbCrLf
            xsettings.CheckCharacters = True
            xsettings.ConformanceLevel = ConformanceLevel.Document
            xsettings.NewLineHandling = NewLineHandling.None
            xsettings.Encoding = System.Text.Encoding.GetEncoding("ISO-8859-1")

            ' Using disposes the writer, and CloseOutput makes that also close the underlying
            ' file.
            Using writer As XmlWriter = XmlWriter.Create(path, xsettings)

                With writer
                    .WriteStartDocument()

                    .WriteStartElement("panorama")
                    .WriteComment("  parameters section ")
                    .WriteStartElement("parameters")
                    ' Parameters are plain key=value text lines inside one element, not XML
                    ' attributes, and each ends with CRLF.
                    .WriteString(vbCrLf)

                    '1. Loop through loaded plugins and write layer information
                    For i = 0 To t.Settings.FPP.Plugins.Count - 1
                        ' Plugins are numbered from 1 and backslashes become forward slashes, so a
                        ' first entry plugins\compass.swf is written as layer_1  =
                        ' plugins/compass.swf.
                        .WriteString("        layer_" + (i + 1).ToString + "  = " + t.Settings.FPP.Plugins(i).replace("\", "/") + vbCrLf)
                    Next

                    '2. Write pano type
                    .WriteString("        panoType=cylinder" & vbCrLf)

                    '3. Write start pano 
                    If curPanoIsFirst Then
                        ' panoName selects the pano the player opens first.
                        .WriteString("        panoName=" & t.IDOfFirstPano & vbCrLf)
                    Else
                        .WriteString("        panoName=" & p.ID & vbCrLf)
                    End If

                    .WriteEndElement()

                    'Parameters section finished, hotspots section starts

                    .WriteStartElement("hotspots")
                    .WriteWhitespace(vbCrLf)

                    'header
                    .WriteStartElement("global")
                    ' Every hotspot, cap and map spot below is written as a child of this one
                    ' global element, which stays open until after both branches.
                    .WriteAttributeString("LocalConnectionID", "jatc")
                    'only one map allowed, so this can be global!
                    If t.HasMap = True Then
                        ' MapAlphaValue is a percentage; 60 becomes 0.6. The onload script fades
                        ' the scene from 0 to 1 and sets the _map spot written by WriteMap to that
                        ' alpha, each step with the argument 500.
                        Dim mapAlphaFPP As Double = t.GetMap.MapAlphaValue / 100
                        .WriteAttributeString("onload", "alpha=0; alpha=1,500;_map.alpha=" & mapAlphaFPP.ToString("0.0", nfi) & ",500")
                    Else
                        .WriteAttributeString("onload", "alpha=0; alpha=1,500;")
                    End If

                    'set cloud links for map
                    If t.HasMap Then
                        ' Each map hotspot adds one line per script. A map with id plan and
                        ' hotspot numbers 1 and 2 gives hs_plan_1.visible=0 and
                        ' hs_plan_2.visible=0 in MapSpotsOff. These ids match the ones
                        ' WriteHotspot assigns, so the two scripts hide or show the map's spots.
                        Dim m As Pano_2 = t.GetMap
                        Dim soff As String = "", son As String = ""
                        For k = 0 To m.NoOfHotspots - 1
                            soff &= "hs_" & m.ID & "_" & m.GetHotspot(k).LfdNr & ".visible=0" & vbCrLf
                            son &= "hs_" & m.ID & "_" & m.GetHotspot(k).LfdNr & ".visible=1" & vbCrLf
                        Next
                        .WriteAttributeString("MapSpotsOff", soff)
                        .WriteAttributeString("MapSpotsOn", son)
                    End If

                    'for now write pano first
                    If curPanoIsFirst Then
                        ' Map panos are skipped in this loop and written once by WriteMap after
                        ' it, which places their hotspots at static screen positions.
                        For i = 0 To t.NoOfPanos - 1
                            p = t.GetPanoAt(i)
                            If p.IsMap = False Then
                                For k = 0 To p.NoOfHotspots - 1
                                    ' WriteHotspot returns early for sound hotspots and
                                    ' WriteSoundHotspot for all others, so calling both for each
                                    ' index writes at most one element per hotspot.
                                    WriteHotspot(writer, p, k, False)
                                    WriteSoundHotspot(writer, p, k)
                                Next
                                ' A tour-wide flat image takes precedence over each pano's own
                                ' one; with neither set, no cap is written.
                                If Not t.FlatImage Is Nothing Then
                                    WriteCap(writer, p, t.FlatImage)
                                Else
                                    If Not p.FlatImage Is Nothing Then
                                        WriteCap(writer, p)
                                    End If
                                End If
                            End If
                        Next
                        If t.HasMap Then
                            WriteMap(writer, t.GetMap)
                        End If

                        'Apply Scriptletoolbar from external file. 
                        'The File is a simple XML file defining the highdscore on the server, the server URI and the toolbar buttons.
                        'The toolbar is defined 'as is' in a tag named 'snippet'. 
                        'The toolbar has to be encoded to fit into the xml tag (&lt;scriptlettoolbar.. and so on...)
                        If t.Settings.FPP.ApplyScriptletToolbar = True Then

                            Dim fn As String = t.Settings.FPP.ScriptletToolbar
                            Dim reader As XmlReader = Nothing

                            Try
                                ' A toolbar file that does not exist is skipped without any
                                ' message.
                                If IO.File.Exists(fn) Then
                                    reader = XmlReader.Create(fn)
                                    'Advance the reader to the 'snippet' node.
                                    'read each line of toolbar into xml 
                                    If Not reader.ReadToDescendant("snippet") Then
                                        MsgBox("Sorry, could not read XML snippet from file." & vbCrLf & "Snipped must be defined As tag named 'snippet'." & vbCrLf & "See online help of JATC.", MsgBoxStyle.Information, "JATC")
                                        frmJATCMain.ReportLog.ShowError("Error reading 'snippet' tag in " & fn.ToString)
                                    End If

                                    writer.WriteWhitespace(vbCrLf)
                                    writer.WriteWhitespace(vbCrLf)

                                    ' After ReadToDescendant, the loop copies each later element
                                    ' node, with its whole subtree, into the global element. False
                                    ' in WriteNode means default attributes from a DTD or schema
                                    ' are not added.
                                    Do While (reader.Read())
                                        If (reader.NodeType = XmlNodeType.Element) Then
                                            writer.WriteNode(reader, False)
                                            writer.WriteWhitespace(vbCrLf)
                                            writer.WriteWhitespace(vbCrLf)
                                        End If
                                    Loop

                                    reader.Close()
                                End If
                            Catch ex As Exception
                                frmJATCMain.ReportLog.ShowError("Error reading toolbar definition from " & fn.ToString)
                                reader.Close()
                            End Try
                        End If


                    Else
                        ' Single-pano branch: p was looked up from curPano at the start, and its
                        ' hotspots and cap are written as in the loop above, without map or
                        ' toolbar.
                        For k = 0 To p.NoOfHotspots - 1
                            WriteHotspot(writer, p, k, False)
                            WriteSoundHotspot(writer, p, k)
                        Next
                        If Not t.FlatImage Is Nothing Then
                            WriteCap(writer, p, t.FlatImage)
                        Else
                            If Not p.FlatImage Is Nothing Then
                                WriteCap(writer, p)
                            End If
                        End If
                    End If

                    .WriteEndElement() ' /global


                    .WriteEndElement() 'hotspots

                    '4. Write cylinder converter section. There is only one possible
                    .WriteStartElement("cylconverter")
                    ' The cylconverter element is written empty, after the hotspots section has
                    ' closed.
                    .WriteEndElement()

                    .WriteEndElement()
                    .Close()

                End With

                writer.Close()

            End Using


        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes one visual hotspot of pano p, as a spot element for a single-point shape or a box
    ''' element for a polygon of three or more points. For a polygon it first renders a GIF mask
    ''' into the pano's subfolder and uses that mask as the image. bStatic True, passed by WriteMap,
    ''' places the element at fixed screen coordinates instead of pan and tilt. Any exception is
    ''' logged and swallowed, so the caller's loop goes on with the next hotspot.
    ''' </summary>
    Public Shared Sub WriteHotspot(ByRef pXML As XmlWriter, ByVal p As Pano_2, ByVal i As Integer, ByVal bStatic As Boolean)

        Dim bUseStaticHotspot, bEmptyHotspot As Boolean

        Dim maskFile, imageFile As String

        Dim pCenter As PointF, pImage As Point

        Dim imgPano As Bitmap, ip As ImageProcessor

        Dim strHLImage, strTintColor As String

        Dim strHoverImg, strTintColorHover As String

        Dim iX, iY As Integer
        Dim darHeight As Double

        Dim intOriHeight As Integer
        Dim imgOri As Bitmap

        Dim ratio As Double

        Dim strTarget As String


        Try
            Dim ci As New System.Globalization.CultureInfo("en-US", False)
            Dim nfi As System.Globalization.NumberFormatInfo = ci.NumberFormat

            ' Sound hotspots are written only by WriteSoundHotspot.
            If p.GetHotspot(i).HasSound Then
                Exit Sub
            End If

            'check if default overlay image is set
            If p.GetHotspot(i).UseDefaultImage = False Then
                strHLImage = p.GetHotspot(i).HSImage.BaseImg
                ' Substring(4, 6) drops the first four characters and keeps the next six, so the
                ' hex value needs at least ten characters; 0xFF112233 gives the tint #112233.
                ' Shorter strings throw and end in the Catch, so the hotspot is not written.
                strTintColor = "#" & p.GetHotspot(i).HSImage.BaseColorHex.Substring(4, 6)

                strHoverImg = p.GetHotspot(i).HSImage.HoverImg
                strTintColorHover = "#" & p.GetHotspot(i).HSImage.PressedColorHex.Substring(4, 6)

            Else
                ' Hotspots flagged to use the default take their images and colors from the tour's
                ' default hotspot image.
                strHLImage = p.Parent.HotspotImageDefault.BaseImg
                strTintColor = "#" & p.Parent.HotspotImageDefault.BaseColorHex.Substring(4, 6)

                strHoverImg = p.Parent.HotspotImageDefault.HoverImg
                strTintColorHover = "#" & p.Parent.HotspotImageDefault.PressedColorHex.Substring(4, 6)

            End If

            'define all shape
            If p.GetHotspot(i).ShapeDEG.Count = 1 Then
                bUseStaticHotspot = False
                bEmptyHotspot = False
            ElseIf p.GetHotspot(i).ShapeDEG.Count > 2 Then
                bUseStaticHotspot = True

                'set mask
                imageFile = IO.Path.Combine(p.Parent.Settings.General.Basedir, p.ImageFile)

                maskFile = IO.Path.Combine(p.Parent.Settings.General.Basedir, p.SubPath)
                maskFile = IO.Path.Combine(maskFile, "hs_" & p.ID & "_" & p.GetHotspot(i).LfdNr & "_mask_ol.gif")
                strHLImage = IO.Path.Combine(p.SubPath, "hs_" & p.ID & "_" & p.GetHotspot(i).LfdNr & "_mask_ol.gif").Replace("\", "/")

                ip = New ImageProcessor

                ' The pano image is opened only to read its pixel size for the mask writer, then
                ' disposed at once so the file is released.
                imgPano = Image.FromFile(IO.Path.Combine(p.Parent.Settings.General.Basedir, p.ImageFile))
                pCenter = ip.WriteMaskImageFPP(p.GetHotspot(i).ShapeDEG, maskFile, imgPano.Width, imgPano.Height, False)
                imgPano.Dispose()

                bEmptyHotspot = False
            Else
                frmJATCMain.ReportLog.Append("Skipped polygonal hotspot " & i.ToString & " In pano '" & p.ID & "'.")
                bEmptyHotspot = True
            End If

            If bEmptyHotspot = False Then

                If bUseStaticHotspot = False Then
                    ' A point spot is centered on its only point: ShapeDEG gives pan and tilt in
                    ' degrees, and Shape gives the pixel position in the image.
                    pCenter = p.GetHotspot(i).ShapeDEG(0)
                    pImage = p.GetHotspot(i).Shape(0)
                    ' Only map hotspots are offset by the map's screen position. A map at (10, 20)
                    ' with a point at pixel (100, 50) gives staticX 110 and staticY 70.
                    If p.IsMap Then
                        iX = p.MapPositionFPP.X
                        iY = p.MapPositionFPP.Y
                    Else
                        iX = 0
                        iY = 0
                    End If
                Else
                    ' A polygon's box starts at the top-left corner of its outline, which is
                    ' where the mask writer put pCenter.
                    pImage = ctrlPanoDisplay.Deg2XY(pCenter, p.ImgSize, 180, "SPIV")
                    iX = p.MapPositionFPP.X
                    iY = p.MapPositionFPP.Y
                End If

                With pXML
                    .WriteWhitespace(vbCrLf)
                    .WriteWhitespace(vbCrLf)

                    If bUseStaticHotspot = False Then
                        'hotspot is scaled to height of original image and vFOV
                        darHeight = p.GetHotspot(i).Radius * 2
                        If darHeight < 5 Then darHeight = 5
                        ' A VFOV of 0 is replaced before it is used as a divisor. The change is
                        ' made on the pano object itself, so it persists for later calls.
                        If p.VFOV = 0 Then
                            p.VFOV = 180 '... fish eye lens hemi sphere case!
                        End If
                    Else
                        ratio = 1

                    End If

                    ' If the hotspot image is missing, the error is logged and the scale stays at
                    ' 1.
                    If Not IO.File.Exists(IO.Path.Combine(p.Parent.Settings.General.Basedir, strHLImage)) Then
                        frmJATCMain.ReportLog.ShowError("You did not specified a hotspot image.Please go to the settings dialog and define your defaults for FPP.")
                        ratio = 1
                    Else
                        imgOri = Image.FromFile(IO.Path.Combine(p.Parent.Settings.General.Basedir, strHLImage))
                        intOriHeight = imgOri.Height
                        imgOri.Dispose()

                        ' The scale is pixels per vertical degree times the hotspot's diameter,
                        ' divided by the image height. A 2000 px high pano with VFOV 100, radius
                        ' 10 and a 50 px image gives (2000 / 100 * 20) / 50 = 8.0. A box writes
                        ' its own fixed scale of 1.6 below instead.
                        ratio = ((p.ImgSize.Height / p.VFOV) * darHeight) / intOriHeight

                    End If

                    If bUseStaticHotspot = False Then
                        .WriteStartElement("spot")
                    Else
                        .WriteStartElement("box")
                    End If

                    ' Ids follow hs_<pano id>_<LfdNr>, the same pattern the map scripts in
                    ' WriteMainXML build.
                    .WriteAttributeString("id", "hs_" & p.ID & "_" & p.GetHotspot(i).LfdNr)
                    If p.GetHotspot(i).Titel <> "" Then .WriteAttributeString("alt", p.GetHotspot(i).Titel)

                    .WriteAttributeString("url", strHLImage)
                    If p.IsMap = False Then
                        ' Map hotspots are written without a linked pano.
                        .WriteAttributeString("linked", p.ID)
                    End If

                    If bUseStaticHotspot = False Then
                        ' Point spots are centered on their pan and tilt, while boxes are aligned
                        ' by their left-top corner.
                        .WriteAttributeString("align", "CM")
                        .WriteAttributeString("scale", ratio.ToString("0.0", nfi))
                    Else
                        .WriteAttributeString("align", "LT")
                        .WriteAttributeString("scale", "1.6")
                    End If

                    If bStatic = False Then
                        .WriteAttributeString("pan", pCenter.X.ToString("0.0", nfi))
                        .WriteAttributeString("tilt", pCenter.Y.ToString("0.0", nfi))
                    Else
                        .WriteAttributeString("salign", "LT")
                        .WriteAttributeString("static", "1")
                        ' Static coordinates are screen pixels: the offset set above plus the
                        ' hotspot's pixel position.
                        .WriteAttributeString("staticX", (iX + pImage.X).ToString)
                        .WriteAttributeString("staticY", (iY + pImage.Y).ToString)
                    End If

                    'Write onClick event
                    If p.GetHotspot(i).Action = Hotspot_2.HotspotAction.loadpano Then
                        ' If the target pano is not in the tour, no onClick is written for this
                        ' spot.
                        Dim targetPano As String = p.GetHotspot(i).LinkedPano
                        If Not IsNothing(p.Parent.GetPano(targetPano)) Then
                            Dim pan As Single = p.GetHotspot(i).OpenView
                            ' Comparing a Single with Nothing tests for 0, so an open view of
                            ' exactly 0 degrees also falls back to the target's camera pan.
                            If pan = Nothing Then
                                pan = p.Parent.GetPano(targetPano).CameraPan
                            End If
                            ' Autopath targets start with the autorotator enabled at their
                            ' movement speed; for other targets the rotator's disabled counter is
                            ' increased.
                            If p.Parent.GetPano(targetPano).Autopath = True Then
                                Dim speed As Single = p.Parent.GetPano(targetPano).AutopathMovement
                                .WriteAttributeString("onClick", "loadPano(panoName=" & targetPano & "&pan=" & pan.ToString("0.0", nfi) & "&speed=" & speed.ToString(nfi) & ";external.autorotator.disabled=0;)")
                            Else
                                .WriteAttributeString("onClick", "loadPano(panoName=" & targetPano & "&pan=" & pan.ToString("0.0", nfi) & ";external.autorotator.disabled+=1;)")
                            End If
                        End If


                    ElseIf p.GetHotspot(i).Action = Hotspot_2.HotspotAction.open Then
                        Dim link As String = p.GetHotspot(i).LinkedFile
                        strTarget = p.GetHotspot(i).Target
                        ' The link and target are put into the script as they are, without
                        ' quoting.
                        .WriteAttributeString("onClick", "openURL(" & link & "," & strTarget & ")")
                    End If

                    .WriteAttributeString("tint", "1")
                    .WriteAttributeString("tintColor", strTintColor)

                    If bStatic = False Then
                        ' The hover color always begins with '#', so onOver and onOut are written
                        ' whenever a hover image name is set on a non-static hotspot. Static map
                        ' spots never get them.
                        If strHoverImg <> "" And strTintColorHover = "" Then
                        ElseIf strHoverImg <> "" And strTintColorHover <> "" Then
                            .WriteAttributeString("onOver", "tintColor=" & strTintColorHover)
                            .WriteAttributeString("onOut", "tintColor=" & strTintColor)
                        End If
                    End If

                    .WriteEndElement()

                End With

            End If

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes a sound hotspot as a spot that loads plugins/mp3hotspot.swf at the hotspot's first
    ''' point; for non-sound hotspots it returns at once. The hs_sound_ prefix keeps its id apart
    ''' from the visual hotspot ids.
    ''' </summary>
    Public Shared Sub WriteSoundHotspot(ByRef pXML As XmlWriter, ByVal p As Pano_2, ByVal i As Integer)
        Dim pCenter As PointF
        Dim pImage As Point

        Try
            Dim ci As New System.Globalization.CultureInfo("en-US", False)
            Dim nfi As System.Globalization.NumberFormatInfo = ci.NumberFormat

            If p.GetHotspot(i).HasSound = False Then Exit Sub

            pCenter = p.GetHotspot(i).ShapeDEG(0)
            pImage = p.GetHotspot(i).Shape(0)

            With pXML

                .WriteWhitespace(vbCrLf)
                .WriteWhitespace(vbCrLf)

                .WriteStartElement("spot")

                .WriteAttributeString("id", "hs_sound_" & p.ID & "_" & p.GetHotspot(i).LfdNr)
                .WriteAttributeString("url", "plugins/mp3hotspot.swf")

                .WriteAttributeString("linked", p.ID)

                .WriteAttributeString("pan", pCenter.X.ToString("0.0", nfi))
                .WriteAttributeString("tilt", pCenter.Y.ToString("0.0", nfi))

                .WriteAttributeString("file", p.GetHotspot(i).SoundFile)
                ' The volume percentage becomes a fraction, so 80 gives 0.8.
                .WriteAttributeString("soundValume", (p.GetHotspot(i).SoundVolume / 100).ToString("0.0", nfi))

                If p.GetHotspot(i).SoundIsDirectional Then
                    .WriteAttributeString("enableSoundPanning", "1")
                    ' soundRadius is written only for directional sound, where panning is enabled.
                    .WriteAttributeString("soundRadius", p.GetHotspot(i).SoundRadius.ToString)
                Else
                    .WriteAttributeString("enableSoundPanning", "0")
                End If

                If p.GetHotspot(i).SoundLoop Then
                    ' A looping sound is written as 1000 repetitions; the integer argument is
                    ' converted to a string.
                    .WriteAttributeString("repeat", 1000)
                Else
                    .WriteAttributeString("repeat", 1)
                End If

                .WriteEndElement()

            End With

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes pano p's nadir, cap or flat image as a spot at the flat image's pan, tilt and roll.
    ''' When pFlatImage is given, it replaces the pano's own flat image. Callers check that one of
    ''' the two exists; a missing one here would throw and only be logged.
    ''' </summary>
    Public Shared Sub WriteCap(ByRef pXML As XmlWriter, ByVal p As Pano_2, Optional ByVal pFlatImage As FlatImage = Nothing)
        Dim linkedpano As String

        Try
            Dim ci As New System.Globalization.CultureInfo("en-US", False)
            Dim nfi As System.Globalization.NumberFormatInfo = ci.NumberFormat

            If pFlatImage Is Nothing Then
                pFlatImage = p.FlatImage
            End If

            With pXML

                .WriteWhitespace(vbCrLf)
                .WriteWhitespace(vbCrLf)

                .WriteComment("  nadir/cap/flat image")
                .WriteWhitespace(vbCrLf)

                .WriteStartElement("spot")

                .WriteAttributeString("id", "cap_" & p.ID)
                .WriteAttributeString("url", pFlatImage.NadirFile)
                .WriteAttributeString("linked", p.ID)

                .WriteAttributeString("pan", pFlatImage.Pan.ToString("0.0", nfi))
                .WriteAttributeString("tilt", pFlatImage.Tilt.ToString("0.0", nfi))
                .WriteAttributeString("rotation", pFlatImage.Roll.ToString("0.0", nfi))
                ' scale is omitted when the size is the default of 1.
                If pFlatImage.Size <> 1 Then .WriteAttributeString("scale", pFlatImage.Size.ToString("0.0", nfi))

                'Write onClick event
                If pFlatImage.Action = FlatImage.LinkAction.loadpano Then
                    linkedpano = pFlatImage.LinkedPano

                    If linkedpano <> "" Then
                        If Not IsNothing(p.Parent.GetPano(linkedpano)) Then
                            ' Unlike WriteHotspot, this loadPano call passes only the pano id,
                            ' with no pan or rotator commands.
                            .WriteAttributeString("onClick", "loadPano(" & p.Parent.GetPano(linkedpano).ID & ")")
                        End If
                    End If
                ElseIf pFlatImage.Action = FlatImage.LinkAction.open Then
                    Dim link As String = pFlatImage.LinkedFile
                    .WriteAttributeString("onClick", "openURL(" & link & ")")
                End If

                .WriteEndElement()

            End With

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the floor plan image as the static spot _map at its screen position, then each of its
    ''' hotspots in static mode. The _map id is what the global onload alpha script in WriteMainXML
    ''' addresses.
    ''' </summary>
    Public Shared Sub WriteMap(ByRef pXML As XmlWriter, ByVal p As Pano_2)
        Dim i As Integer


        Try
            Dim ci As New System.Globalization.CultureInfo("en-US", False)
            Dim nfi As System.Globalization.NumberFormatInfo = ci.NumberFormat

            frmJATCMain.ReportLog.Append("Writing map")

            With pXML
                .WriteWhitespace(vbCrLf)
                .WriteWhitespace(vbCrLf)

                .WriteComment("  image for map/floorplan ")
                .WriteWhitespace(vbCrLf)

                .WriteStartElement("spot")

                .WriteAttributeString("id", "_map")
                .WriteAttributeString("url", p.ImageFile)
                .WriteAttributeString("static", "1")
                .WriteAttributeString("align", "LT")
                .WriteAttributeString("salign", "LT")

                .WriteAttributeString("staticX", p.MapPositionFPP.X.ToString)
                .WriteAttributeString("staticY", p.MapPositionFPP.Y.ToString)

                .WriteEndElement()
            End With

            'write all hotspots
            pXML.WriteWhitespace(vbCrLf)
            pXML.WriteWhitespace(vbCrLf)
            pXML.WriteComment("  hotspots   of floorplan ")

            For i = 0 To p.NoOfHotspots - 1
                ' True makes WriteHotspot place each spot in screen pixels, offset by the map's
                ' position.
                WriteHotspot(pXML, p, i, True)
            Next

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try

    End Sub

End Class
