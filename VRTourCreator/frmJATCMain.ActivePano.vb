' Keeps the editor's pano and hotspot controls in step with the tour model held in MyTour and
' CurrentPano. SetActivePano, called with an index or an ID, first loads the pano onto the display
' canvas. It then fills only the selected main tab: pano properties, map placement and ADR images
' on "tabpano", or the nadir cap image and its link on "tabnadirlayer". From "tabpano" it passes
' to SetActiveHotspot, which sets CurrentHSID, rebuilds the hotspot comboboxes, enables drawing
' tools by output format and calls SetActiveHotspot_LoadHotspotImages. The small event handlers
' write single edits back to the model or set the canvas cursor mode, and they share the state
' that SetActivePano fills.
Imports System.IO

Partial Public Class frmJATCMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Blank or whitespace-only text is rejected by restoring the stored title into the box. The
    ''' last assignment then stores the trimmed box text in both branches, so the stored title
    ''' always equals the trimmed text shown.
    ''' </summary>
    Private Sub txlTitel_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        ' With no tour loaded there is nothing to store the title in, so the edit is ignored.
        If MyTour Is Nothing Then Exit Sub
        If txlTitel.Text.Trim <> "" Then
            MyTour.Settings.General.TourTitle = txlTitel.Text.Trim
        Else
            txlTitel.Text = MyTour.Settings.General.TourTitle
        End If
        MyTour.Settings.General.TourTitle = txlTitel.Text.Trim 'Tite of tour
    End Sub

    ''' <summary>
    ''' Besides user clicks, this also runs when SetActivePano sets chkAutoMovement.Checked and the
    ''' state changes, so gbxAutoMove.Enabled is set here at that point as well.
    ''' </summary>
    Private Sub chkAutoMovement_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoMovement.CheckStateChanged
        gbxAutoMove.Enabled = chkAutoMovement.Checked
        ' The model is only written while a pano is selected; otherwise only the group box follows
        ' the checkbox.
        If CurrentPanoID <> "" Then
            CurrentPano.Autopath = chkAutoMovement.Checked 'Pano is part of an autopath
        End If
    End Sub

    ''' <summary>
    ''' The cross cursor puts the canvas into drawing mode. Unlike the point tool, the polygon tool
    ''' also switches the pano tab control to index 1.
    ''' </summary>
    Private Sub tolDrawPoly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tolDrawPoly.Click
        Me.Cursor = Cursors.Cross 'Change mouse cursor to cross
        TabControlPano.SelectedIndex = 1 'swith to tab HSeditor
        ' Emptying the point list makes the new shape start with no points, so points left from an
        ' earlier unfinished shape are not joined to it.
        If Not (ptlist Is Nothing) Then ptlist.Clear() 'Clear the list of selected points
    End Sub

    ''' <summary>
    ''' Unlike the polygon and rectangle tools, the point tool does not switch tabs; only the
    ''' tooltip changes with the format.
    ''' </summary>
    Private Sub tolDrawPoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tolDrawPoint.Click
        Me.Cursor = Cursors.Cross 'Change mouse cursor to cross
        If radSPIV.Checked Then 'Special case: if SPIV next hotspot is always an image hotspot?
            ToolTip1.SetToolTip(tolDrawPoint, "click for center, hold mousebutton pressed and move cursor for setting size of hs image")
        Else 'all other formats: add hotspot with tolDrawpoint
            ToolTip1.SetToolTip(tolDrawPoint, "click for center of hs")
        End If
        If Not (ptlist Is Nothing) Then ptlist.Clear() 'Clear the list of selected points
    End Sub

    ''' <summary>
    ''' Behaves like the polygon tool: cross cursor, tab index 1, empty point list.
    ''' </summary>
    Private Sub tolDrawRect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tolDrawRect.Click
        Me.Cursor = Cursors.Cross 'Change mouse cursor to cross
        TabControlPano.SelectedIndex = 1 'swith to tab HSeditor
        If Not (ptlist Is Nothing) Then ptlist.Clear() 'Clear the list of selected points
    End Sub

    ''' <summary>
    ''' Pan mode only changes the cursor, so any points already collected in ptlist are kept.
    ''' </summary>
    Private Sub tolPan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tolPan.Click
        Me.Cursor = Cursors.Hand 'Change mouse cursor to pan
    End Sub

    ''' <summary>
    ''' Only radLinkToHTML's event is handled, but radLinkToPano's state is read as well, so the
    ''' three controls mirror the pair of radios.
    ''' </summary>
    Private Sub radLinkToHTML_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radLinkToHTML.CheckedChanged

        cbxLinkDestPano.Enabled = radLinkToPano.Checked 'If radio ButtonHS links to pano activate combobox with paano selection
        txlLinkHTMLDest.Enabled = radLinkToHTML.Checked
        txlHSLinkTarget.Enabled = radLinkToHTML.Checked 'Target of the link (frame, window later..)
        ' The hotspot's Action is written only while a hotspot is selected (CurrentHSID not
        ' negative): loadpano for a pano link, open otherwise. SetActiveHotspot sets CurrentHSID
        ' before it sets these radios, so a change of check state there also rewrites Action
        ' through this handler.
        If CurrentHSID > -1 Then
            If radLinkToPano.Checked = True Then
                CurrentPano.GetHotspot(CurrentHSID).Action = Hotspot_2.HotspotAction.loadpano
            Else
                CurrentPano.GetHotspot(CurrentHSID).Action = Hotspot_2.HotspotAction.open
            End If
        End If
    End Sub

    ''' <summary>
    ''' The pano title is stored untrimmed and may be empty, unlike the tour title.
    ''' </summary>
    Private Sub txlPanoTitel_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txlPanoTitel.Leave
        If CurrentPanoID <> "" Then
            CurrentPano.Titel = txlPanoTitel.Text 'Tite of pano
        End If
    End Sub

    'int : id of pano in the pano collection.
    Private Sub SetActivePano(ByVal i As Integer, Optional ByVal iHotspotIndex As Integer = 0)

        ' Turns the collection index into the pano's ID. Any exception falls back to
        ' SetActivePano(""), which drops iHotspotIndex and clears the pano or nadir controls of
        ' the selected tab.
        Try
            SetActivePano(MyTour.GetPanoAt(i).ID, iHotspotIndex)
        Catch ex As Exception
            SetActivePano("")
        End Try

    End Sub

    'string : unique pano id
    Private Sub SetActivePano(ByVal sName As String, Optional ByVal iHotspotIndex As Integer = 0)

        ' Holds the compass declination while it is converted to the display range.
        Dim value As Single
        'Reset pano specific controls
        If sName <> "" Then
            ' If the image cannot be shown, the error is reported and the hotspot selection is
            ' cleared. The method then returns before any tab controls are touched, so they still
            ' show the previous pano.
            Try
                CtrlPanoDisplay.SetContent(MyTour.GetPano(sName)) 'Load image of the current pano on the canvas
                CtrlPanoDisplay.Refresh() 'refresh canvas
            Catch ex As Exception
                ReportLog.ShowError("Error loading image from:" & vbCrLf & MyTour.GetPano(sName).ImageFile)
                SetActiveHotspot(-1)
                Exit Sub
            End Try
        End If

        'Set Controls in the TabpanoImage
        Select Case TabControl1.SelectedTab.Name.ToLower
            ' Only the controls of the main tab that is currently selected are filled. "tabppano"
            ' and any other tab get nothing beyond the canvas load above.
            Case "tabpano"
                Try
                    ' With no pano, the whole pano page and the delete button are disabled and the
                    ' hotspot selection is cleared.
                    If sName = "" Then
                        TabPanoPano.Enabled = False
                        btnDel.Enabled = False
                        SetActiveHotspot(-1)
                        Exit Sub
                    End If

                    TabPanoPano.Enabled = True
                    btnDel.Enabled = True

                    ' Map panos have no camera, FOV, auto movement, declination or ADR settings.
                    ' For ordinary panos the declination is editable only when the tour has a map.
                    If MyTour.GetPano(sName).IsMap Then 'current pano is map
                        'Disable controls 
                        txlCameraPan.Enabled = False
                        txlCameraTilt.Enabled = False
                        txlFOV.Enabled = False
                        txlminFOV.Enabled = False
                        txlmaxFOV.Enabled = False
                        gbxAutoMove.Enabled = False
                        txtCompassDeclination.Enabled = False
                        TabPanoADR.Enabled = False
                    Else
                        'Enable controls 
                        txlCameraPan.Enabled = True
                        txlCameraTilt.Enabled = True
                        txlFOV.Enabled = True
                        txlminFOV.Enabled = True
                        txlmaxFOV.Enabled = True
                        gbxAutoMove.Enabled = True
                        If MyTour.HasMap Then
                            txtCompassDeclination.Enabled = True
                        Else
                            txtCompassDeclination.Enabled = False
                        End If
                        TabPanoADR.Enabled = True
                    End If

                    ' The controls are filled from CurrentPano, not from the pano looked up by
                    ' sName. Numbers are converted to text implicitly.
                    txlCameraPan.Text = CurrentPano.CameraPan 'Initial Camera Pan of the pano for JKL file
                    txlCameraTilt.Text = CurrentPano.CameraTilt 'Initial Camera Tilt of the pano for JKL file
                    txlFOV.Text = CurrentPano.FOV 'Initial FOV of the pano for JKL file
                    txlmaxFOV.Text = CurrentPano.maxFOV 'Maximum FOV of the pano for JKL file (limit zoomin)
                    txlminFOV.Text = CurrentPano.minFOV 'Minimum FOV of the pano for JKL file (limit zoomout)

                    ' When this changes the check state it raises
                    ' chkAutoMovement_CheckStateChanged, which sets gbxAutoMove.Enabled from the
                    ' checkbox.
                    chkAutoMovement.Checked = CurrentPano.Autopath 'Pano is element of an autopath
                    txlMoveAmount.Text = CurrentPano.AutopathMovement 'Value in Degrees for to pan in for slideshow
                    cbxMoveDir.Text = CurrentPano.AutopathMovementDir.ToString 'left or right

                    txlPanoTitel.Text = CurrentPano.Titel
                    txtDescription.Text = CurrentPano.Description
                    ' Any projection other than panoSphere is shown as cylindrical.
                    If CurrentPano.Projection = Pano_2.ProjectionType.panoSphere Then
                        radEquirect.Checked = True
                    Else
                        radCylindrical.Checked = True
                    End If

                    'Vertical field of view of the pano; default depends on the projection
                    If CurrentPano.VFOV = 0 Then
                        ' A stored VFOV of 0 counts as unset. The box then shows 90 for
                        ' equirectangular and 85 for cylindrical, and the model itself is not
                        ' changed here.
                        If radEquirect.Checked Then
                            txtVFOV.Text = 90
                        Else
                            txtVFOV.Text = 85
                        End If
                    Else
                        txtVFOV.Text = CurrentPano.VFOV
                    End If

                    'Set compassdeclination and convert to -180 to 180 range for SPiV
                    value = CurrentPano.CompassDeclination
                    ' For SPIV the sign is flipped: 270 becomes 360-270 = 90, 90 becomes -90 and
                    ' 180 becomes -180. Other formats only fold values above 180: 270 becomes -90,
                    ' while 90 and 180 stay as they are. This test is exact and case-sensitive on
                    ' Settings.General.OutputFormat, unlike the map block below, which upper-cases
                    ' MyTour.OutputFormat.
                    If MyTour.Settings.General.OutputFormat = "SPIV" Then
                        If value > 180 Then
                            value = 360 - value
                        Else
                            value = value * -1
                        End If
                    Else
                        If value > 180 Then value = value - 360
                    End If
                    txtCompassDeclination.Text = value

                    'Pano is first loaded pano at the beginning of the Tour
                    If MyTour.IDOfFirstPano = CurrentPanoID Then
                        ' The start-pano check compares the tour's first pano ID with
                        ' CurrentPanoID, not with sName.
                        chkLoadFirst.Checked = True
                    Else
                        chkLoadFirst.Checked = False
                    End If

                    'Set active hotspot 
                    'NumberOfHotspots=0 when pano is loaded first time?
                    If CurrentPano.NoOfHotspots < 1 Then
                        ' With no hotspots, -1 disables the hotspot page. Otherwise the requested
                        ' index is used, and the default 0 is the first hotspot. An index past the
                        ' last hotspot makes the combobox selection in SetActiveHotspot throw,
                        ' which is reported there after CurrentHSID has already been set.
                        SetActiveHotspot(-1)
                    Else
                        SetActiveHotspot(iHotspotIndex)
                    End If

                    'Intialize values for the map
                    If MyTour.HasMap Then
                        ' IVP, IVPPRO and FPP share the same two text boxes. For any other output
                        ' format these boxes keep their previous text.
                        If MyTour.OutputFormat.ToUpper = "IVP" Or MyTour.OutputFormat.ToUpper = "IVPPRO" Then
                            ' The formats are compared case-insensitively here. For any other
                            ' format the boxes keep their previous text.
                            txtMapPosIVP_X.Text = MyTour.GetMap.MapPositionIVP.X
                            txtMapPosIVP_Y.Text = MyTour.GetMap.MapPositionIVP.Y
                        ElseIf MyTour.OutputFormat.ToUpper = "FPP" Then
                            txtMapPosIVP_X.Text = MyTour.GetMap.MapPositionFPP.X
                            txtMapPosIVP_Y.Text = MyTour.GetMap.MapPositionFPP.Y
                        End If

                        ' The viewer geometry is tour-wide (Settings.General), so every pano shows
                        ' the same values. They are filled only when the tour has a map.
                        txtPTVViewer_Height.Text = MyTour.Settings.General.ViewerHeight
                        txtPTVViewer_Width.Text = MyTour.Settings.General.ViewerWidth
                        txtPTVViewer_Top.Text = MyTour.Settings.General.ViewerY
                        txtPTVViewer_Left.Text = MyTour.Settings.General.ViewerX

                        ' MapPositionSPiV numbers a 3 by 3 grid row by row from the top left: 1 to
                        ' 3 is the top row, 4 to 6 the middle and 7 to 9 the bottom. Any other
                        ' value (a new map has 0) shows no cell.
                        Select Case MyTour.GetMap.MapPositionSPiV
                            Case 1 : radLeftTop.Checked = True
                            Case 2 : radCenterTop.Checked = True
                            Case 3 : radRightTop.Checked = True
                            Case 4 : radLeftCenter.Checked = True
                            Case 5 : radCenterCenter.Checked = True
                            Case 6 : radRightCenter.Checked = True
                            Case 7 : radLeftBottom.Checked = True
                            Case 8 : radCenterBottom.Checked = True
                            Case 9 : radRightBottom.Checked = True
                            Case Else
                                ' Unchecks every radio button in the group box so that no cell
                                ' stays selected from the previous pano.
                                For Each c As Control In gBoxMapPos.Controls
                                    If TypeOf c Is RadioButton Then CType(c, RadioButton).Checked = False
                                Next
                        End Select

                        ' The map alpha is stored per pano, while the map position above is stored
                        ' per tour.
                        txtMapAlphaValue.Text = CurrentPano.MapAlphaValue.ToString
                    End If
                    'ADR params
                    chkApplyADR.Checked = CurrentPano.ApplyADR
                    txtADRMax.Text = CurrentPano.ADRMax
                    txtADRMin.Text = CurrentPano.ADRMin
                    txtADRMaxStep.Text = CurrentPano.ADRMaxStep
                    txtADRStepIncrease.Text = CurrentPano.ADRStepincrease
                    ' The contrast slider is reset to 10 on every pano switch; it is not read from
                    ' the pano.
                    tBarContrast.Value = 10
                    cbxADRDistribution.Text = CurrentPano.ADRDistribution
                    cbxADRSpots.Text = CurrentPano.ADRSpots
                    chkAutoBlendMask.Checked = CurrentPano.ADRAutoMask
                    Dim imgpath As String = ""
                    imgpath = CurrentPano.ADRDarkImageFilename
                    If imgpath <> "" Then

                        ' The dark image path is relative to the tour's Basedir. A missing or
                        ' unreadable file throws here, and the outer Catch reports it, leaving the
                        ' mask picture box unchanged.
                        Dim imgDarkImage As New Bitmap(Path.Combine(MyTour.Settings.General.Basedir, imgpath))
                        PicBoxADRDarkImage.Image = imgDarkImage
                        imgpath = CurrentPano.ADRMaskImageFilename
                        ' A mask file already on disk is used if it exists. Otherwise a mask is
                        ' calculated from the dark image, and either way m_ADRMask holds the
                        ' result in memory.
                        If File.Exists(Path.Combine(MyTour.Settings.General.Basedir, imgpath)) Then
                            ' A copy, so "save blend mask" can write back to this file.
                            Using maskFile As New Bitmap(Path.Combine(MyTour.Settings.General.Basedir, imgpath))
                                m_ADRMask = New Bitmap(maskFile)
                            End Using
                        Else
                            'Create a ADR mask with default settings
                            Dim ImgProc As New ImageProcessor
                            ' The calculated default mask is only kept in m_ADRMask and shown;
                            ' nothing is written to disk here.
                            m_ADRMask = ImgProc.CalculateADRMask(imgDarkImage)
                        End If

                        PicBoxADRMask.Image = m_ADRMask
                    Else
                        ' With no dark image both previews are cleared, but m_ADRMask keeps
                        ' whatever bitmap it held before.
                        PicBoxADRMask.Image = Nothing
                        PicBoxADRDarkImage.Image = Nothing
                    End If


                Catch ex As Exception
                    ' Any failure in this tab is reported with its stack trace. Controls filled
                    ' before the failure keep their new values, and the rest keep the previous
                    ' pano's.
                    ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
                End Try
                'Set Controls in the Nadir Layer
            Case "tabnadirlayer"
                ' Fills the nadir cap controls from the tour's flat image if there is one,
                ' otherwise from the pano's own.
                Try
                    Dim ImageFilename As String
                    Dim NadirImage As FlatImage

                    'Reset
                    If Not m_FlatImage Is Nothing Then
                        ' The previous cap bitmap is released before any exit path. An early
                        ' return or a failed load therefore leaves m_FlatImage as Nothing.
                        m_FlatImage.Dispose()
                        m_FlatImage = Nothing
                    End If

                    'No pano active
                    If sName = "" Then
                        btnRemoveCapImage.Enabled = False
                        gBoxNadirCap.Enabled = False
                        Exit Sub
                    End If

                    'Flatimage is deleted => no image left in the list
                    If (MyTour.FlatImage Is Nothing) Then 'no nadirbox image loaded
                        ' Only when the tour has no flat image is the pano's own flat image used.
                        ' With neither, the cap controls are cleared and disabled, and only the
                        ' load button may stay usable.
                        If (CurrentPano.FlatImage Is Nothing) Then 'no pano nadirbox image loaded
                            btnRemoveCapImage.Enabled = False
                            gBoxNadirCap.Enabled = False
                            PicBoxCap.Refresh() 'to delete the previously displayed image
                            txtLinkNadirHTML.Text = ""
                            cbxLinkNadirPano.SelectedItem = "-----"
                            ' Map panos can never get a cap image, so loading stays disabled for
                            ' them.
                            If CurrentPano.IsMap Then btnLoadCapImage.Enabled = False Else btnLoadCapImage.Enabled = True
                            Exit Sub
                        End If
                        'file on harddisk referenced in the flatimage of the pano
                        ImageFilename = Path.Combine(MyTour.Settings.General.Basedir, CurrentPano.FlatImage.NadirFile)
                        NadirImage = CurrentPano.FlatImage
                    Else
                        'nadir file from the collection
                        ImageFilename = Path.Combine(MyTour.Settings.General.Basedir, MyTour.FlatImage.NadirFile)
                        NadirImage = MyTour.FlatImage
                    End If

                    Try
                        ' If the file cannot be opened, the link and position controls are not
                        ' updated and m_FlatImage stays Nothing.
                        m_FlatImage = New Bitmap(ImageFilename)
                    Catch ex As Exception
                        ReportLog.ShowError("Error loading image" & vbCrLf & ImageFilename)
                        Exit Sub
                    End Try

                    With NadirImage
                        ' Both loadpano and showmap are shown as a pano link, with "-----" when no
                        ' pano is named. Every other action is shown as an HTML link using
                        ' LinkedFile.
                        If .Action = FlatImage.LinkAction.loadpano Or .Action = FlatImage.LinkAction.showmap Then 'New SPIV support
                            If .LinkedPano <> "" Then
                                cbxLinkNadirPano.SelectedItem = .LinkedPano
                                radNadirLinkToPano.Checked = True
                                cbxLinkNadirPano.Enabled = True
                            Else
                                cbxLinkNadirPano.SelectedItem = "-----"
                                radNadirLinkToPano.Checked = True
                                cbxLinkNadirPano.Enabled = True
                            End If
                        Else
                            txtLinkNadirHTML.Text = .LinkedFile
                            radNadirLinkToHTML.Checked = True
                            cbxLinkNadirPano.Enabled = False
                        End If
                        ' The cap group is enabled only after a cap image has been loaded
                        ' successfully.
                        If CurrentPano.IsMap Then btnLoadCapImage.Enabled = False Else btnLoadCapImage.Enabled = True
                        gBoxNadirCap.Enabled = True
                        txtNadirPan.Text = .Pan
                        txtNadirTilt.Text = .Tilt
                        txtNadirRoll.Text = .Roll
                        txtNadirSize.Text = .Size
                        chkKeepOriented.Checked = .KeepOriented
                    End With
                    btnRemoveCapImage.Enabled = True

                    ' Repaints the cap box now that m_FlatImage has been replaced.
                    PicBoxCap.Refresh()

                Catch ex As Exception
                    ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
                End Try
            ' Explicitly leaves for this tab; the empty Case Else has the same effect for every
            ' other tab.
            Case "tabppano"
                Exit Sub
            Case Else
        End Select

    End Sub


    'Select i'th hotspot in the pano
    Private Sub SetActiveHotspot(ByVal i As Integer)
        ' value is an Integer here, so a fractional declination is rounded when read, unlike the
        ' Single used in SetActivePano.
        Dim j, value As Integer

        Try

            ' CurrentHSID is set before anything else. Handlers raised while the controls below
            ' change, such as radLinkToHTML_CheckedChanged, therefore already see the new index,
            ' and it stays set even if a later step throws.
            CurrentHSID = i
            cbxCurrentHotspot.Items.Clear() 'Reset combobox
            cbxHSMap.Items.Clear() 'Reset combobox entries
            ' Both point lists of the shape editor are emptied so that a shape in progress is not
            ' carried over to another hotspot.
            ptlist.Clear() 'Reset array of selected points for a polyeditor
            ptlistDEG.Clear()

            ' A negative index means no hotspot is selected. btnDel is also used on the pano tab,
            ' so it is only disabled when the hotspot tab is the one showing.
            If CurrentHSID < 0 Then
                TabPanoHS.Enabled = False
                If TabControlPano.SelectedTab.Name.ToLower = "tabpanohs" Then btnDel.Enabled = False
                tolDrawPoly.Enabled = False
                tolDrawRect.Enabled = False
                tolDrawPoint.Enabled = False
                txtHSPan.Enabled = False
                txtHSTilt.Enabled = False
                txtHSSize.Enabled = False
                lblHSPan.Enabled = False
                lblHSTilt.Enabled = False
                lblHSSize.Enabled = False

                PanelPanolist.Refresh()
                PicBoxHSImageBase.Image = Nothing
                PicBoxHSImagePressed.Image = Nothing
                PicBoxHSImageHover.Image = Nothing
                panelBaseColor.Enabled = False
                panelHoverColor.Enabled = False
                panelPressedColor.Enabled = False

                PicBoxHSImageBase.Enabled = False
                PicBoxHSImageHover.Enabled = False
                PicBoxHSImagePressed.Enabled = False

                chkIsSoundHotspot.Enabled = False

                CtrlPanoDisplay.Refresh()
                Exit Sub
            End If
            If CurrentPano.NoOfHotspots > 0 Then

                ' The comboboxes list 1-based numbers while i is 0-based, so hotspot i shows as
                ' item i+1; for example, i = 0 selects the entry "1".
                For j = 1 To CurrentPano.NoOfHotspots
                    cbxCurrentHotspot.Items.Add(j) 'Initialise hotspot list
                    cbxHSMap.Items.Add(j) 'Initialise hotspot list
                Next
                cbxCurrentHotspot.SelectedIndex = i 'Focus on ith hotspot in the combobox
                ' "-----" is the placeholder entry for a hotspot that links to no pano.
                If CurrentPano.GetHotspot(i).LinkedPano <> "" Then
                    cbxLinkDestPano.SelectedItem = CurrentPano.GetHotspot(i).LinkedPano 'links to hotspot
                Else
                    cbxLinkDestPano.SelectedItem = "-----" 'no link active
                End If
                txlLinkHTMLDest.Text = CurrentPano.GetHotspot(i).LinkedFile 'URL HS link
                txlHSLinkTarget.Text = CurrentPano.GetHotspot(i).Target 'target frame/window for URL
                txlHSTitel.Text = CurrentPano.GetHotspot(i).Titel() 'Hotspot titel

                cbxHSMap.SelectedIndex = i 'Focus on the same ith hotspot in the combobox in the maptab

                TabPanoHS.Enabled = True 'enable hotspot tab
                If TabControlPano.SelectedTab.Name.ToLower = "tabpanohs" Then btnDel.Enabled = True
                If Not CurrentPano.GetHotspot(i).HasSound Then
                    'Link radios show the hotspot's own action
                    radLinkToPano.Checked = CurrentPano.GetHotspot(i).Action <> Hotspot_2.HotspotAction.open
                    radLinkToHTML.Checked = CurrentPano.GetHotspot(i).Action = Hotspot_2.HotspotAction.open

                    chkIsSoundHotspot.Checked = False
                    chkIsDirectionalSound.Checked = False

                    txtSoundAmbient.Enabled = False
                    txtSoundAmbient.Text = ""
                    txtSoundFile.Enabled = False
                    txtSoundFile.Text = ""
                    txtSoundVolume.Enabled = False
                    txtSoundVolume.Text = ""
                    txtSoundRadius.Enabled = False
                    txtSoundRadius.Text = ""
                    ' Only FPP and SPIV can turn a hotspot into a sound hotspot. For other formats
                    ' the checkbox's Enabled state is left as it was.
                    If MyTour.Settings.General.OutputFormat = "FPP" Or MyTour.Settings.General.OutputFormat = "SPIV" Then chkIsSoundHotspot.Enabled = True

                ElseIf CurrentPano.GetHotspot(i).HasSound Then
                    ' A sound hotspot shows all its sound settings only for FPP and SPIV. For
                    ' other formats the sound controls are disabled but keep their earlier text
                    ' and check states.
                    If MyTour.Settings.General.OutputFormat = "FPP" Or MyTour.Settings.General.OutputFormat = "SPIV" Then

                        chkIsSoundHotspot.Checked = True 'hs has sound is enabled
                        chkIsSoundHotspot.Enabled = True
                        chkIsDirectionalSound.Checked = CurrentPano.GetHotspot(i).SoundIsDirectional
                        chkIsDirectionalSound.Enabled = True
                        btnSelectSoundFile.Enabled = True

                        txtSoundAmbient.Enabled = True
                        txtSoundAmbient.Text = CurrentPano.GetHotspot(i).SoundAmbient.ToString
                        txtSoundFile.Enabled = True
                        txtSoundFile.Text = CurrentPano.GetHotspot(i).SoundFile.ToString
                        txtSoundVolume.Enabled = True
                        txtSoundVolume.Text = CurrentPano.GetHotspot(i).SoundVolume.ToString
                        txtSoundRadius.Enabled = True
                        txtSoundRadius.Text = CurrentPano.GetHotspot(i).SoundRadius.ToString
                    Else 'Remove sound HS. Not supported in PTB
                        chkIsSoundHotspot.Enabled = False
                        chkIsDirectionalSound.Enabled = False
                        btnSelectSoundFile.Enabled = False

                        txtSoundAmbient.Enabled = False

                        txtSoundFile.Enabled = False

                        txtSoundVolume.Enabled = False

                        txtSoundRadius.Enabled = False
                    End If
                Else
                    radLinkToPano.Checked = False
                    radLinkToHTML.Checked = True
                End If

                'Enable/disable link control
                txlLinkHTMLDest.Enabled = radLinkToHTML.Checked
                ' Done here as well because radLinkToHTML_CheckedChanged only runs when the check
                ' state actually changes.
                txlHSLinkTarget.Enabled = radLinkToHTML.Checked

                'Enable and disable buttons in the PanoEditor next to te canvas
                If MyTour.Settings.General.OutputFormat = "FPP" Then
                    ' FPP and PTV allow only point hotspots, while SPIV, IVP and IVPPRO allow
                    ' points, polygons and rectangles. Any other format string leaves the tools as
                    ' they were.
                    tolDrawPoint.Enabled = True
                    tolDrawPoly.Enabled = False
                    tolDrawRect.Enabled = False
                ElseIf MyTour.Settings.General.OutputFormat = "SPIV" Then
                    tolDrawPoint.Enabled = True
                    tolDrawPoly.Enabled = True
                    tolDrawRect.Enabled = True
                ElseIf MyTour.Settings.General.OutputFormat = "PTV" Then
                    tolDrawPoint.Enabled = True
                    tolDrawPoly.Enabled = False
                    tolDrawRect.Enabled = False
                ElseIf MyTour.Settings.General.OutputFormat = "IVP" Then
                    tolDrawPoint.Enabled = True
                    tolDrawPoly.Enabled = True
                    tolDrawRect.Enabled = True
                ElseIf MyTour.Settings.General.OutputFormat = "IVPPRO" Then
                    tolDrawPoint.Enabled = True
                    tolDrawPoly.Enabled = True
                    tolDrawRect.Enabled = True
                End If

                'TabHS
                If CurrentPano.GetHotspot(i).ShapeDEG.Count = 1 Then
                    ' Only a single-point hotspot is edited by numbers: X of its degree shape is
                    ' the pan and Y the tilt, with Radius as the size. Shapes with more points, or
                    ' none, disable these fields.
                    txtHSPan.Text = CurrentPano.GetHotspot(i).ShapeDEG.Item(0).X 'Table  X with pan and tilt value
                    txtHSTilt.Text = CurrentPano.GetHotspot(i).ShapeDEG.Item(0).Y
                    txtHSSize.Text = CurrentPano.GetHotspot(i).Radius
                    txtHSPan.Enabled = True
                    txtHSTilt.Enabled = True
                    txtHSSize.Enabled = True
                    lblHSPan.Enabled = True
                    lblHSTilt.Enabled = True
                    lblHSSize.Enabled = True
                Else
                    txtHSPan.Enabled = False
                    txtHSTilt.Enabled = False
                    txtHSSize.Enabled = False
                    lblHSPan.Enabled = False
                    lblHSTilt.Enabled = False
                    lblHSSize.Enabled = False
                End If

                'Load Hot Spot Images
                SetActiveHotspot_LoadHotspotImages(i)
                ' When the hotspot uses the default images, its colour panels and image boxes are
                ' disabled, because the images come from the tour defaults.
                chkHSImageDefaults.Checked = CurrentPano.GetHotspot(i).UseDefaultImage
                chkHSImageDefaults.Enabled = True


                panelBaseColor.Enabled = Not (chkHSImageDefaults.Checked)
                panelHoverColor.Enabled = Not (chkHSImageDefaults.Checked)
                panelPressedColor.Enabled = Not (chkHSImageDefaults.Checked)

                PicBoxHSImageBase.Enabled = Not (chkHSImageDefaults.Checked)
                PicBoxHSImageHover.Enabled = Not (chkHSImageDefaults.Checked)
                PicBoxHSImagePressed.Enabled = Not (chkHSImageDefaults.Checked)

            Else 'Disable the hotspot tab page
                TabPanoHS.Enabled = False
                tolDrawRect.Enabled = False
                tolDrawPoint.Enabled = False

                chkHSImageDefaults.Enabled = False

                PicBoxHSImageBase.Enabled = False
                PicBoxHSImageHover.Enabled = False
                PicBoxHSImagePressed.Enabled = False
            End If

            'TAB Map
            If TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" And Not CurrentHSLinkDestID = "" Then

                'Declination
                value = MyTour.GetPano(CurrentHSLinkDestID).CompassDeclination
                ' Shows the declination of the pano that the current hotspot links to. The bearing
                ' control and txtDeclination get the raw value, and txtCompassDeclination gets it
                ' converted the same way as in SetActivePano: 200 becomes 160 for SPIV and -160
                ' otherwise.
                CtrlBearing.angleValue = value
                txtDeclination.Text = value

                If MyTour.Settings.General.OutputFormat = "SPIV" Then
                    If value > 180 Then
                        value = 360 - value
                    Else
                        value *= -1
                    End If
                Else
                    If value > 180 Then value = value - 360
                End If
                ' This overwrites the value SetActivePano put in txtCompassDeclination for the
                ' current pano with the linked pano's converted value.
                txtCompassDeclination.Text = value
            End If

            'Refresh canvas and listbox
            PanelPanolist.Refresh()

            ' The canvas is repainted after CurrentHSID has changed.
            CtrlPanoDisplay.Refresh()
        Catch ex As Exception
            ' Any failure is reported here. Controls set before the failure keep their new values,
            ' and CurrentHSID keeps the new index.
            ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try

    End Sub

    'Used also by the mapEditor through setJKLProperties
    Friend Sub SetActiveHotspot_LoadHotspotImages(ByVal i As Integer)
        ' Expects i to be a valid hotspot index of CurrentPano. There is no Catch here, so errors
        ' reach the caller; from SetActiveHotspot they are reported by its handler.
        Dim BaseImg As String
        Dim PressedImg As String
        Dim HoverImg As String
        Dim BaseColor As Color
        Dim HoverColor As Color
        Dim PressedColor As Color

        ' This is to clear images which remain at editor after hotspot delete
        PicBoxHSImageBase.Image = Nothing
        PicBoxHSImagePressed.Image = Nothing
        PicBoxHSImageHover.Image = Nothing

        'In case Hs is using the tour default image
        If CurrentPano.GetHotspot(i).UseDefaultImage Then
            ' Set images and colors to default settings 
            If CurrentPano.IsMap Then
                ' Map panos take the tour's map hotspot defaults, and all other panos take the
                ' ordinary hotspot defaults.
                BaseImg = MyTour.MapHotspotImageDefault.BaseImg
                PressedImg = MyTour.MapHotspotImageDefault.PressedImg
                HoverImg = MyTour.MapHotspotImageDefault.HoverImg
                BaseColor = MyTour.MapHotspotImageDefault.BaseColor
                PressedColor = MyTour.MapHotspotImageDefault.PressedColor
                HoverColor = MyTour.MapHotspotImageDefault.HoverColor
            Else
                BaseImg = MyTour.HotspotImageDefault.BaseImg
                PressedImg = MyTour.HotspotImageDefault.PressedImg
                HoverImg = MyTour.HotspotImageDefault.HoverImg
                BaseColor = MyTour.HotspotImageDefault.BaseColor
                PressedColor = MyTour.HotspotImageDefault.PressedColor
                HoverColor = MyTour.HotspotImageDefault.HoverColor
            End If

        Else
            ' Set to HS spcific values 
            BaseImg = CurrentPano.GetHotspot(i).HSImage.BaseImg
            PressedImg = CurrentPano.GetHotspot(i).HSImage.PressedImg
            HoverImg = CurrentPano.GetHotspot(i).HSImage.HoverImg
            BaseColor = CurrentPano.GetHotspot(i).HSImage.BaseColor
            PressedColor = CurrentPano.GetHotspot(i).HSImage.PressedColor
            HoverColor = CurrentPano.GetHotspot(i).HSImage.HoverColor
        End If


        Dim imgproc As New ImageProcessor


        ' Each of the three states is handled the same way. If the file exists under Basedir, it
        ' is loaded, fitted to the picture box size and its colour is shown. Otherwise the preview
        ' is cleared and the panel turns transparent, ignoring the stored colour.
        If File.Exists(Path.Combine(MyTour.Settings.General.Basedir, BaseImg)) Then
            Dim img As Image = imgproc.FitImage(New Bitmap(Path.Combine(MyTour.Settings.General.Basedir, BaseImg)), PicBoxHSImageBase.Width, PicBoxHSImageBase.Height)
            PicBoxHSImageBase.Image = img
            panelBaseColor.BackColor = BaseColor
        Else
            PicBoxHSImageBase.Image = Nothing
            panelBaseColor.BackColor = Color.Transparent
        End If
        If File.Exists(Path.Combine(MyTour.Settings.General.Basedir, PressedImg)) Then
            Dim img As Image = imgproc.FitImage(New Bitmap(Path.Combine(MyTour.Settings.General.Basedir, PressedImg)), PicBoxHSImagePressed.Width, PicBoxHSImagePressed.Height)
            PicBoxHSImagePressed.Image = img
            panelPressedColor.BackColor = PressedColor
        Else
            PicBoxHSImagePressed.Image = Nothing
            panelPressedColor.BackColor = Color.Transparent
        End If
        If File.Exists(Path.Combine(MyTour.Settings.General.Basedir, HoverImg)) Then
            Dim img As Image = imgproc.FitImage(New Bitmap(Path.Combine(MyTour.Settings.General.Basedir, HoverImg)), PicBoxHSImageHover.Width, PicBoxHSImageHover.Height)
            PicBoxHSImageHover.Image = img
            panelHoverColor.BackColor = HoverColor
        Else
            PicBoxHSImageHover.Image = Nothing
            panelHoverColor.BackColor = Color.Transparent
        End If

    End Sub

End Class
