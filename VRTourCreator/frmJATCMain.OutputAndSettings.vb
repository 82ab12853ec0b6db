' Handles the form's editing events for hotspots, pano deletion, output format, basedir and the
' nadir/cap image, and drives tour generation. Edits go from the controls into the shared MyTour
' and CurrentPano objects, selected through CurrentPanoID and CurrentHSID, where an empty string
' or -1 means nothing is selected. btnMakeTour_Click checks which format radio button is on and
' hands the panos to the matching writer (IVP, IVPPro, SPIV, PTViewer or FPP), then previews the
' start page in the embedded browser. The format radio handlers set OutputFormat and enable only
' the controls that format supports. They skip their basedir checks while m_bIsLoading is set.
' Settings are stored as XML in the install folder.
Partial Public Class frmJATCMain
    Inherits System.Windows.Forms.Form

#Region "event-handler"
    ''' <summary>
    ''' Keeps the two hotspot combos in step. Items are 1-based numbers, so picking item 3 activates
    ''' hotspot index 2. The comparison with CurrentHSID skips the work when the choice already
    ''' matches the active hotspot, which stops the two handlers from re-triggering each other once
    ''' SetActiveHotspot has updated CurrentHSID. Nothing happens while no hotspot is active.
    ''' </summary>
    Private Sub cbxHSMap_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxHSMap.SelectedValueChanged
        ' von cbxHSMap
        If CurrentHSID > -1 And CurrentHSID <> cbxHSMap.SelectedItem - 1 Then
            SetActiveHotspot(cbxHSMap.SelectedItem - 1)
            cbxCurrentHotspot.SelectedItem = cbxHSMap.SelectedItem
        End If
    End Sub

    ''' <summary>
    ''' Mirror of cbxHSMap_SelectedValueChanged, starting from the current-hotspot combo and copying
    ''' the choice into the map combo.
    ''' </summary>
    Private Sub cbxCurrentHotspot_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxCurrentHotspot.SelectedValueChanged
        ' von cbxCurrentHotspot
        If CurrentHSID > -1 And CurrentHSID <> cbxCurrentHotspot.SelectedItem - 1 Then
            SetActiveHotspot(cbxCurrentHotspot.SelectedItem - 1)
            cbxHSMap.SelectedItem = cbxCurrentHotspot.SelectedItem
        End If
    End Sub

    ''' <summary>
    ''' Links the active hotspot to the chosen pano, and the "-----" entry clears the link instead.
    ''' The action follows the target: a map pano gives showmap, and any other pano gives loadpano.
    ''' </summary>
    Private Sub cbxLinkDestPano_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxLinkDestPano.SelectedValueChanged
        If (CurrentHSID > -1) Then
            If (cbxLinkDestPano.SelectedItem <> "-----") Then
                ' The hotspot title defaults to the destination pano's title, stored when the
                ' destination changes.
                If CurrentPano.GetHotspot(CurrentHSID).LinkedPano <> CStr(cbxLinkDestPano.SelectedItem) Then
                    CurrentPano.GetHotspot(CurrentHSID).Titel = MyTour.GetPano(CStr(cbxLinkDestPano.SelectedItem)).Titel
                End If
                CurrentPano.GetHotspot(CurrentHSID).LinkedPano = CStr(cbxLinkDestPano.SelectedItem)
                txlHSTitel.Text = MyTour.GetPano(CStr(cbxLinkDestPano.SelectedItem)).Titel
                ' This only warns: the link is still stored, and the message says it is dropped at
                ' output when sound is on.
                If (CurrentPano.GetHotspot(CurrentHSID).HasSound) Then
                    MsgBox("Hotspot linking and sound hotspot is current not available." & vbNewLine & "If 'sound' is checked, the hotlink will be deactivated on output")
                End If
                If (MyTour.GetPano(CStr(cbxLinkDestPano.SelectedItem)).IsMap) Then
                    CurrentPano.GetHotspot(CurrentHSID).Action = Hotspot_2.HotspotAction.showmap
                Else
                    CurrentPano.GetHotspot(CurrentHSID).Action = Hotspot_2.HotspotAction.loadpano
                End If
            Else
                CurrentPano.GetHotspot(CurrentHSID).LinkedPano = ""
            End If
        End If
        ' The pano list is repainted whether or not a hotspot is active.
        PanelPanolist.Refresh()
    End Sub

    ''' <summary>
    ''' The HTML link target is stored only when focus leaves the box, so typing alone changes
    ''' nothing. Both an active pano and an active hotspot are required.
    ''' </summary>
    Private Sub txlLinkHTMLDest_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txlLinkHTMLDest.Leave
        If (CurrentPanoID <> "" And CurrentHSID > -1) Then
            CurrentPano.GetHotspot(CurrentHSID).LinkedFile = txlLinkHTMLDest.Text
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the HTML link box: the target is written only on leaving the box, and only with
    ''' an active pano and hotspot.
    ''' </summary>
    Private Sub txlHSLinkTarget_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txlHSLinkTarget.Leave
        If (CurrentPanoID <> "" And CurrentHSID > -1) Then
            CurrentPano.GetHotspot(CurrentHSID).Target = txlHSLinkTarget.Text
        End If
    End Sub

    ''' <summary>
    ''' The combo text is compared with the enum name in lower case, so "Pan" or "PAN" both select
    ''' Pan. Any other text is treated as tilt.
    ''' </summary>
    Private Sub cbxMoveDir_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxMoveDir.SelectedValueChanged
        If (CurrentPanoID = "") Then
            Exit Sub
        End If
        If cbxMoveDir.Text.ToLower = Pano_2.MovementDir.Pan.ToString.ToLower Then
            CurrentPano.AutopathMovementDir = Pano_2.MovementDir.Pan
        Else
            ' SPi-V allows only pan movement, so tilt is rejected and the combo is reset.
            If (MyTour.Settings.General.OutputFormat = "SPIV") Then
                ReportLog.Notify("Auto movement for tilt not allowed with SPi-V. Will be set to pan")
                ' Resetting the text may raise this event again, and the pan branch then stores
                ' Pan. If it does not, the pano keeps its previous direction, because the Exit
                ' skips the tilt assignment.
                cbxMoveDir.Text = Pano_2.MovementDir.Pan.ToString
                Exit Sub
            End If
            CurrentPano.AutopathMovementDir = Pano_2.MovementDir.Tilt
        End If
    End Sub

    ''' <summary>
    ''' Removes the active pano from the tour, from the thumbnail panel and from both
    ''' link-destination combos, then activates the last remaining pano. IsMap is checked before
    ''' removal, while CurrentPano still refers to the pano being deleted, so that the map flag and
    ''' map tab can be cleared.
    ''' </summary>
    Private Sub DelPano()
        Try
            If (CurrentPanoID <> "") Then
                If CurrentPano.IsMap Then
                    MyTour.HasMap = False
                    TabPanoMap.Enabled = False
                End If
                MyTour.RemovePano(CurrentPanoID)
                RemovePictureBox(CurrentPanoID)
                cbxLinkDestPano.Items.Remove(CurrentPanoID)
                cbxLinkNadirPano.Items.Remove(CurrentPanoID)
                ' NoOfPanos - 1 selects the last pano. For example, deleting one of three leaves
                ' two, so index 1 becomes active; deleting the only pano passes -1.
                SetActivePano(MyTour.NoOfPanos - 1, 0)
            End If
            ' This check runs even when nothing was selected, so an empty tour always ends with
            ' the cap-image controls and the pano tab disabled.
            If (MyTour.NoOfPanos = 0) Then
                btnLoadCapImage.Enabled = False
                chkGlobalCapImage.Enabled = False
                TabPanoPano.Enabled = False
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes according to the visible sub-tab, comparing names in lower case. The pano and map
    ''' tabs both delete the current pano, the hotspot tab deletes the current hotspot, and any
    ''' other tab does nothing.
    ''' </summary>
    Private Sub btnDel_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Try
            If TabControlPano.SelectedTab.Name.ToLower = "tabpanopano" Then
                DelPano()
            ElseIf TabControlPano.SelectedTab.Name.ToLower = "tabpanomap" Then
                DelPano()
            ElseIf TabControlPano.SelectedTab.Name.ToLower = "tabpanohs" Then
                DelHotspot()
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' After removal the last remaining hotspot becomes active. Removing the only hotspot passes
    ''' -1, which the other handlers treat as no hotspot.
    ''' </summary>
    Private Sub DelHotspot()
        Try
            If (CurrentHSID > -1) Then
                CurrentPano.RemoveHotspot(CurrentHSID)
                SetActiveHotspot(CurrentPano.NoOfHotspots - 1)
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub


#Region "btnMakeTour_Click"


    ''' <summary>
    ''' Builds the whole tour for the selected output format. It checks the settings, copies the
    ''' system files, decides the start pano, runs the format's writers and finally loads the start
    ''' page into the preview browser.
    ''' </summary>
    Private Sub btnMakeTour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMakeTour.Click
        Dim nr As Integer
        Dim FirstPanoID As String

        ' The log is cleared first so it reports only this run.
        ReportLog.Clear()
        ReportLog.Append("Writing tour")
        Try

            ' At least one pano is needed; FirstPanoID below falls back to the first one in the
            ' list.
            If MyTour.NoOfPanos < 1 Then
                ReportLog.Append("No panos, no tour. First add some panos.")
                Exit Sub
            End If
            If Not clsJATCTools.CheckSettingsForOutputFormat() Then Exit Sub

            ' System files are copied before any pano or page is written, and the Ctrl key state
            ' is passed through as is.
            clsJATCTools.CopySystemFiles2Output(m_CtrlKeyIsPressed, True, "")

            '===== set id of first pano 
            If MyTour.IDOfFirstPano <> "" Then
                FirstPanoID = MyTour.IDOfFirstPano
            Else
                FirstPanoID = MyTour.GetPanoAt(0).ID
            End If
            ' Only one branch runs. If no format radio is checked, nothing is written and no
            ' preview is shown.
            If radPurePlayer.Checked = True Then
                For nr = 0 To MyTour.NoOfPanos - 1
                    ' A failed pano ends the build at once: the main HTML is not written and no
                    ' preview appears. Pano files written before the failure stay in the output.
                    If Not IVP.WritePanorama(MyTour.GetPanoAt(nr)) Then Exit Sub
                Next nr
                IVP.WriteMainHTML(MyTour, FirstPanoID, "", "")
                '-------------Preview-------------------------------------------
                AxWebBrowser_Prv.Navigate(System.IO.Path.Combine(MyTour.Settings.General.Basedir, MyTour.Settings.General.Startpage))

            ElseIf (radPurePlayerPro.Checked = True) Then
                For nr = 0 To MyTour.NoOfPanos - 1
                    ' Map panos go through WriteMap, and its result is not checked, so a map never
                    ' stops the build.
                    If MyTour.GetPanoAt(nr).IsMap Then
                        IVPPro.WriteMap(MyTour.GetPanoAt(nr))
                    Else
                        If Not IVPPro.WritePanorama(MyTour.GetPanoAt(nr)) Then Exit Sub
                    End If
                Next nr
                IVPPro.WriteMainHTML(MyTour, FirstPanoID, "", "")
                '-------------Preview-------------------------------------------
                AxWebBrowser_Prv.Navigate(System.IO.Path.Combine(MyTour.Settings.General.Basedir, MyTour.Settings.General.Startpage))

            ElseIf radSPIV.Checked = True Then
                ' This format and FPP write a single main XML for the whole tour rather than
                ' calling a writer per pano, and then write the HTML page.
                SPIV.WriteMainXML(MyTour, "")
                SPIV.WriteMainHTML(MyTour, FirstPanoID, "", "")
                '------------Gallery---------------------------------------------------
                If MyTour.Settings.Gallery.CreateGallery Then
                    ' The thumbnail gallery is built only when the gallery setting asks for it.
                    Dim thumb As New clsThumbGallery
                    thumb.Create(MyTour)
                End If
                '-------------Preview-------------------------------------------
                AxWebBrowser_Prv.Navigate(System.IO.Path.Combine(MyTour.Settings.General.Basedir, MyTour.Settings.General.Startpage))

            ElseIf radPTviewer.Checked = True Then
                ' For this format only the main HTML is written here; no per-pano call is made.
                PTViewer.WriteMainHTML(MyTour, FirstPanoID, "", "", "")
                '-------------Preview-------------------------------------------
                AxWebBrowser_Prv.Navigate(System.IO.Path.Combine(MyTour.Settings.General.Basedir, MyTour.Settings.General.Startpage))
            ElseIf radFPP.Checked = True Then
                FPP.WriteMainXML(MyTour, "")
                FPP.WriteMainHTML(MyTour, FirstPanoID, "", "")
                '------------Gallery---------------------------------------------------
                If MyTour.Settings.Gallery.CreateGallery Then
                    Dim thumb As New clsThumbGallery
                    thumb.Create(MyTour)
                End If
                '-------------Preview-------------------------------------------
                AxWebBrowser_Prv.Navigate(System.IO.Path.Combine(MyTour.Settings.General.Basedir, MyTour.Settings.General.Startpage))
            End If
        Catch ex As Exception
            ' Any exception from the writers ends up here, with its message and stack trace shown.
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try

    End Sub
#End Region


    ''' <summary>
    ''' The basedir is locked once panos exist, because file names such as the cap image are stored
    ''' relative to it.
    ''' </summary>
    Private Sub btnBasedir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBasedir.Click
        Try
            If (MyTour.NoOfPanos > 0) Then
                ReportLog.Notify("Can't change basedir. First remove loaded panos.")
                Exit Sub
            End If
            FolderBrowserDialog1.Description = "Basedir of tour"
            FolderBrowserDialog1.ShowNewFolderButton = True
            ' The dialog starts at the current basedir only if that folder exists.
            If (System.IO.Directory.Exists(txlBaseDir.Text)) Then FolderBrowserDialog1.SelectedPath = txlBaseDir.Text

            FolderBrowserDialog1.ShowDialog()
            Dim Basedir As String = FolderBrowserDialog1.SelectedPath
            ' The dialog result is not checked. After Cancel, SelectedPath keeps its earlier
            ' value, so an empty path is the only case that leaves the basedir untouched.
            If Basedir <> "" Then
                txlBaseDir.Text = Basedir
                MyTour.Settings.General.Basedir = txlBaseDir.Text
                ToolTip1.SetToolTip(txlBaseDir, "Place all files/folder here: " & vbNewLine & txlBaseDir.Text)
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

#Region "Load/Save Settings"
    ''' <summary>
    ''' Loads jatc.settings from the install folder on first access and caches it in m_XMLDoc, so
    ''' later calls return the cache without reading the file again. A missing file shows an error
    ''' and returns Nothing, and the cache stays empty, so the next access tries again.
    ''' </summary>
    Private ReadOnly Property XMLDoc() As System.Xml.XmlDocument
        Get
            Try
                If m_XMLDoc Is Nothing Then
                    Dim settingfile As String = System.IO.Path.Combine(clsJATCTools.GetInstPath(), "jatc.settings")
                    If Not System.IO.File.Exists(settingfile) Then
                        ReportLog.ShowError("Error loading settings from " & settingfile)
                        Return Nothing
                    End If
                    Dim fs As Object = New System.Xml.XmlTextReader(settingfile)
                    m_XMLDoc = New System.Xml.XmlDocument
                    m_XMLDoc.Load(fs)
                    If m_XMLDoc Is Nothing Then
                        ReportLog.ShowError("Error loading settings from " & settingfile)
                    End If
                    fs.close()
                End If
                Return m_XMLDoc
            Catch ex As Exception
                ReportLog.ShowError("Error reading property xmldoc" & ex.Message)
                ' On a load error the cache is reset and the Get ends without a Return, so this
                ' access yields Nothing and the next one retries.
                m_XMLDoc = Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Serializes MyTour.Settings as XML to jatc.srl in the install folder, overwriting the file.
    ''' The serializer is built from the object's runtime type. LoadSettings reads this same file,
    ''' but into m_JATCSettings rather than into MyTour.Settings.
    ''' </summary>
    Private Sub SaveSettings()
        Dim fs As System.IO.StreamWriter


        Try

            Dim settingfile As String = System.IO.Path.Combine(clsJATCTools.GetInstPath(), "jatc.srl")
            fs = New System.IO.StreamWriter(settingfile)

            Dim serializer As New System.Xml.Serialization.XmlSerializer(MyTour.Settings.GetType)
            serializer.Serialize(fs, MyTour.Settings)
            fs.Close()

        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
            ' The writer is closed on the error path too, so the file handle is released.
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads jatc.srl back into m_JATCSettings. A fresh JATCSettings is created first so its type
    ''' can build the deserializer, and it is replaced by the deserialized object on success. Only
    ''' InvalidOperationException, which XmlSerializer raises for bad content, is caught here. The
    ''' reader is opened before the Try, so a missing file throws to the caller.
    ''' </summary>
    Private Sub LoadSettings()
        Dim fs As System.IO.StreamReader
        Dim settingfile As String = System.IO.Path.Combine(clsJATCTools.GetInstPath(), "jatc.srl")
        fs = New System.IO.StreamReader(settingfile)
        If m_JATCSettings Is Nothing Then m_JATCSettings = New JATCSettings
        Try
            Dim deserializer As New Xml.Serialization.XmlSerializer(m_JATCSettings.GetType)
            m_JATCSettings = CType(deserializer.Deserialize(fs), JATCSettings)
            fs.Close()
        Catch ex As InvalidOperationException
            ReportLog.ShowError("Failed to deserialize. Reason: " & ex.Message)
            fs.Close()
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Switches to the SPIV format: it enables the nadir link controls, keep-oriented and the ADR
    ''' tab. Unless a project is loading, it then requires the basedir to end with a folder named
    ''' dswmedia.
    ''' </summary>
    Private Sub radSPIV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If radSPIV.Checked = True Then
            radNadirLinkToPano.Enabled = True
            radNadirLinkToHTML.Enabled = True
            txtLinkNadirHTML.Enabled = True
            cbxLinkNadirPano.Enabled = True
            chkKeepOriented.Enabled = True
            MyTour.Settings.General.OutputFormat = "SPIV"
            btnMakeTour.Text = "create tour for SPi-V"

            TabPanoADR.Enabled = True


        End If
        ' While a project is loading only the controls and the format are set, and the basedir
        ' checks below are skipped.
        If m_bIsLoading Then Exit Sub
        Dim result As MsgBoxResult
        Dim newBaseDir As String
        Try
            If radSPIV.Checked Then
                If txlBaseDir.Text.Trim <> "" Then
                    If Not txlBaseDir.Text.Trim.ToLower.EndsWith("dswmedia") Then
                        ' With panos loaded the basedir cannot move, so the switch is refused. The
                        ' form falls back to IVPPRO by checking that radio and running its
                        ' handler, so the controls match the restored format.
                        If MyTour.NoOfPanos > 0 Then
                            ReportLog.Notify("Sorry, can't change output format to SPi-V." & vbNewLine & "Tour has panos and basedir ends not with 'dswmedia'")
                            radPurePlayerPro.Checked = True
                            radPurePlayerPro_Click(sender, e)
                            Exit Sub
                        End If
                        ' For example, a basedir ending in \tour becomes \tour\dswmedia after OK.
                        ' Cancel leaves the format set to SPIV with the basedir unchanged.
                        result = MsgBox("Basedir MUST end with folder named 'dswmedia'" & vbNewLine & "Subfolder 'dswmedia' will be created and set as basedir", MsgBoxStyle.OkCancel, "Basedir of SPi-V tour")
                        If result = MsgBoxResult.Cancel Then Exit Sub
                        Try
                            If Not System.IO.File.Exists(System.IO.Path.Combine(txlBaseDir.Text.Trim, "dswmedia")) Then
                                newBaseDir = System.IO.Path.Combine(txlBaseDir.Text.Trim, "dswmedia")
                                System.IO.Directory.CreateDirectory(newBaseDir)
                                txlBaseDir.Text = newBaseDir
                            End If
                        Catch ex As Exception
                            ' If the folder cannot be created, the text box reverts to the stored
                            ' basedir, which is then saved back unchanged.
                            ReportLog.ShowError("Error creating subfolder " & newBaseDir)
                            txlBaseDir.Text = MyTour.Settings.General.Basedir
                        End Try
                    End If
                    ' Any non-empty basedir that gets this far enables the gallery tab and is
                    ' stored trimmed, including one that already ended in dswmedia.
                    TabThumbGallery.Enabled = True
                    MyTour.Settings.General.Basedir = txlBaseDir.Text.Trim
                Else
                    ' An empty basedir box is refilled from the stored basedir rather than saved.
                    txlBaseDir.Text = MyTour.Settings.General.Basedir
                End If
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Switches to IVP, which turns off the nadir links, keep-oriented and the ADR and gallery
    ''' tabs. A tour with a map only gets a notice; the switch still happens.
    ''' </summary>
    Private Sub radPurePlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If radPurePlayer.Checked = True Then
                If MyTour.HasMap Then ReportLog.Notify("PurePlayer does not support map/floorplan element.")
                radNadirLinkToPano.Enabled = False
                radNadirLinkToHTML.Enabled = False
                txtLinkNadirHTML.Enabled = False
                cbxLinkNadirPano.Enabled = False
                chkKeepOriented.Enabled = False
                MyTour.Settings.General.OutputFormat = "IVP"
                btnMakeTour.Text = "create tour for PurePlayer"
                TabPanoADR.Enabled = False
                TabThumbGallery.Enabled = False
            End If
            ' After loading, a basedir ending in dswmedia only triggers a notice. Nothing is moved
            ' or deleted.
            If m_bIsLoading Then Exit Sub

            If txlBaseDir.Text.Trim <> "" Then
                If txlBaseDir.Text.Trim.ToLower.EndsWith("dswmedia") Then
                    ReportLog.Notify("Basedir seems to be a SPi-V project dir." & vbNewLine & _
                                     "Folder 'dswmedia' and other SPi-V related ressources won't be deleted." & vbNewLine & _
                                      vbNewLine & "Please clean up manually!")
                End If
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Switches to IVPPRO: nadir links stay on, while keep-oriented and the ADR and gallery tabs
    ''' are turned off. The SPIV handler also calls this when it refuses its switch.
    ''' </summary>
    Private Sub radPurePlayerPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If radPurePlayerPro.Checked = True Then
                radNadirLinkToPano.Enabled = True
                radNadirLinkToHTML.Enabled = True
                txtLinkNadirHTML.Enabled = True
                cbxLinkNadirPano.Enabled = True
                chkKeepOriented.Enabled = False
                MyTour.Settings.General.OutputFormat = "IVPPRO"
                btnMakeTour.Text = "create tour for PurePlayerPro"
                TabPanoADR.Enabled = False
                TabThumbGallery.Enabled = False
            End If
            If m_bIsLoading Then Exit Sub

            If txlBaseDir.Text.Trim <> "" Then
                If txlBaseDir.Text.Trim.ToLower.EndsWith("dswmedia") Then
                    ReportLog.Notify("Basedir seems to be a SPi-V project dir." & vbNewLine & _
                                     "Folder 'dswmedia' and other SPi-V related ressources won't be deleted." & vbNewLine & _
                                      vbNewLine & "Please clean up manually!")
                End If
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Switches to PTV, which turns off every nadir link control and both the ADR and gallery tabs.
    ''' It gives the same dswmedia notice after loading.
    ''' </summary>
    Private Sub radPTViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If radPTviewer.Checked = True Then

                radNadirLinkToPano.Enabled = False
                radNadirLinkToHTML.Enabled = False
                txtLinkNadirHTML.Enabled = False
                cbxLinkNadirPano.Enabled = False
                chkKeepOriented.Enabled = False
                MyTour.Settings.General.OutputFormat = "PTV"
                btnMakeTour.Text = "create tour for PTViewer"
                TabPanoADR.Enabled = False
                TabThumbGallery.Enabled = False
            End If
            If m_bIsLoading Then Exit Sub

            If txlBaseDir.Text.Trim <> "" Then
                If txlBaseDir.Text.Trim.ToLower.EndsWith("dswmedia") Then
                    ReportLog.Notify("Basedir seems to be a SPi-V project dir." & vbNewLine & _
                                     "Folder 'dswmedia' and other SPi-V related ressources won't be deleted." & vbNewLine & _
                                      vbNewLine & "Please clean up manually!")
                End If
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Switches to FPP: the nadir controls are off and the gallery tab is on, matching the gallery
    ''' step that btnMakeTour_Click runs for FPP.
    ''' </summary>
    Private Sub radFPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If radFPP.Checked = True Then
                radNadirLinkToPano.Enabled = False
                radNadirLinkToHTML.Enabled = False
                txtLinkNadirHTML.Enabled = False
                cbxLinkNadirPano.Enabled = False
                chkKeepOriented.Enabled = False
                MyTour.Settings.General.OutputFormat = "FPP"
                btnMakeTour.Text = "create tour for FlashPanoramaPlayer"
                TabPanoADR.Enabled = False
                TabThumbGallery.Enabled = True

            End If
            If m_bIsLoading Then Exit Sub

            If txlBaseDir.Text.Trim <> "" Then
                If txlBaseDir.Text.Trim.ToLower.EndsWith("dswmedia") Then
                    ReportLog.Notify("Basedir seems to be a SPi-V project dir." & vbNewLine & _
                                     "Folder 'dswmedia' and other SPi-V related ressources won't be deleted." & vbNewLine & _
                                      vbNewLine & "Please clean up manually!")
                End If
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every click of the main tab strip. It re-activates the current pano so its controls
    ''' refresh, rotates the logo a quarter turn and sets the help topic ID for the selected tab.
    ''' Every tab except the main one blanks the preview browser when it shows a page.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Try

            SetActivePano(CurrentPanoID, 0)
            ' RotateFlip changes the bitmap in place, so four clicks bring the logo back to its
            ' starting orientation.
            Me.picBox_Logo.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
            Me.helpProvider1.SetHelpNavigator(TabControl1, HelpNavigator.TopicId)
            Select Case TabControl1.SelectedTab.Name.ToLower
                Case "tabmain"
                    ToolTip1.SetToolTip(PanelPanolist, "click thumb for preview")
                    helpProvider1.SetHelpKeyword(TabControl1, "270")
                Case "tabpano"
                    ' The pano tab also runs the sub-tab click handler so that tab's own state is
                    ' set up.
                    TabControlPano_Click(sender, e)
                    ToolTip1.SetToolTip(PanelPanolist, "click thumb to activate panorama for editing")
                    If AxWebBrowser_Prv.LocationURL <> "" Then AxWebBrowser_Prv.Navigate("about:blank")

                    helpProvider1.SetHelpKeyword(TabControl1, "30")
                Case "tabnadirlayer"
                    If AxWebBrowser_Prv.LocationURL <> "" Then AxWebBrowser_Prv.Navigate("about:blank")
                    helpProvider1.SetHelpKeyword(TabControl1, "320")
                Case Else
                    If AxWebBrowser_Prv.LocationURL <> "" Then AxWebBrowser_Prv.Navigate("about:blank")
                    helpProvider1.SetHelpKeyword(TabControl1, "270")
            End Select
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the nadir/cap image. The file must lie inside the basedir; the check ignores case and
    ''' treats / and \ alike. The name is stored relative to the basedir.
    ''' </summary>
    Private Sub btnLoadCapImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadCapImage.Click
        Try
            OpenFileDialog1.Title = "Select image for nadir/flat image"
            OpenFileDialog1.Filter = "Image|*.jpeg;*.jpg;*.tif;*.gif;*.png"
            OpenFileDialog1.InitialDirectory = MyTour.Settings.General.Basedir.Replace("/"c, IO.Path.DirectorySeparatorChar)
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.FileName = ""
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Not OpenFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
                    ReportLog.ShowError("Seleted file must be placed in basedir or subfolder of basedir")
                    Exit Sub
                End If
                Dim myFlatImage As FlatImage
                Dim relfilename As String
                ' For example, with basedir C:\tour\ and file C:\tour\img\cap.jpg, the trimmed
                ' basedir is 7 characters long. Adding 1 for the separator removes 8 characters
                ' and leaves img\cap.jpg.
                relfilename = OpenFileDialog1.FileName.Remove(0, MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
                myFlatImage = New FlatImage(relfilename)
                ' The global checkbox decides the owner: the whole tour when checked, otherwise
                ' only the current pano.
                If chkGlobalCapImage.Checked Then
                    MyTour.FlatImage = myFlatImage
                Else
                    CurrentPano.FlatImage = myFlatImage
                End If


                ' A separate bitmap is opened from the full path, only for the preview drawn in
                ' PicBoxCap_Paint.
                m_FlatImage = New Bitmap(OpenFileDialog1.FileName)
                gBoxNadirCap.Enabled = True
                cbxLinkNadirPano.Enabled = True
                chkKeepOriented.Enabled = True
                radNadirLinkToPano.Enabled = True
                radNadirLinkToHTML.Enabled = True
                txtLinkNadirHTML.Enabled = True
                ' Shows the new image's link and position and enables remove, as reselecting does.
                SetActivePano(CurrentPanoID)
                PicBoxCap.Refresh()
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the cap image centred and scaled to fit the box while keeping its aspect ratio. For
    ''' example, a 400x200 image (ratio 2) in a 300x300 box gives 300*2 = 600, which is more than
    ''' 300, so the size is 300x150 at y offset 75. Nothing is drawn while no image is loaded.
    ''' </summary>
    Private Sub PicBoxCap_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PicBoxCap.Paint
        Try
            Dim g As Graphics = e.Graphics
            If Not m_FlatImage Is Nothing Then
                Dim destRect As Rectangle
                Dim ratio As Double

                destRect = New Rectangle
                ratio = m_FlatImage.Width / m_FlatImage.Height
                If PicBoxCap.Height * ratio > PicBoxCap.Width Then
                    destRect.Width = PicBoxCap.Width
                    destRect.Height = CInt(PicBoxCap.Width / ratio)
                Else
                    destRect.Width = CInt(PicBoxCap.Height * ratio)
                    destRect.Height = PicBoxCap.Height
                End If
                destRect.X = CInt((PicBoxCap.Width - destRect.Width) / 2)
                destRect.Y = CInt((PicBoxCap.Height - destRect.Height) / 2)
                g.DrawImage(m_FlatImage, destRect)
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking the global option drops the tour-wide image and leaves any per-pano images alone.
    ''' Checking it changes nothing until an image is loaded. Both are skipped while a project
    ''' loads.
    ''' </summary>
    Private Sub chkGlobalCapImage_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGlobalCapImage.CheckStateChanged
        If m_bIsLoading Then Exit Sub
        ' The tip is shown only when the SPIV format is selected.
        If radSPIV.Checked And chkGlobalCapImage.Checked Then ReportLog.Notify("Instead of using this option for global nadir/cap-image, you can use the '" & _
                                                                                "SPi-V scriptlet" & "' option on the 'misc' tab")
        If Not chkGlobalCapImage.Checked Then MyTour.FlatImage = Nothing
    End Sub

#End Region

End Class
