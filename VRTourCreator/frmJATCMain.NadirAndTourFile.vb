Partial Public Class frmJATCMain


    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets where the nadir cap links when the user picks a pano. A tour-wide flat image, when
    ''' present, takes precedence and the current pano's own flat image is left untouched; otherwise
    ''' the current pano's flat image is edited. The "-----" entry, which LoadTourFromFile puts
    ''' first in the list, clears the link. The action follows the target: a map gives showmap and
    ''' any other pano gives loadpano.
    ''' </summary>
    Private Sub cbxLinkNadirPano_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxLinkNadirPano.SelectedValueChanged
        Try

            ' Filling the combo while a tour loads raises this event; the flag keeps the displayed
            ' value from being written back into the model.
            If m_bIsLoading Then Exit Sub

            ' set flat image link pano
            If CurrentPanoID = "" Then Exit Sub

            If Not MyTour.FlatImage Is Nothing Then
                ' The placeholder is recognised by its text, not by its index, so it works
                ' wherever it sits in the list.
                If Not cbxLinkNadirPano.SelectedItem = "-----" Then
                    MyTour.FlatImage.LinkedPano = cbxLinkNadirPano.SelectedItem
                    If MyTour.GetPano(cbxLinkNadirPano.SelectedItem).IsMap Then
                        MyTour.FlatImage.Action = FlatImage.LinkAction.showmap
                    Else
                        MyTour.FlatImage.Action = FlatImage.LinkAction.loadpano
                    End If
                Else
                    MyTour.FlatImage.LinkedPano = ""
                End If
            Else
                If Not CurrentPano.FlatImage Is Nothing Then
                    If Not cbxLinkNadirPano.SelectedItem = "-----" Then
                        CurrentPano.FlatImage.LinkedPano = cbxLinkNadirPano.SelectedItem
                        ' The ID is checked to resolve to a pano only in this branch; if it does
                        ' not resolve, the link is stored and the previous Action stays.
                        If Not MyTour.GetPano(cbxLinkNadirPano.SelectedItem) Is Nothing Then
                            If MyTour.GetPano(cbxLinkNadirPano.SelectedItem).IsMap Then
                                CurrentPano.FlatImage.Action = FlatImage.LinkAction.showmap
                            Else
                                CurrentPano.FlatImage.Action = FlatImage.LinkAction.loadpano
                            End If
                        End If
                    Else
                        CurrentPano.FlatImage.LinkedPano = ""
                    End If
                End If
            End If

            ' Repaints the pano list so it reflects the changed link.
            Me.PanelPanolist.Refresh()
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the file that a nadir cap linked to HTML opens. It is written on Leave, so the model
    ''' gets the finished text once rather than on each keystroke. Precedence is the same as for the
    ''' pano link: the tour-wide flat image first, else the current pano's.
    ''' </summary>
    Private Sub txtLinkNadirHTML_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLinkNadirHTML.Leave
        Try
            If m_bIsLoading Then Exit Sub

            If CurrentPanoID = "" Then Exit Sub

            If Not MyTour.FlatImage Is Nothing Then
                MyTour.FlatImage.LinkedFile = txtLinkNadirHTML.Text
            Else
                If CurrentPano.FlatImage Is Nothing Then Exit Sub
                CurrentPano.FlatImage.LinkedFile = txtLinkNadirHTML.Text
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Unlike the other nadir setters, this writes KeepOriented into both the tour-wide and the
    ''' current pano's flat image whenever each exists, not only into the one with precedence.
    ''' </summary>
    Private Sub chkKeepOriented_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If m_bIsLoading Then Exit Sub

            If CurrentPanoID = "" Then Exit Sub

            If Not MyTour.FlatImage Is Nothing Then
                MyTour.FlatImage.KeepOriented = chkKeepOriented.Checked
            End If

            If Not CurrentPano.FlatImage Is Nothing Then
                CurrentPano.FlatImage.KeepOriented = chkKeepOriented.Checked
            End If

        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Tilt, pan, roll and size share one pattern. Nothing happens without a current pano.
    ''' Non-numeric text is ignored and left in the box while the model keeps its old value.
    ''' Otherwise the text is converted on assignment to the tour-wide flat image if there is one,
    ''' else to the current pano's.
    ''' </summary>
    Private Sub txtNadirTilt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNadirTilt.Leave
        If CurrentPanoID = "" Then Exit Sub
        If Not IsNumeric(txtNadirTilt.Text) Then Exit Sub
        If Not MyTour.FlatImage Is Nothing Then
            MyTour.FlatImage.Tilt = txtNadirTilt.Text
        Else
            If CurrentPano.FlatImage Is Nothing Then Exit Sub
            CurrentPano.FlatImage.Tilt = txtNadirTilt.Text
        End If
    End Sub

    ''' <summary>
    ''' Pan follows the same rules as tilt above.
    ''' </summary>
    Private Sub txtNadirPan_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNadirPan.Leave
        If CurrentPanoID = "" Then Exit Sub
        If Not IsNumeric(txtNadirPan.Text) Then Exit Sub
        If Not MyTour.FlatImage Is Nothing Then
            MyTour.FlatImage.Pan = txtNadirPan.Text
        Else
            If CurrentPano.FlatImage Is Nothing Then Exit Sub
            CurrentPano.FlatImage.Pan = txtNadirPan.Text
        End If
    End Sub

    ''' <summary>
    ''' Roll follows the same rules as tilt above.
    ''' </summary>
    Private Sub txtNadirRoll_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNadirRoll.Leave
        If CurrentPanoID = "" Then Exit Sub
        If Not IsNumeric(txtNadirRoll.Text) Then Exit Sub
        If Not MyTour.FlatImage Is Nothing Then
            MyTour.FlatImage.Roll = txtNadirRoll.Text
        Else
            If CurrentPano.FlatImage Is Nothing Then Exit Sub
            CurrentPano.FlatImage.Roll = txtNadirRoll.Text
        End If
    End Sub

    ''' <summary>
    ''' Size follows the same rules as tilt above.
    ''' </summary>
    Private Sub txtNadirSize_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNadirSize.Leave
        If CurrentPanoID = "" Then Exit Sub
        If Not IsNumeric(txtNadirSize.Text) Then Exit Sub
        If Not MyTour.FlatImage Is Nothing Then
            MyTour.FlatImage.Size = txtNadirSize.Text
        Else
            If CurrentPano.FlatImage Is Nothing Then Exit Sub
            CurrentPano.FlatImage.Size = txtNadirSize.Text
        End If
    End Sub

    ''' <summary>
    ''' One handler covers both radio buttons. CheckedChanged fires on this button whether it
    ''' becomes checked or unchecked, so every switch between HTML and pano lands here. The two
    ''' inputs are enabled or disabled before the current-pano check, so the form stays consistent
    ''' even with no pano selected.
    ''' </summary>
    Private Sub radNadirLinkToHTML_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNadirLinkToHTML.CheckedChanged
        Try

            Me.cbxLinkNadirPano.Enabled = radNadirLinkToPano.Checked
            Me.txtLinkNadirHTML.Enabled = radNadirLinkToHTML.Checked

            If CurrentPanoID = "" Then
                Exit Sub
            End If

            ' Linking to a pano sets loadpano without looking at the chosen target;
            ' cbxLinkNadirPano_SelectedValueChanged switches it to showmap when the target is a
            ' map.
            If Me.radNadirLinkToPano.Checked Then
                If Not MyTour.FlatImage Is Nothing Then
                    MyTour.FlatImage.Action = FlatImage.LinkAction.loadpano
                Else
                    If CurrentPano.FlatImage Is Nothing Then Exit Sub
                    CurrentPano.FlatImage.Action = FlatImage.LinkAction.loadpano
                End If
            Else
                ' Any state other than linking to a pano means linking to a file, which uses the
                ' open action.
                If Not MyTour.FlatImage Is Nothing Then
                    MyTour.FlatImage.Action = FlatImage.LinkAction.open
                Else
                    If CurrentPano.FlatImage Is Nothing Then Exit Sub
                    CurrentPano.FlatImage.Action = FlatImage.LinkAction.open
                End If
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Cylindrical panos are limited to 170 degrees of vertical field of view, while other
    ''' projections take the typed value. CInt rounds first, so "170.4" becomes 170 and is kept,
    ''' while "172.6" becomes 173 and is clamped, with the box rewritten to "170". Non-numeric text
    ''' is replaced by the projection's default, 170 for cylinder and 180 otherwise, so box and
    ''' model agree after leaving it.
    ''' </summary>
    Private Sub txtVFOV_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVFOV.Leave
        Try
            If m_bIsLoading Then Exit Sub

            If CurrentPanoID = "" Then Exit Sub
            If IsNumeric(txtVFOV.Text) Then
                If CurrentPano.Projection = Pano_2.ProjectionType.panoCylinder And CInt(txtVFOV.Text) > 170 Then
                    CurrentPano.VFOV = 170
                    txtVFOV.Text = "170"
                Else
                    CurrentPano.VFOV = CInt(txtVFOV.Text)
                End If
            Else
                If CurrentPano.Projection = Pano_2.ProjectionType.panoCylinder Then
                    txtVFOV.Text = "170"
                    CurrentPano.VFOV = 170
                Else
                    txtVFOV.Text = "180"
                    CurrentPano.VFOV = 180
                End If
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the open tour with one read from a project file and rebuilds the form from it. The
    ''' previous tour, project path and Save state are kept so that a failed read, a cancelled base
    ''' directory choice or an image that cannot be replaced can restore them. Control flows as
    ''' follows: deserialize through TourFileBinder, make sure the base directory exists, copy the
    ''' settings into the controls, then handle each pano in turn, and finally activate the first
    ''' pano. For each pano the method adds its thumbnail, puts its ID into both link combos and
    ''' rebuilds its hotspot pixel shapes.
    ''' </summary>
    Private Sub LoadTourFromFile(ByVal sFN As String)
        Try

            ' Set first, so that control events raised while fields are filled do not write back
            ' into the tour halfway through loading.
            Me.m_bIsLoading = True

            Dim old_Tour As Tour_2 = Me.MyTour
            Dim old_ProjectFile As String = m_ProjectFile
            Dim old_SaveEnabled As Boolean = Me.saveToolStripMenuItem.Enabled

            MyTour = Nothing
            MyTour = New Tour_2

            ' Cleared before reading; the pano loop below adds a picture box for each pano of
            ' whichever tour MyTour then holds.
            PanelPanolist.Controls.Clear()
            PanelPanolist.Refresh()

            Dim strFilename As String

            'read panos from file
            Dim myStream As New IO.FileStream(sFN, IO.FileMode.Open)

            Try
                Dim MyBinaryFormatter As New _
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder limits which types the stream may create. A disallowed type raises
                ' SerializationException, which is caught below like any unreadable file.
                MyBinaryFormatter.Binder = New TourFileBinder
                MyTour = CType(MyBinaryFormatter.Deserialize(myStream), Tour_2)
                ' Closed straight after reading, so the file is not held open while the dialogs
                ' below are shown.
                myStream.Close()

                ' The project path and Save are updated only after deserialization succeeded.
                m_ProjectFile = sFN

                Me.saveToolStripMenuItem.Enabled = True

                ' A file without gallery settings gets default ones, so the gallery fields read
                ' below are not Nothing.
                If MyTour.Settings.Gallery Is Nothing Then
                    MyTour.Settings.Gallery = New clsSettingsThumbGallery
                End If

            Catch ex As System.Runtime.Serialization.SerializationException
                'was used for JATC project files < 2.0
                MsgBox("Sorry, can not open file. Maybe you tried to open a JATC 1.x project file." & _
                       "This is actually not working and there is no user request for doing that.", _
                       MsgBoxStyle.Exclamation, "JATC load project")
                ' After restoring the old tour the method carries on, so the form is refilled from
                ' the previous tour.
                ReportLog.ShowError("Failed to deserialize. Reason: " & ex.Message)
                myStream.Close()
                MyTour = old_Tour
            End Try

            ' Image paths are resolved against the base directory, so a missing directory must be
            ' settled before the pano loop. The dialog starts in the project file's folder. A
            ' chosen folder is stored, and an empty selection falls back to that folder.
            If IO.Directory.Exists(MyTour.Settings.General.Basedir) = False Then
                Try
                    Me.FolderBrowserDialog1.ShowNewFolderButton = False
                    Me.FolderBrowserDialog1.Description = "Basedir does not exist!" & _
                                                            "Please select basedir." & vbNewLine & _
                                                            "(Showing directory of project file. This might be a good choice:-))"
                    Me.FolderBrowserDialog1.SelectedPath = IO.Path.GetDirectoryName(sFN)
                    If (Me.FolderBrowserDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel) Then
                        Dim strTourDir As String = Me.FolderBrowserDialog1.SelectedPath
                        If strTourDir <> "" Then
                            MyTour.Settings.General.Basedir = strTourDir
                        Else
                            MyTour.Settings.General.Basedir = IO.Path.GetDirectoryName(sFN)
                        End If
                    Else
                        ' Cancel restores the previous tour, path and Save state, and the form is
                        ' then refilled from that tour.
                        MyTour = old_Tour
                        m_ProjectFile = old_ProjectFile
                        Me.saveToolStripMenuItem.Enabled = old_SaveEnabled
                    End If
                Catch ex As Exception
                    ' If the dialog itself throws, the project file's folder becomes the base
                    ' directory without asking.
                    MyTour.Settings.General.Basedir = IO.Path.GetDirectoryName(sFN)
                    ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
                End Try
            End If

            txlTitel.Text = MyTour.Settings.General.TourTitle
            txlBaseDir.Text = MyTour.Settings.General.Basedir
            Me.ToolTip1.SetToolTip(Me.txlBaseDir, "Place all files/folder here: " & vbNewLine & txlBaseDir.Text)
            VerifyBaseDir()
            txlStartseite.Text = MyTour.Settings.General.Startpage
            txlScreen_Width.Text = MyTour.Settings.General.OutputWidth
            txlScreen_Height.Text = MyTour.Settings.General.OutputHeight

            txtGalleryHeight.Text = MyTour.Settings.Gallery.GalleryHeight.ToString
            txtAlpha.Text = MyTour.Settings.Gallery.Alpha.ToString
            cbxGalleryPosition.SelectedItem = MyTour.Settings.Gallery.Position
            txtFontName.Text = MyTour.Settings.Gallery.Font
            PanelTextColor.BackColor = MyTour.Settings.Gallery.TextColor
            PanelColor.BackColor = MyTour.Settings.Gallery.BackColor
            chkCreateThumbGallery.Checked = MyTour.Settings.Gallery.CreateGallery
            txtNavLeftImage.Text = MyTour.Settings.Gallery.NavImageLeft
            txtNavRightImage.Text = MyTour.Settings.Gallery.NavImageRight

            ' OutputFormat is compared case-insensitively. Each known format checks its radio
            ' button and sets the make-button caption. The gallery tab is enabled only for SPIV
            ' and FPP, and the ADR tab is disabled for every format. An unknown value leaves all
            ' these controls as they were.
            If MyTour.OutputFormat.ToUpper = "SPIV" Then
                radSPIV.Checked = True
                btnMakeTour.Text = "create tour for SPi-V"
                TabPanoADR.Enabled = False
                TabThumbGallery.Enabled = True
            ElseIf MyTour.OutputFormat.ToUpper = "IVP" Then
                radPurePlayer.Checked = True
                btnMakeTour.Text = "create tour for PurePlayer"
                TabPanoADR.Enabled = False
                TabThumbGallery.Enabled = False
            ElseIf MyTour.OutputFormat.ToUpper = "IVPPRO" Then
                radPurePlayerPro.Checked = True
                btnMakeTour.Text = "create tour for PurePlayerPro"
                TabPanoADR.Enabled = False
                TabThumbGallery.Enabled = False
            ElseIf MyTour.OutputFormat.ToUpper = "PTV" Then
                radPTviewer.Checked = True
                btnMakeTour.Text = "create tour for PTViewer"
                TabPanoADR.Enabled = False
                TabThumbGallery.Enabled = False
            ElseIf MyTour.OutputFormat.ToUpper = "FPP" Then
                radFPP.Checked = True
                btnMakeTour.Text = "create tour for FlashPanoramaPlayer"
                TabPanoADR.Enabled = False
                TabThumbGallery.Enabled = True
            End If

            ' Both link combos start with the "-----" placeholder at index 0, which the nadir link
            ' handler treats as no link, and then get every pano ID in tour order.
            cbxLinkDestPano.Items.Clear()
            cbxLinkNadirPano.Items.Clear()
            cbxLinkDestPano.Items.Add("-----")
            cbxLinkNadirPano.Items.Add("-----")

            Dim i As Integer
            Dim j As Integer

            'iterate through all panos (load images)
            For i = 0 To MyTour.NoOfPanos - 1

                'load pano image
                strFilename = IO.Path.Combine(MyTour.Settings.General.Basedir, MyTour.GetPanoAt(i).ImageFile)

                Me.ReportLog.Append("Loading pano:" & strFilename)

                ' A missing pano image is replaced by a 200 x 100 dummy written to the same path,
                ' so loading can go on. If even that fails, the previous state is restored and the
                ' method returns. m_bIsLoading is reset here explicitly because Exit Sub skips the
                ' reset after the Try block.
                If IO.File.Exists(strFilename) = False Then
                    Dim imgProc As New ImageProcessor
                    If imgProc.MakeDummyPano(strFilename, 200, 100) = False Then
                        ReportLog.ShowError("Error loading image:" & vbNewLine _
                                               & strFilename & vbNewLine & _
                                                "Could not create replacement file. Cannot recover from error.")
                        MyTour = old_Tour
                        m_ProjectFile = old_ProjectFile
                        Me.saveToolStripMenuItem.Enabled = old_SaveEnabled
                        Me.m_bIsLoading = False
                        Exit Sub
                    End If
                    ReportLog.Append("Pano not found, replaced:" & strFilename)
                End If

                ' The bitmap is opened only to read its pixel size and is disposed at once,
                ' releasing the file; hotspot shapes are scaled to that size.
                Dim bm As New Bitmap(strFilename)

                Dim bm_size As Size = bm.Size

                bm.Dispose()

                Dim ptDeg As PointF
                Dim ptPixel As Point
                Dim coords As New ArrayList


                ' Same path as strFilename; the picture box is given the pano ID and its list
                ' position i.
                AddPictureBox(IO.Path.Combine(MyTour.Settings.General.Basedir, MyTour.GetPanoAt(i).ImageFile), MyTour.GetPanoAt(i).ID, i)

                cbxLinkDestPano.Items.Add(MyTour.GetPanoAt(i).ID)
                cbxLinkNadirPano.Items.Add(MyTour.GetPanoAt(i).ID)

                ' iterate through all hotspots
                For j = 0 To MyTour.GetPanoAt(i).NoOfHotspots - 1

                    ' One list is reused for every hotspot; clearing it here keeps one hotspot's
                    ' points from piling onto the next.
                    coords.Clear()

                    'convert hotspot coords to DEG, then DEG to SPiV
                    For Each ptDeg In MyTour.GetPanoAt(i).GetHotspot(j).ShapeDEG

                        ' Hotspot outlines are kept in degrees; the pixel Shape is recomputed from
                        ' them, the image size and the pano's VFOV, always with the SPIV
                        ' conversion whatever the output format.
                        ptPixel = ctrlPanoDisplay.Deg2XY(ptDeg, bm_size, MyTour.GetPanoAt(i).VFOV, "SPIV")

                        coords.Add(ptPixel)

                    Next

                    ' Clone gives each hotspot its own list, since coords is cleared and refilled
                    ' for the next hotspot.
                    MyTour.GetPanoAt(i).GetHotspot(j).Shape = CType(coords.Clone, ArrayList)

                    ReportLog.Append("Loaded hotspot:" & j.ToString & " link to: " & MyTour.GetPanoAt(i).GetHotspot(j).LinkedPano & MyTour.GetPanoAt(i).GetHotspot(j).LinkedFile)

                Next

            Next

            ' Activate first pano
            If MyTour.NoOfPanos > 0 Then
                ' Activation happens while m_bIsLoading is still set, so the control updates it
                ' causes are not written back. A Nothing IDOfFirstPano becomes an empty string, so
                ' later string comparisons and assignments see a string.
                SetActivePano(MyTour.GetPanoAt(0).ID, 0)
                If MyTour.IDOfFirstPano Is Nothing Then
                    MyTour.IDOfFirstPano = ""
                End If
            End If

        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
        ' Placed after the Try block, so it also runs when an exception was caught and reported.
        Me.m_bIsLoading = False
    End Sub

    ''' <summary>
    ''' Runs on LostFocus and is ignored while loading or with no pano. With SPIV output the sign is
    ''' flipped. For example, 30 typed under SPIV gives (360 - 30) Mod 360 = 330, while under other
    ''' formats 30 gives (360 + 30) Mod 360 = 30 and -30 gives 330. Non-numeric text is reset to "0"
    ''' without touching the model.
    ''' </summary>
    Private Sub txtCompassDeclination_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompassDeclination.LostFocus
        If m_bIsLoading Or CurrentPanoID = "" Then Exit Sub

        If IsNumeric(txtCompassDeclination.Text) Then
            ' The box shows the value converted as in SetActivePano; convert it back to 0..360.
            CurrentPano.CompassDeclination = (360 + If(MyTour.Settings.General.OutputFormat = "SPIV", -1, 1) * CSng(txtCompassDeclination.Text)) Mod 360
        Else
            txtCompassDeclination.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Removes the nadir cap from both the tour and the current pano and disposes m_FlatImage, so
    ''' nothing keeps the removed image.
    ''' </summary>
    Private Sub btnRemoveCapImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveCapImage.Click
        Try
            If CurrentPanoID <> "" Then
                If Not MyTour.FlatImage Is Nothing Then
                    MyTour.FlatImage = Nothing
                End If
                If Not CurrentPano.FlatImage Is Nothing Then
                    CurrentPano.FlatImage = Nothing
                End If
                If Not m_FlatImage Is Nothing Then
                    m_FlatImage.Dispose()
                    m_FlatImage = Nothing
                End If

                btnRemoveCapImage.Enabled = False
                ' The group box disables its children; their own Enabled follows the output format.
                gBoxNadirCap.Enabled = False
                ' Clears the link inputs. Setting the combo to "-----" raises its
                ' SelectedValueChanged, which finds no flat image left and so changes nothing.
                txtLinkNadirHTML.Text = ""

                cbxLinkNadirPano.SelectedItem = "-----"
            End If

            ' The repaints run even when no pano is current.
            PicBoxCap.Refresh()
            PanelPanolist.Refresh()

        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Adapts the shared New and Delete buttons, the help keyword and the drawing tools to the
    ''' selected pano sub-tab. m_prev_TabPanoSelection remembers the tab being left, so switching
    ''' between the pano and map tabs carries the selection over. The map opens on its hotspot for
    ''' the current pano, and returning from the map shows the pano the selected hotspot links to.
    ''' </summary>
    Private Sub TabControlPano_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlPano.Click

        Try


            If TabControlPano.SelectedTab.Name.ToLower = "tabpanopano" Then
                Me.helpProvider1.SetHelpKeyword(Me.TabControl1, "30")
                btnDel.Enabled = MyTour.NoOfPanos > 0
                btnNew.Enabled = True

                btnDel.Text = "Pano"
                btnNew.Text = "Pano"

                ' Coming back from the map with a hotspot selected shows the pano that the hotspot
                ' links to, if it has one.
                If m_prev_TabPanoSelection = "tabpanomap" Then
                    If CurrentHSID <> -1 Then
                        If CurrentHSLinkDestID <> "" Then
                            SetActivePano(CurrentHSLinkDestID, 0)
                        End If
                    End If
                End If

                ' If the map is still the active pano, the first pano that is not a map is
                ' activated instead; if every pano is a map, the map stays active.
                If CurrentPanoID <> "" Then
                    If CurrentPano.IsMap Then
                        Dim i As Integer

                        For i = 0 To MyTour.NoOfPanos - 1
                            If MyTour.GetPanoAt(i).IsMap = False Then
                                SetActivePano(i, 0)
                                Exit For
                            End If
                        Next
                    End If
                End If
                m_prev_TabPanoSelection = "tabpanopano"
                tolDrawPoint.Enabled = False
                tolDrawRect.Enabled = False
                tolDrawPoly.Enabled = False
            ElseIf TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" Then

                Me.helpProvider1.SetHelpKeyword(Me.TabControl1, "50")
                ' New is enabled only while the tour has no map, and Delete only while it has one.
                btnDel.Enabled = MyTour.HasMap
                btnNew.Enabled = Not MyTour.HasMap

                TabControlPano.SelectedTab.Enabled = MyTour.HasMap

                If MyTour.HasMap Then
                    If m_prev_TabPanoSelection = "tabpanopano" Then
                        ' Opens the map with the hotspot selected whose index
                        ' FindHotspotByLinkTarget returns for the current pano.
                        Dim idx As Integer = MyTour.GetMap.FindHotspotByLinkTarget(CurrentPanoID)
                        SetActivePano(MyTour.GetMap.ID, idx)
                    Else
                        SetActivePano(MyTour.GetMap.ID, 0)
                    End If
                End If

                btnNew.Text = "Map"
                btnDel.Text = "Map"
                m_prev_TabPanoSelection = "tabpanomap"

                tolDrawPoint.Enabled = False
                tolDrawRect.Enabled = False
                tolDrawPoly.Enabled = False
            ElseIf TabControlPano.SelectedTab.Name.ToLower = "tabpanohs" Then
                Me.helpProvider1.SetHelpKeyword(Me.TabControl1, "40")

                btnNew.Enabled = MyTour.NoOfPanos > 0
                TabPanoHS.Enabled = MyTour.NoOfPanos > 0
                If CurrentPanoID <> "" Then
                    btnDel.Enabled = (CurrentPano.NoOfHotspots > 0)
                    chkHSImageDefaults.Enabled = (CurrentPano.NoOfLinkHotspots > 0)
                Else
                    btnDel.Enabled = False
                    chkHSImageDefaults.Enabled = False
                End If

                btnNew.Text = "Hot" & vbNewLine & "spot"
                btnDel.Text = "Hot" & vbNewLine & "spot"
                m_prev_TabPanoSelection = "tabpanohs"
                ' Drawing tools are offered only when the current pano already has a hotspot. With
                ' FPP or PTviewer output only points are allowed; other formats also allow
                ' rectangles and polygons.
                If CurrentPanoID <> "" Then
                    If CurrentPano.NoOfHotspots > 0 Then
                        If radFPP.Checked Then
                            tolDrawPoint.Enabled = True
                            tolDrawPoly.Enabled = False
                            tolDrawRect.Enabled = False
                        ElseIf radPTviewer.Checked Then
                            tolDrawPoint.Enabled = True
                            tolDrawPoly.Enabled = False
                            tolDrawRect.Enabled = False
                        Else
                            tolDrawPoly.Enabled = True
                            tolDrawRect.Enabled = True
                            tolDrawPoint.Enabled = True
                        End If
                    Else
                        tolDrawPoint.Enabled = False
                        tolDrawRect.Enabled = False
                        tolDrawPoly.Enabled = False
                    End If
                Else
                    tolDrawPoint.Enabled = False
                    tolDrawRect.Enabled = False
                    tolDrawPoly.Enabled = False
                End If
            ElseIf TabControlPano.SelectedTab.Name.ToLower = "tabpanoadr" Then
                Me.helpProvider1.SetHelpKeyword(Me.TabControl1, "60")
                'enable only if project will be SPIV
                If Me.radSPIV.Checked = False Then
                    TabPanoADR.Enabled = False
                Else
                    TabPanoADR.Enabled = True
                End If

                ' With ADR applied, every ADR control ends up enabled except saving the blend
                ' mask, and loading a mask image is enabled only while automatic blend masks are
                ' off. Without ADR, all of them are disabled.
                If chkApplyADR.Checked Then
                    ' set important ADR settings enabled based on radio button choice
                    PicBoxADRDarkImage.Enabled = True
                    PicBoxADRMask.Enabled = True
                    tBarContrast.Enabled = False
                    chkAutoBlendMask.Enabled = True
                    btnADRLoadDarkImage.Enabled = True
                    btnADRLoadMaskImage.Enabled = Not chkAutoBlendMask.Checked
                    btnADRSaveBlendMask.Enabled = False
                    btnADRMaskReset.Enabled = True
                    btnADRBlurMean.Enabled = True
                    txtADRMax.Enabled = True
                    txtADRMin.Enabled = True
                    txtADRMaxStep.Enabled = True
                    txtADRStepIncrease.Enabled = True
                    cbxADRSpots.Enabled = True
                    cbxADRDistribution.Enabled = True
                    tBarContrast.Enabled = True
                Else
                    PicBoxADRDarkImage.Enabled = False
                    PicBoxADRMask.Enabled = False
                    tBarContrast.Enabled = False
                    chkAutoBlendMask.Enabled = False
                    btnADRLoadDarkImage.Enabled = False
                    btnADRLoadMaskImage.Enabled = False
                    btnADRSaveBlendMask.Enabled = False
                    btnADRMaskReset.Enabled = False
                    btnADRBlurMean.Enabled = False
                    txtADRMax.Enabled = False
                    txtADRMin.Enabled = False
                    txtADRMaxStep.Enabled = False
                    txtADRStepIncrease.Enabled = False
                    cbxADRSpots.Enabled = False
                    cbxADRDistribution.Enabled = False
                    tBarContrast.Enabled = False
                End If
            End If

        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Handles only radEquirect, but CheckedChanged also fires when it is unchecked, so switching
    ''' to cylindrical lands here too. That switch clamps VFOV to 170, as txtVFOV_Leave does;
    ''' switching back to spherical keeps the value. The VFOV calculation button is enabled only for
    ''' cylindrical projection.
    ''' </summary>
    Private Sub radEquirect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radEquirect.CheckedChanged
        Try
            If CurrentPanoID = "" Then Exit Sub
            If radEquirect.Checked Then
                CurrentPano.Projection = Pano_2.ProjectionType.panoSphere
            Else
                CurrentPano.Projection = Pano_2.ProjectionType.panoCylinder
                If CurrentPano.VFOV > 170 Then
                    txtVFOV.Text = "170"
                    CurrentPano.VFOV = 170
                End If
            End If

            btnCalcVFOV.Enabled = radCylindrical.Checked
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Click rather than CheckedChanged, so setting Checked from code does not change the
    ''' tour. Checking marks the current pano as first; unchecking clears IDOfFirstPano to an empty
    ''' string whichever pano held it.
    ''' </summary>
    Private Sub chkLoadFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoadFirst.Click
        If CurrentPanoID = "" Then Exit Sub
        If chkLoadFirst.Checked Then
            MyTour.IDOfFirstPano = CurrentPano.ID
        Else
            MyTour.IDOfFirstPano = ""
        End If
    End Sub

    ''' <summary>
    ''' Estimates a cylindrical pano's vertical field of view from the displayed image, taking its
    ''' width as the full 360 degrees. The radius is then w/(2π), so the half-angle is atan(π·h/w),
    ''' and doubling it in degrees gives the ·360/π factor. Example: 2000 x 500 gives atan(0.785) ≈
    ''' 0.666 rad, times 114.6 ≈ 76.3 degrees. The unrounded Double is written into the text box.
    ''' </summary>
    Private Sub btnCalcVFOV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalcVFOV.Click
        Try

            If Not CurrentPano Is Nothing Then
                Dim vfov As Double
                vfov = Math.Atan(Math.PI * CtrlPanoDisplay.ImageHeight / CtrlPanoDisplay.ImageWidth)
                vfov = vfov * 360 / Math.PI
                txtVFOV.Text = vfov
                CurrentPano.VFOV = vfov
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Six radio buttons store the SPiV map position as a code counted across rows: the top row
    ''' left, center and right are 1 to 3, and the middle row is 4 to 6. Each handler ignores
    ''' loading and tours without a map. It writes only when its button becomes checked, because the
    ''' button being unchecked raises the event as well.
    ''' </summary>
    Private Sub radLeftTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLeftTop.CheckedChanged
        If m_bIsLoading Then
            Exit Sub
        End If

        If MyTour.HasMap = False Then
            Exit Sub
        End If


        If Me.radLeftTop.Checked = True Then
            MyTour.GetMap.MapPositionSPiV = 1
        End If
    End Sub

    Private Sub radCenterTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCenterTop.CheckedChanged
        If m_bIsLoading Then
            Exit Sub
        End If

        If MyTour.HasMap = False Then
            Exit Sub
        End If
        If Me.radCenterTop.Checked = True Then
            MyTour.GetMap.MapPositionSPiV = 2
        End If
    End Sub

    Private Sub radRightTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRightTop.CheckedChanged
        If m_bIsLoading Then
            Exit Sub
        End If

        If MyTour.HasMap = False Then
            Exit Sub
        End If
        If Me.radRightTop.Checked = True Then
            MyTour.GetMap.MapPositionSPiV = 3
        End If
    End Sub

    Private Sub radLeftCenter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLeftCenter.CheckedChanged
        If m_bIsLoading Then
            Exit Sub
        End If

        If MyTour.HasMap = False Then
            Exit Sub
        End If
        If Me.radLeftCenter.Checked = True Then
            MyTour.GetMap.MapPositionSPiV = 4
        End If
    End Sub

    Private Sub radCenterCenter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCenterCenter.CheckedChanged
        If m_bIsLoading Then
            Exit Sub
        End If

        If MyTour.HasMap = False Then
            Exit Sub
        End If
        If Me.radCenterCenter.Checked = True Then
            MyTour.GetMap.MapPositionSPiV = 5
        End If
    End Sub

    Private Sub radRightCenter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRightCenter.CheckedChanged
        If m_bIsLoading Then
            Exit Sub
        End If

        If MyTour.HasMap = False Then
            Exit Sub
        End If
        If Me.radRightCenter.Checked = True Then
            MyTour.GetMap.MapPositionSPiV = 6
        End If
    End Sub

    ''' <summary>
    ''' A project file may only hold the tour's own classes and the lists, points, sizes and
    ''' colours in their fields; any other type ends the load with a SerializationException.
    ''' </summary>
    Private Class TourFileBinder
        Inherits System.Runtime.Serialization.SerializationBinder
        ''' <summary>
        ''' Matched by exact type, so subclasses or other collection types are not accepted.
        ''' </summary>
        Private Shared ReadOnly Allowed As Type() = {GetType(ArrayList), GetType(Point), GetType(PointF), GetType(Size), GetType(SizeF), GetType(Color)}

        ''' <summary>
        ''' BinaryFormatter calls this for each type named in the stream, before any object of that
        ''' type is created.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' Resolves the name in the stated assembly; a type that cannot be found gives Nothing
            ' and is rejected below like a disallowed one.
            Dim t As Type = Type.GetType(typeName & ", " & assemblyName)
            ' Any type defined in the same assembly as Tour_2 passes, as does an exact entry of
            ' Allowed.
            If t Is Nothing OrElse Not (t.Assembly Is GetType(Tour_2).Assembly OrElse Array.IndexOf(Allowed, t) >= 0) Then
                Throw New System.Runtime.Serialization.SerializationException("Not a tour file type: " & typeName)
            End If
            Return t
        End Function
    End Class

End Class
