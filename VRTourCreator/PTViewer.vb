''' <summary>
''' Writes the start page of a tour as one HTML file that embeds the PTViewer Java applet and passes
''' the tour to it as applet parameters. WriteMainHTML opens the file and sizes the applet, then
''' writes either every map and scene or a single scene. Maps go through WriteMapAsFrameObject,
''' which adds static hotspots and optional compass applets; scenes go through WriteScene, which
''' adds dynamic hotspots and a cap image via WriteHotspot and WriteCap. State is shared through
''' each pano's PanoID: the all-scenes pass numbers the non-map panos, and link targets read those
''' numbers. Each helper catches its own errors and reports them to frmJATCMain.ReportLog, so a
''' failing part leaves a gap in the page without stopping the rest.
''' </summary>
Class PTViewer
    ''' <summary>
    ''' Returns False only when an exception reaches its own Catch, such as a failure to create the
    ''' file. Errors inside the helpers are handled there, and the function still returns True. An
    ''' empty curPano means all scenes; w and h are applet sizes as text.
    ''' </summary>
    Public Shared Function WriteMainHTML(ByVal t As Tour_2, ByVal pName As String, Optional ByVal curPano As String = "", Optional ByVal w As String = "", Optional ByVal h As String = "") As Boolean
        Dim sHTMLFile As String
        Dim p As Pano_2, bWriteAllPanos As Boolean, psw As System.IO.StreamWriter

        Try
            'Create a streamwriter stream to write the main html file
            sHTMLFile = System.IO.Path.Combine(t.Settings.General.Basedir.Replace("dswmedia", ""), t.Settings.General.Startpage)
            With frmJATCMain.ReportLog
                .Append("Writing main html file to: " & sHTMLFile)
            End With
            'Get size of applet
            If w = "" Or h = "" Then
                'reset to default output size, if one of them is not set
                w = t.Settings.General.OutputWidth
                h = t.Settings.General.OutputHeight
            End If
            If Not IsNumeric(w) Then w = "300"
            If Not IsNumeric(h) Then h = "200"
            ' When the tour has a map, its image size decides the applet size outright, overriding
            ' both the arguments and the defaults.
            If t.HasMap Then
                'Get size of Map
                w = t.GetMap.ImgSize.Width.ToString
                h = t.GetMap.ImgSize.Height.ToString
            End If

            'Check if we write a single scene or all scenes
            If curPano <> "" Then
                'Check if we want to create a single window html-file
                'if so, write out only the current pano
                bWriteAllPanos = False
                ' p is used only in this single-scene branch. When no scene ID is given,
                ' bWriteAllPanos is True and all maps and scenes are written.
                p = t.GetPano(curPano)
            Else
                bWriteAllPanos = True
            End If
            ' The file is opened only after all sizing is done. If creating it fails, psw stays
            ' Nothing and the Catch skips Close.
            psw = New System.IO.StreamWriter(sHTMLFile)
            psw.WriteLine("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">")
            psw.WriteLine("<html><head>")
            psw.WriteLine("  <meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">")
            psw.WriteLine("  <title>JATC: PTViewer panorama</title>")
            psw.WriteLine("</head>")
            psw.WriteLine("<body>")
            psw.WriteLine(" ")
            psw.WriteLine("<APPLET  archive=ptviewer.jar  code=ptviewer.class width=" & w.ToString & " height=" & h.ToString & ">")
            'preload all panoramas, but not maps
            If bWriteAllPanos Then
                ' Comma-separated list of every non-map image in tour order; for example, a.jpg
                ' and b.jpg give "a.jpg,b.jpg". The first match starts the list, so no leading
                ' comma is written.
                Dim scene2read As String = ""
                For i As Integer = 0 To t.NoOfPanos - 1
                    If Not t.GetPanoAt(i).IsMap Then
                        If scene2read = "" Then
                            scene2read = t.GetPanoAt(i).ImageFile
                        Else
                            scene2read &= "," & t.GetPanoAt(i).ImageFile
                        End If
                    End If
                Next
                psw.WriteLine("<param name=preload     value=""" & scene2read & """>")
            End If
            psw.WriteLine("<param name=cursor      value=""move"">")
            psw.WriteLine("<param name=bar_x       value=""50"">")
            psw.WriteLine("<param name=bar_y       value=""75"">")
            ' The progress bar spans the applet minus 50 pixels on each side, matching a bar_x of
            ' 50; for example, a w of 400 gives a width of 300.
            psw.WriteLine("<param name=bar_width   value=""" & CStr(CInt(w) - 100) & """>")
            psw.WriteLine("<param name=bar_height  value=""10"">")
            psw.WriteLine("<param name=barcolor    value=""587092"">")

            'first write all maps as frameobjects
            If bWriteAllPanos Then
                ' Numbers the non-map panos 0, 1, 2 in tour order and skips maps, so for map, A, B
                ' this gives A=0 and B=1. The scene loop below uses the same order and filter, so
                ' pano0, pano1 in the page match these numbers, which the file parameter and
                ' hotspot links use. Maps are written inside this loop, and scenes only after it
                ' has numbered every non-map pano.
                Dim iPano As Integer = 0
                For j As Integer = 0 To t.NoOfPanos - 1
                    If t.GetPanoAt(j).IsMap Then
                        WriteMapAsFrameObject(psw, t.GetPanoAt(j))
                    Else
                        t.GetPanoAt(j).PanoID = iPano
                        iPano += 1
                    End If
                Next
                ' Starts the viewer at the first pano's number when one is set; otherwise it uses
                ' pano 0, the first non-map pano in tour order.
                If t.IDOfFirstPano <> "" Then
                    psw.WriteLine("<param name=file    value=""ptviewer:" & t.GetPano(t.IDOfFirstPano).PanoID.ToString & """>")
                Else
                    psw.WriteLine("<param name=file    value=""ptviewer:0"">")
                End If
                'Then write all scenes
                For k As Integer = 0 To t.NoOfPanos - 1
                    If Not t.GetPanoAt(k).IsMap Then
                        WriteScene(psw, t.GetPanoAt(k))
                    End If
                Next
            Else
                ' A single scene becomes pano0 and the start file. When curPano names a map, only
                ' the applet frame and the general parameters are written.
                If Not p.IsMap Then
                    p.PanoID = 0
                    psw.WriteLine("<param name=file    value=""ptviewer:0"">")
                    WriteScene(psw, p)
                End If
            End If
            psw.WriteLine("  </APPLET>")
            psw.WriteLine("</body></html>")

            'Close stream
            psw.Close()

        Catch myError As Exception
            ' The writer is closed here so the partly written file is not left open.
            frmJATCMain.ReportLog.ShowError("Could not create " & sHTMLFile)
            If psw IsNot Nothing Then psw.Close()
            psw = Nothing
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Writes a map as the viewer frame: position and size come from the general viewer settings,
    ''' and the map image serves as both the frame and the wait image. Each map hotspot becomes a
    ''' static shotspot; when ApplyCompass is set, each hotspot also gets a compass applet with the
    ''' same index i.
    ''' </summary>
    Public Shared Sub WriteMapAsFrameObject(ByRef pSW As System.IO.StreamWriter, ByVal p As Pano_2)
        Try
            'Write map to applet
            frmJATCMain.ReportLog.Append("Writing map: " & p.ID)
            pSW.WriteLine("<param name=view_x	    value=""" & p.Parent.Settings.General.ViewerX & """>")
            pSW.WriteLine("<param name=view_y	    value=""" & p.Parent.Settings.General.ViewerY & """>")
            pSW.WriteLine("<param name=view_width	value=""" & p.Parent.Settings.General.ViewerWidth & """>")
            pSW.WriteLine("<param name=view_height	value=""" & p.Parent.Settings.General.ViewerHeight & """>")
            pSW.WriteLine("<param name=frame	    value=""" & p.ImageFile & """>")
            pSW.WriteLine("<param name=wait	        value=""" & p.ImageFile & """>")
            pSW.WriteLine("<!-- shotspots for map -->")
            For i As Integer = 0 To p.NoOfHotspots - 1
                WriteHotspot(pSW, p, i, True)
            Next
            'check if we should apply a compass to the map
            If p.Parent.Settings.PTV.HSMap.ApplyCompass Then
                pSW.WriteLine("<!-- compass applets for map -->")
                'Check if we should add the pano-marker
                Dim sCompassImg = p.Parent.Settings.PTV.HSMap.CompassImg
                For i As Integer = 0 To p.NoOfHotspots - 1
                    WriteCompassApplet(pSW, p, i, sCompassImg)
                Next
            End If

        Catch myError As Exception
            frmJATCMain.ReportLog.ShowError(myError.Message & vbCrLf & myError.StackTrace.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Places compass applet i at the first point of hotspot i's shape. CStr follows the current
    ''' culture, so a declination written as 12,5 in a comma locale is rewritten as 12.5 before it
    ''' goes into the page.
    ''' </summary>
    Public Shared Sub WriteCompassApplet(ByRef pSW As System.IO.StreamWriter, ByVal p As Pano_2, ByVal i As Integer, ByVal sCompassImg As String)
        Dim s As String
        Dim pt As Point

        Try
            s = "<param name=applet" & i
            pt = p.GetHotspot(i).Shape.Item(0)
            s &= " value=""{compass_x=" & pt.X & "}{compass_y=" & pt.Y & "}"
            s &= "{code=ptcompass.class}{compass_map=" & sCompassImg & "}"
            s &= "{compass_pan=" & CStr(p.CompassDeclination).Replace(",", ".") & "}"">"
            pSW.WriteLine(s)

        Catch myError As Exception
            frmJATCMain.ReportLog.ShowError(myError.Message & vbCrLf & myError.StackTrace.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes one panoN parameter whose value stays open across many lines. The opening quote
    ''' follows value= here, and the closing quote and bracket come only at the end, so every write
    ''' in between lands inside that attribute.
    ''' </summary>
    Public Shared Sub WriteScene(ByRef pSW As System.IO.StreamWriter, ByVal p As Pano_2)
        Dim hotspotID As Integer

        Try
            frmJATCMain.ReportLog.Append("Writing scene: " & p.ID)
            pSW.WriteLine("<!-- pano_" & p.ID & "-->")
            'write image data for the current pano
            pSW.WriteLine("<PARAM name=pano" & p.PanoID.ToString & "   value=""{file= " & p.ImageFile & "}")
            If p.Parent.HasMap Then
                'Get the id of a set hotspot to show
                hotspotID = p.Parent.GetMap.FindHotspotByLinkTarget(p.ID)
                If hotspotID <> -1 Then
                    pSW.WriteLine("{inits=ptviewer:startApplet(" & hotspotID.ToString & ");")
                    'write initial show-hide-scripting of map
                    For k As Integer = 0 To p.Parent.GetMap.NoOfHotspots - 1
                        If k = hotspotID Then
                            pSW.WriteLine("HideSHSImage(" & k.ToString & ");")
                        Else
                            pSW.WriteLine("ShowSHSImage(" & k.ToString & ");")
                        End If
                    Next
                    pSW.WriteLine("}")
                End If
            End If
            If p.Autopath Then
                pSW.WriteLine("{auto=" & p.AutopathMovement.ToString.Replace(",", ".") & "}")
            End If
            ' Culture-formatted numbers get their decimal comma swapped for a dot, so a pan of
            ' 12,5 becomes 12.5 for the applet.
            pSW.WriteLine("{pan=" & CStr(p.Pan).Replace(",", ".") & "}")
            pSW.WriteLine("{tilt=" & CStr(p.Tilt).Replace(",", ".") & "}")
            pSW.WriteLine("{fov=" & CStr(p.FOV).Replace(",", ".") & "}")
            pSW.WriteLine("{fovmax=" & CStr(p.maxFOV).Replace(",", ".") & "}")
            pSW.WriteLine("{fovmin=" & CStr(p.minFOV).Replace(",", ".") & "}")
            pSW.WriteLine("<!-- hotspots -->")
            'write static hotspot to the current pano
            'write dynamic hotspots in start-page
            For i As Integer = 0 To p.NoOfHotspots - 1
                WriteHotspot(pSW, p, i, False)
            Next
            ' At most one cap is written per scene, and the tour-wide flat image takes precedence
            ' over the scene's own.
            If p.Parent.FlatImage IsNot Nothing Then
                WriteCap(pSW, p, p.Parent.FlatImage)
            Else
                'Or add hotspot that is local to current tour if it does not exist...
                If p.FlatImage IsNot Nothing Then WriteCap(pSW, p, p.FlatImage)
            End If
            pSW.WriteLine(""">")

        Catch myError As Exception
            frmJATCMain.ReportLog.ShowError(myError.Message & vbCrLf & myError.StackTrace.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes hotspot i of p, chosen by bStatic: either as a static shotspot parameter, which maps
    ''' use, or as a dynamic entry inside a pano value, which scenes use.
    ''' </summary>
    Public Shared Sub WriteHotspot(ByRef pSW As System.IO.StreamWriter, ByVal p As Pano_2, ByVal i As Integer, ByVal bStatic As Boolean)
        Dim sImgHS As String, sHSColor As String, sHS As String, mpHS As Point, sLinkedTarget As String
        Dim mpFullImg As Bitmap, psizeFullImg As Size

        Try
            'Get the hotspot image and hotspot color
            If Not p.GetHotspot(i).UseDefaultImage Then
                sImgHS = p.GetHotspot(i).HSImage.BaseImg
                sHSColor = p.GetHotspot(i).HSImage.BaseColorHex
            ElseIf p.IsMap Then
                sImgHS = p.Parent.MapHotspotImageDefault.BaseImg
                sHSColor = p.Parent.MapHotspotImageDefault.BaseColorHex
            Else
                sImgHS = p.Parent.HotspotImageDefault.BaseImg
                sHSColor = p.Parent.HotspotImageDefault.BaseColorHex
            End If
            'get the size of the hotspot-image
            mpFullImg = New Bitmap(System.IO.Path.Combine(p.Parent.Settings.General.Basedir, sImgHS))
            psizeFullImg = mpFullImg.Size
            mpFullImg.Dispose()
            'Write the pano to main html-file...
            If bStatic Then
                sHS = "<param name=shotspot" & i & " value="""
            Else
                sHS = "{hotspot" & i & "="
            End If

            ' Only a one-point shape gets coordinates. The point is the top-left corner, and a and
            ' b are the far corner taken from the image size; for example, point (100,50) with a
            ' 32x16 image gives x100 y50 a132 b66.
            If p.GetHotspot(i).Shape.Count = 1 Then
                'Write label of hotspot
                mpHS = p.GetHotspot(i).Shape.Item(0)
                sHS &= " x" & mpHS.X & " y" & mpHS.Y & " a" & (psizeFullImg.Width + mpHS.X) & " b" & (psizeFullImg.Height + mpHS.Y)
                sHS &= " q"
                sHS &= " i'" & sImgHS & "'"
                If p.GetHotspot(i).Titel <> "" Then
                    sHS &= " n'" & p.GetHotspot(i).Titel & "'"
                End If
                'Write action of hotspot
                If p.GetHotspot(i).Action = Hotspot_2.HotspotAction.loadpano Then
                    ' An empty link target writes no u'' action, so the hotspot is shown but loads
                    ' nothing. Otherwise the link uses the PanoID set by WriteMainHTML.
                    sLinkedTarget = p.GetHotspot(i).LinkedPano
                    If sLinkedTarget = "" Then
                    Else
                        sHS &= " u'ptviewer:newPanoFromList(" & p.Parent.GetPano(sLinkedTarget).PanoID & ")'"
                    End If
                ElseIf p.GetHotspot(i).Action = Hotspot_2.HotspotAction.open Then
                    ' An open action writes the linked file as the URL and the target as the frame
                    ' name after t.
                    Dim sTarget, sFile As String
                    sTarget = p.GetHotspot(i).Target
                    sFile = p.GetHotspot(i).LinkedFile
                    sHS &= " u'" & sFile & "' t'" & sTarget & "'"
                End If
            Else
                ' ...  more complex shape
            End If
            If bStatic Then
                sHS &= """>"
            Else
                sHS &= "}"
            End If
            pSW.WriteLine(sHS)
        Catch myError As Exception
            frmJATCMain.ReportLog.ShowError(myError.Message & vbCrLf & myError.StackTrace.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the flat nadir image as one extra dynamic hotspot of the scene, numbered NoOfHotspots
    ''' so it follows hotspots 0 to NoOfHotspots-1; with 3 hotspots it becomes hotspot3. Without
    ''' pFlatImage, the scene's own flat image is used.
    ''' </summary>
    Public Shared Sub WriteCap(ByVal psw As IO.StreamWriter, ByVal p As Pano_2, Optional ByVal pFlatImage As FlatImage = Nothing)
        Dim mpFullImg As Bitmap, sizeFullImg As Size, mpHS As Point, sHS As String, sHSFullImg As String
        Dim sLinkedTarget As String

        Try
            If pFlatImage Is Nothing Then
                pFlatImage = p.FlatImage
            End If
            sHSFullImg = pFlatImage.NadirFile
            'get the size of the hotspot-image
            mpFullImg = New Bitmap(System.IO.Path.Combine(p.Parent.Settings.General.Basedir, sHSFullImg))
            sizeFullImg = mpFullImg.Size
            mpFullImg.Dispose()
            'Write label of hotspot
            sHS = "{hotspot" & p.NoOfHotspots & "="
            ' Maps a pan of -180..180 and a tilt of 90..-90 onto 0..100 across and down, so pan 0
            ' and tilt -90 give X50 Y100. Assigning to the integer Point fields rounds the result.
            mpHS.X = ((pFlatImage.Pan + 180.0F) / 3.6)
            mpHS.Y = ((90.0F - pFlatImage.Tilt) / 1.8)
            sHS &= " X" & mpHS.X & " Y" & mpHS.Y
            sHS &= " q"
            sHS &= " i'" & sHSFullImg & "'"
            'Write the action of hotspot
            If pFlatImage.Action = FlatImage.LinkAction.loadpano Then
                sLinkedTarget = pFlatImage.LinkedPano
                If sLinkedTarget = "" Then
                Else
                    sHS &= " u'ptviewer:newPanoFromList(" & p.Parent.GetPano(sLinkedTarget).PanoID & ")'"
                End If
            ElseIf pFlatImage.Action = FlatImage.LinkAction.open Then
                Dim sFile As String
                sFile = pFlatImage.LinkedFile
                sHS &= " u'" & sFile & "'"
            End If
            sHS &= "}"
            psw.WriteLine(sHS)

        Catch myError As Exception
            frmJATCMain.ReportLog.ShowError(myError.Message & vbCrLf & myError.StackTrace.ToString)
        End Try
    End Sub
End Class
