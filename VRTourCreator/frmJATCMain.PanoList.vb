' Manages the form's panorama list: it adds panos or a single map from a file dialog, copies them
' into the base directory when needed, and builds thumbnail picture boxes stacked in
' PanelPanolist. The same part of the form also highlights thumbnails on paint, removes thumbnails
' and closes the gap, and acts on thumbnail clicks according to the active tab. The remaining
' handlers check and store camera, output-size, start-page and base-directory text boxes. All of
' it shares MyTour, CurrentPanoID, CurrentPano, CurrentHSID and CurrentHSLinkDestID, and
' thumbnails are found by the name "pb_" plus the pano ID. A pano must be added to MyTour before
' AddPictureBox runs, because that method by default takes its slot from NoOfPanos.
Imports System.Windows.Forms
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports System.Drawing
Imports System.IO
Imports System.Xml


Partial Public Class frmJATCMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the map-tab guards, lets the user pick images, and makes sure every file lies under
    ''' Basedir. It then creates one Pano_2 per file with a path relative to Basedir, registers each
    ''' pano with the tour, the thumbnail list and both link combo boxes, and finally activates one
    ''' of them.
    ''' </summary>
    Private Sub NewPano()
        Dim i As Integer
        Dim newID As String
        Try
            ' The four map-tab checks run in order. A second map or the PurePlayer format ends the
            ' method, PurePlayerPro only gets a warning, and SPi-V has its toolbar scriptlet
            ' switched on.
            If TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" And MyTour.HasMap Then
                ReportLog.Notify("This version allows only one map/floorplan. Exiting.")
                Return
            End If
            If TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" And Me.radPurePlayer.Checked Then
                ReportLog.Notify("Output format PurePlayer does not support map/floorplan. Change Output format to PurePlayerPro or SPi-V. Exiting.")
                Return
            End If
            If TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" And Me.radPurePlayerPro.Checked Then
                If Me.MyTour.Settings.IVP.ApplyIVU Then
                    ReportLog.Notify("You enabled a GUI file (see tab 'settings')." & vbCrLf & "This file will be ignored")
                End If
            End If
            If TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" And Me.radSPIV.Checked Then
                ' select toolbar with map showoff,UIControl
                MyTour.Settings.SPIV.ApplyScriptletToolbar = True
                ReportLog.Notify("Define toolbar scriptlet with UIControl for switching on/off the map." & vbCrLf & "See SPi-V settings." & vbCrLf & "JATC default: toolbar_map.xml")
            End If
            With Me.OpenFileDialog1
                .Title = "Select image"
                .Filter = "Image|*.jpeg;*.jpg;*.tif;*.gif"
                ' Basedir may hold forward slashes; the dialog is given the system's separators, so the
                ' chosen file names can be opened as images.
                .InitialDirectory = MyTour.Settings.General.Basedir.Replace("/"c, IO.Path.DirectorySeparatorChar)
                .CheckFileExists = True
                .FileName = ""
                .Multiselect = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    If TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" Then
                        ' GetUpperBound(0) is the count minus one, so one file gives 0 and passes,
                        ' while two or more files end the method.
                        If .FileNames.GetUpperBound(0) > 0 Then
                            ReportLog.Notify("Only one map/floorplan supported. Exiting.")
                            Return
                        End If
                    End If
                    Dim newFNs As New ArrayList()
                    ' Only the first file is tested, because one dialog selection comes from a
                    ' single folder. Both sides use forward slashes and upper case, so
                    ' "C:\Tours\a.jpg" counts as inside a basedir of "c:/tours".
                    If Not .FileNames.GetValue(0).Replace("\", "/").ToUpper.StartsWith(MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
                        Dim ans = MsgBox("Selected file(s) not in basedir." & Constants.vbCrLf & _
                              "Copy file(s) to current basedir?", MsgBoxStyle.OkCancel, "Add pano")
                        If ans = MsgBoxResult.Cancel Then Return
                        ' Files are copied flat into the top of Basedir, and File.Copy with True
                        ' overwrites a file of the same name already there.
                        Dim destName = MyTour.Settings.General.Basedir
                        For i = 0 To .FileNames.GetUpperBound(0)
                            Dim sTmpfn = Path.GetFileName(CStr(.FileNames.GetValue(i)))
                            File.Copy(CStr(.FileNames.GetValue(i)), Path.Combine(destName, sTmpfn), True)
                            newFNs.Add(Path.Combine(destName, sTmpfn))
                            ReportLog.Append("Copied " & sTmpfn & " to " & destName)
                        Next
                    Else
                        For i = 0 To .FileNames.GetUpperBound(0)
                            newFNs.Add(.FileNames.GetValue(i))
                        Next
                    End If

                    ' The loop walks the list backwards, so panos are added in reverse order of
                    ' selection, and newID ends up as the ID of the first selected file.
                    For i = newFNs.Count - 1 To 0 Step -1
                        Dim newPanoFn = ""
                        ' Removes Basedir and one separator to get a relative name. With Basedir
                        ' "C:\Tours\" trimmed to "C:\Tours" (8 characters), 9 characters are
                        ' removed, so "C:\Tours\sub\p1.jpg" becomes "sub\p1.jpg".
                        newPanoFn = newFNs.Item(i).Remove(0, MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
                        Dim tmpPano As Pano_2
                        tmpPano = New Pano_2(newPanoFn, MyTour)
                        newID = tmpPano.ID
                        ' AddPano must come before AddPictureBox, which places the new box at slot
                        ' NoOfPanos - 1 when no index is passed.
                        MyTour.AddPano(tmpPano)
                        AddPictureBox(newFNs.Item(i), tmpPano.ID)
                        Me.cbxLinkDestPano.Items.Add(tmpPano.ID)
                        Me.cbxLinkNadirPano.Items.Add(tmpPano.ID)
                        ' After AddPano the count is at least one, so these buttons are enabled
                        ' each time the loop runs.
                        If MyTour.NoOfPanos > 0 Then
                            btnLoadCapImage.Enabled = True
                            chkGlobalCapImage.Enabled = True
                            btnDel.Enabled = True
                        End If
                    Next

                    SetActivePano(newID, 0)
                    ' The tab decides whether the new pano is a plain pano or the tour's map. On
                    ' the hotspot tab the view switches back to the first tab.
                    If Me.TabControlPano.SelectedTab.Name.ToLower = "tabpanopano" Then
                        Me.TabPanoPano.Enabled = True
                        CurrentPano.IsMap = False
                    ElseIf Me.TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" Then
                        Me.TabPanoMap.Enabled = True
                        CurrentPano.IsMap = True
                        MyTour.HasMap = True
                        ' Shown again now that it is the map, so the map block shows its own values.
                        SetActivePano(newID, 0)
                    ElseIf Me.TabControlPano.SelectedTab.Name.ToLower = "tabpanohs" Then
                        Me.TabControlPano.SelectedIndex = 0
                    End If
                End If
            End With
        Catch ex As Exception
            ' Any failure, such as a copy or image-load error, is only reported, and panos added
            ' before the failure stay in the tour.
            ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try
    End Sub


    Private Sub NewHotspot()
        Try
            ' The new hotspot gets the highest number of the pano plus one, so numbers stay
            ' unique after a delete.
            Dim iLfdNr As Integer = 0
            ' Example: hotspots numbered 0, 1 and 4 give the new one 5, and a pano with no
            ' hotspots gives 0.
            For j As Integer = 0 To CurrentPano.NoOfHotspots - 1
                iLfdNr = Math.Max(iLfdNr, CurrentPano.GetHotspot(j).LfdNr + 1)
            Next
            Dim tmpHS As New Hotspot_2(iLfdNr)
            tmpHS.Titel = ""
            tmpHS.HSImage = Nothing
            CurrentPano.AddHotspot(tmpHS)
            ' The new hotspot's index is taken as the last position in the pano's list.
            CurrentHSID = CurrentPano.NoOfHotspots - 1
            tmpHS.Action = Hotspot_2.HotspotAction.loadpano
            SetActiveHotspot(CurrentPano.NoOfHotspots - 1)
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try
    End Sub


    '******************************* 
    ' Main button catch
    ' catching 'NewPano' or 'New Hotspot' button
    '*******************************
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' All three pano tabs go to NewPano, which checks the tab name again itself. The hotspot
        ' tab creates a hotspot, and any other tab does nothing.
        Try
            If Me.TabControlPano.SelectedTab.Name.ToLower = "tabpanopano" Then
                NewPano()
            ElseIf Me.TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" Then
                NewPano()
            ElseIf Me.TabControlPano.SelectedTab.Name.ToLower = "tabpanoadr" Then
                NewPano()
            ElseIf Me.TabControlPano.SelectedTab.Name.ToLower = "tabpanohs" Then
                NewHotspot()
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try
    End Sub


    '***********************************
    ' Paint Panolist
    ' changes frame color of thumbnails according to selection
    '***********************************
    Private Sub PanelPanolist_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelPanolist.Paint
        ' Colours each thumbnail's BackColor, which shows as a frame around the thumbnail image.
        ' The active pano is tested first, so a pano that is both active and the link target stays
        ' blue.
        Dim tmpPanoTag, tmpHSLinkDestIDTag As String
        Dim myCrl As Control
        Try
            ' With no active pano nothing is recoloured, so the colours from the last paint
            ' remain.
            If Me.CurrentPanoID = "" Then Return
            tmpPanoTag = "pb_" & Me.CurrentPanoID
            tmpHSLinkDestIDTag = "pb_" & Me.CurrentHSLinkDestID
            For Each myCrl In PanelPanolist.Controls
                If TypeOf myCrl Is PictureBox Then
                    If myCrl.Name = tmpPanoTag Then
                        CType(myCrl, PictureBox).BackColor = Color.Blue
                    ElseIf myCrl.Name = tmpHSLinkDestIDTag Then
                        CType(myCrl, PictureBox).BackColor = Color.Red
                    Else
                        CType(myCrl, PictureBox).BackColor = Color.LightGray
                    End If
                End If
            Next
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try
    End Sub


    '*******************************
    ' Add pano picturebox to panolist
    '*******************************
    Private Sub AddPictureBox(ByVal fn As String, ByVal id As String, Optional ByVal i As Integer = -1)

        Dim bmpTmp As Bitmap
        Dim iThumbW, iThumbH As Integer
        Dim myWidth, myHeight As Integer
        Dim gpImage As Graphics

        Try
            myWidth = PanelPanolist.Width - 20
            myHeight = PanelPanolist.Height
            If i = -1 Then i = MyTour.NoOfPanos - 1
            Dim anewPB As New PictureBox()
            anewPB.Width = myWidth
            ' The box is half as wide as it is high wide, and each slot sits one box height lower.
            ' Example: a panel 220 wide gives 200x100 boxes, and slot 3 starts at Top 300.
            anewPB.Height = myWidth / 2
            anewPB.Left = 0
            anewPB.Top = 0 + i * anewPB.Height
            anewPB.Show()
            anewPB.Name = "pb_" & id
            anewPB.Tag = id
            anewPB.BringToFront()
            anewPB.BackColor = Color.LightGray

            Dim scrollPos As System.Drawing.Point
            scrollPos = PanelPanolist.AutoScrollPosition
            ' Top is measured against the scrolled client area, so the panel is scrolled to the
            ' top before the box is added and the saved position is set back afterwards.
            PanelPanolist.AutoScrollPosition = New System.Drawing.Point(0, 0)
            PanelPanolist.Controls.Add(anewPB)
            PanelPanolist.AutoScrollPosition = scrollPos

            'Add the mouse up handler
            AddHandler anewPB.MouseUp, AddressOf Me.pb_thumb_Click
            ToolTip1.SetToolTip(anewPB, id & vbCrLf & _
                "Left click to activate" & vbCrLf & _
                "Right click to set as hotlink target" & vbCrLf & _
                "blue border: active pano" & vbCrLf & _
                "red border: current hotlink target")


            '******************************
            ' draw thumbnail
            '******************************

            If Not (System.IO.File.Exists(fn)) Then Return

            ' load bmp from file 
            bmpTmp = New Bitmap(fn)

            'resize bmp
            iThumbW = myWidth - 4
            ' Example: a box 200 wide gives a 196x98 thumbnail. Because the bitmap is narrower
            ' than the box and its drawing starts at (2,2), the box's BackColor stays visible as
            ' the frame.
            iThumbH = (myWidth - 4) / 2
            Dim tmpBMP = New Bitmap(iThumbW, iThumbH)

            'draw thumb to bmp
            gpImage = Graphics.FromImage(tmpBMP)
            gpImage.DrawImage(bmpTmp, 2, 2, iThumbW, iThumbH)

            'draw thumb to picbox
            anewPB.Image = tmpBMP

            ' release objects
            bmpTmp.Dispose()
            ' Disposing the loaded bitmap releases its GDI+ lock on the source file. The smaller
            ' copy stays alive as the box's Image.
            gpImage.Dispose()

        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try
    End Sub


    '*************************************
    ' Remove PictureBox from PanolistPanel
    ' and realign lower pictureboxes
    ' @parameter sName = Panoid
    '*************************************
    Private Sub RemovePictureBox(ByVal sName As String)
        Dim ctrl As Control
        Dim i As Integer
        Try
            ' Scrolling to the top first means the Top values compared below are in unscrolled
            ' coordinates, which is the same basis AddPictureBox uses.
            PanelPanolist.AutoScrollPosition = New System.Drawing.Point(0, 0)
            For Each ctrl In PanelPanolist.Controls
                If TypeOf ctrl Is PictureBox Then
                    If ctrl.Name = "pb_" & sName Then
                        i = ctrl.Top
                        PanelPanolist.Controls.Remove(ctrl)
                        ' The loop must end right after the removal, because the For Each is
                        ' running over the collection that was just changed.
                        Exit For
                    End If
                End If
            Next
            For Each ctrl In PanelPanolist.Controls
                If TypeOf ctrl Is PictureBox Then
                    If ctrl.Top > i Then ctrl.Top -= ctrl.Height
                End If
            Next
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Handles a mouse-up on any thumbnail according to the outer and inner tabs. Left release on
    ''' the main tab activates the pano and writes and shows a preview in the chosen output format.
    ''' On the pano tab it activates the pano, or on the map sub-tab selects the map hotspot that
    ''' links to it. Right release fills a link combo box.
    ''' </summary>
    Private Sub pb_thumb_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        sender.Focus()
        ' The logo image turns 90 degrees on every mouse-up, before any button or tab is checked.
        Me.picBox_Logo.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
        Me.picBox_Logo.Refresh()
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If TabControl1.SelectedTab.Name.ToLower = "tabmain" Then
                    Call SetActivePano(CType(CType(sender, PictureBox).Tag, String), 0)
                    Me.PanelPanolist.Invalidate()
                    Me.PanelPanolist.Refresh()

                    ' save startpage
                    Dim tmpStartpage As String = Me.MyTour.Settings.General.Startpage
                    ' Startpage is saved before the writers run and put back afterwards, so any
                    ' change they make to it lasts only for the Navigate call.
                    clsJATCTools.CopySystemFiles2Output(m_CtrlKeyIsPressed, False, "")
                    If radPurePlayer.Checked Then
                        ' (re)write files (fresh) to output directory
                        Call IVP.WritePanorama(CurrentPano)
                        IVP.WriteMainHTML(Me.MyTour, Me.CurrentPanoID, "", "")
                        Me.AxWebBrowser_Prv.Navigate(System.IO.Path.Combine(Me.MyTour.Settings.General.Basedir, Me.MyTour.Settings.General.Startpage))
                    ElseIf radPurePlayerPro.Checked Then
                        ' (re)write files (fresh) to output directory
                        Call IVPPro.WritePanorama(CurrentPano)
                        IVPPro.WriteMainHTML(Me.MyTour, Me.CurrentPanoID, "", "")
                        Me.AxWebBrowser_Prv.Navigate(System.IO.Path.Combine(Me.MyTour.Settings.General.Basedir, Me.MyTour.Settings.General.Startpage))
                    ElseIf radSPIV.Checked Then
                        ' For SPi-V and FPP the XML is written before the HTML, and the gallery is
                        ' built only when CreateGallery is set.
                        Call SPIV.WriteMainXML(Me.MyTour, Me.CurrentPanoID)
                        Call SPIV.WriteMainHTML(Me.MyTour, Me.CurrentPanoID, "", "")
                        If Me.MyTour.Settings.Gallery.CreateGallery Then
                            Dim gallery As New clsThumbGallery()
                            gallery.Create(Me.MyTour)
                        End If
                        Me.AxWebBrowser_Prv.Navigate(System.IO.Path.Combine(Me.MyTour.Settings.General.Basedir, Me.MyTour.Settings.General.Startpage))
                    ElseIf radPTviewer.Checked Then
                        Call PTViewer.WriteMainHTML(Me.MyTour, Me.CurrentPanoID, "", "", "")
                        Me.AxWebBrowser_Prv.Navigate(System.IO.Path.Combine(Me.MyTour.Settings.General.Basedir, Me.MyTour.Settings.General.Startpage))
                    ElseIf radFPP.Checked Then
                        Call FPP.WriteMainXML(Me.MyTour, Me.CurrentPanoID)
                        Call FPP.WriteMainHTML(Me.MyTour, Me.CurrentPanoID, "", "")
                        If Me.MyTour.Settings.Gallery.CreateGallery Then
                            Dim gallery As New clsThumbGallery()
                            gallery.Create(Me.MyTour)
                        End If
                        Me.AxWebBrowser_Prv.Navigate(System.IO.Path.Combine(Me.MyTour.Settings.General.Basedir, Me.MyTour.Settings.General.Startpage))
                    End If

                    ' reset filename startpage
                    Me.MyTour.Settings.General.Startpage = tmpStartpage
                ElseIf Me.TabControl1.SelectedTab.Name.ToLower = "tabpano" And Not Me.TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" Then
                    Call SetActivePano(CType(CType(sender, PictureBox).Tag, String), 0)
                    Me.PanelPanolist.Invalidate()
                    Me.PanelPanolist.Refresh()
                ElseIf Me.TabControl1.SelectedTab.Name.ToLower = "tabpano" And Me.TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" And Not MyTour.GetPano(CType(CType(sender, PictureBox).Tag, String)).IsMap Then
                    Dim tmpPanoid As String = CType(CType(sender, PictureBox).Tag, String)
                    ' The map's hotspot that links to the clicked pano becomes the active hotspot.
                    ' Clicking the map itself matches the next, empty branch and does nothing.
                    Dim tmpHSid As Integer = MyTour.GetMap.FindHotspotByLinkTarget(tmpPanoid)
                    SetActiveHotspot(tmpHSid)
                    Me.PanelPanolist.Invalidate()
                    Me.PanelPanolist.Refresh()
                ElseIf Me.TabControl1.SelectedTab.Name.ToLower = "tabpano" And Me.TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" And MyTour.GetPano(CType(CType(sender, PictureBox).Tag, String)).IsMap Then
                ElseIf Me.TabControl1.SelectedTab.Name.ToLower = "tabnadirlayer" Then
                    Call SetActivePano(CType(CType(sender, PictureBox).Tag, String), 0)
                    Me.PanelPanolist.Invalidate()
                    Me.PanelPanolist.Refresh()
                End If
            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                If Me.TabControl1.SelectedTab.Name.ToLower = "tabpano" Then
                    If Me.CurrentHSID > -1 Then
                        ' The combo boxes hold the same pano IDs as the thumbnail tags, because
                        ' NewPano adds each ID to both, so setting SelectedItem by ID selects the
                        ' matching entry.
                        Me.cbxLinkDestPano.SelectedItem = CType(CType(sender, PictureBox).Tag, String)
                    End If
                ElseIf Me.TabControl1.SelectedTab.Name.ToLower = "tabnadirlayer" Then
                    If Me.cbxLinkNadirPano.Enabled Then
                        Me.cbxLinkNadirPano.SelectedItem = CType(CType(sender, PictureBox).Tag, String)
                    End If
                End If
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try

    End Sub

    Private Sub txlScreen_Width_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A percent width is refused only for SPi-V or FPP output with the gallery turned on, and
        ' is replaced by 400. In every other case the text, percent sign included, is stored.
        If txlScreen_Width.Text.Contains("%") And (MyTour.OutputFormat = "SPIV" Or MyTour.OutputFormat = "FPP") And MyTour.Settings.Gallery.CreateGallery Then
            MsgBox("Sorry, with ThumbGallery you can not use output width in percent. Please use an absolut value.", MsgBoxStyle.Exclamation, "JATC")
            txlScreen_Width.Text = "400"
        End If
        MyTour.Settings.General.OutputWidth = txlScreen_Width.Text
    End Sub
    Private Sub txlScreen_Height_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same rule as the width box, with 300 as the replacement value.
        If txlScreen_Height.Text.Contains("%") And (MyTour.OutputFormat = "SPIV" Or MyTour.OutputFormat = "FPP") And MyTour.Settings.Gallery.CreateGallery Then
            MsgBox("Sorry, with ThumbGallery you can not use output height in percent. Please use an absolut value.", MsgBoxStyle.Exclamation, "JATC")
            txlScreen_Height.Text = "300"
        End If
        MyTour.Settings.General.OutputHeight = txlScreen_Height.Text
    End Sub

    Private Sub txlCameraTilt_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Non-numeric tilt becomes 0; any value beyond +/-90 becomes 90 with its sign.
        If Not IsNumeric(Me.txlCameraTilt.Text) Then
            Me.txlCameraTilt.Text = 0
        ElseIf Math.Abs(CDbl(Me.txlCameraTilt.Text)) > 90 Then
            Me.txlCameraTilt.Text = 90 * Math.Sign(CDbl(Me.txlCameraTilt.Text))
        End If
        ' Converting through Single writes the number back in a standard form, for example "045"
        ' becomes "45".
        Me.txlCameraTilt.Text = CType(Me.txlCameraTilt.Text, Single)
    End Sub

    Private Sub txlCameraPan_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not IsNumeric(Me.txlCameraPan.Text) Then
            Me.txlCameraPan.Text = 0
        ElseIf Math.Abs(CDbl(Me.txlCameraPan.Text)) > 180 Then
            Me.txlCameraPan.Text = 180
        End If
        Me.txlCameraPan.Text = CType(Me.txlCameraPan.Text, Single)
    End Sub
    Private Sub txlFOV_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Non-numeric input or a size over 180 both fall back to 100.
        If Not IsNumeric(Me.txlFOV.Text) Then
            Me.txlFOV.Text = 100
        ElseIf Math.Abs(CDbl(Me.txlFOV.Text)) > 180 Then
            Me.txlFOV.Text = 100
        End If
        Me.txlFOV.Text = CType(Me.txlFOV.Text, Single)
    End Sub
    Private Sub txlminFOV_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Non-numeric input falls back to 50, and a size over 180 is cut to 180.
        If Not IsNumeric(Me.txlminFOV.Text) Then
            Me.txlminFOV.Text = 50
        ElseIf Math.Abs(CDbl(Me.txlminFOV.Text)) > 180 Then
            Me.txlminFOV.Text = 180
        End If
        Me.txlminFOV.Text = CType(Me.txlminFOV.Text, Single)
    End Sub
    Private Sub txlmaxFOV_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Non-numeric input falls back to 140, and a size over 180 is cut to 180.
        If Not IsNumeric(Me.txlmaxFOV.Text) Then
            Me.txlmaxFOV.Text = 140
        ElseIf Math.Abs(CDbl(Me.txlmaxFOV.Text)) > 180 Then
            Me.txlmaxFOV.Text = 180
        End If
        Me.txlmaxFOV.Text = CType(Me.txlmaxFOV.Text, Single)
    End Sub
    ' The five camera boxes store on Validated, which Mono also raises for every box when the
    ' window closes, with or without a pano.
    Private Sub txlCameraPan_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CurrentPanoID = "" Then Return
        ' With no active pano nothing is stored. Non-numeric text leaves CameraPan unchanged,
        ' while the other four handlers convert with CSng directly.
        If IsNumeric(Me.txlCameraPan.Text) Then
            CurrentPano.CameraPan = CSng(Me.txlCameraPan.Text)
        End If
    End Sub
    Private Sub txlCameraTilt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CurrentPanoID = "" Then Return
        CurrentPano.CameraTilt = CSng(Me.txlCameraTilt.Text)
    End Sub
    Private Sub txlFOV_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CurrentPanoID = "" Then Return
        CurrentPano.FOV = CSng(Me.txlFOV.Text)
    End Sub
    Private Sub txlminFOV_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CurrentPanoID = "" Then Return
        CurrentPano.minFOV = CSng(Me.txlminFOV.Text)
    End Sub
    Private Sub txlmaxFOV_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CurrentPanoID = "" Then Return
        CurrentPano.maxFOV = CSng(Me.txlmaxFOV.Text)
    End Sub

    Private Sub txlStartseite_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txlStartseite.Leave
        If MyTour Is Nothing Then
            Return
        End If
        ' Blank text brings back the stored start page. Otherwise the trimmed text is stored, and
        ' the last line stores the box's trimmed text again in both cases.
        If Not txlStartseite.Text.Trim() = "" Then
            MyTour.Settings.General.Startpage = txlStartseite.Text.Trim
        Else
            txlStartseite.Text = MyTour.Settings.General.Startpage
        End If
        MyTour.Settings.General.Startpage = txlStartseite.Text.Trim()
    End Sub

    ''' <summary>
    ''' TextChanged fires on every edit, so the checks run for each keystroke. The handler is
    ''' skipped while loading or when no tour exists, and blank text brings back the stored basedir.
    ''' </summary>
    Private Sub txlBaseDir_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txlBaseDir.TextChanged
        If m_bIsLoading Then Return
        If MyTour Is Nothing Then
            Return
        End If
        Try
            If Not txlBaseDir.Text.Trim = "" Then
                ' SPi-V only: if new basedir not eq "dswmedia...", ask, create folder 'dswmedia'
                If radSPIV.Checked AndAlso Not txlBaseDir.Text.Trim.ToLower.EndsWith("dswmedia") Then
                    ' ask 
                    Dim ans = MsgBox("Basedir MUST end with folder named 'dswmedia'" & vbCrLf & _
                                     "Subfolder 'dswmedia' will be created and set as basedir", MsgBoxStyle.OkCancel, "Basedir of SPi-V tour")
                    If ans = MsgBoxResult.Cancel Then
                        Return
                    Else
                        ' create subfolder
                        Dim tmpfol As String
                        Try
                            tmpfol = Path.Combine(txlBaseDir.Text.Trim, "dswmedia")
                            ' Setting Text here raises TextChanged again. The nested call sees a
                            ' path ending in "dswmedia", stores it and returns before this call
                            ' continues.
                            txlBaseDir.Text = tmpfol
                            If Not File.Exists(tmpfol) Then
                                ' CreateDirectory does nothing when the folder already exists, so
                                ' repeated runs are harmless.
                                System.IO.Directory.CreateDirectory(tmpfol)
                            End If
                        Catch ex As Exception
                            ReportLog.ShowError("Error creating subfolder " & tmpfol)
                            ' On failure the box returns to the stored basedir, which also raises
                            ' TextChanged again.
                            txlBaseDir.Text = MyTour.Settings.General.Basedir
                        End Try
                    End If
                End If
                MyTour.Settings.General.Basedir = txlBaseDir.Text.Trim()
            Else
                txlBaseDir.Text = MyTour.Settings.General.Basedir
            End If
            ' The basedir is stored once more here for every non-blank and blank path, and the
            ' tooltip then shows the current value.
            MyTour.Settings.General.Basedir = txlBaseDir.Text.Trim
            ToolTip1.SetToolTip(txlBaseDir, "Place all files/folder here: " & vbCrLf & txlBaseDir.Text)
            VerifyBaseDir()
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try
    End Sub

End Class
