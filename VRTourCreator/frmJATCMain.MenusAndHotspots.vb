Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class frmJATCMain
	Inherits System.Windows.Forms.Form

#Region " radio group events for map/floorplan positioning (upperleft/right are already occupied by the map info feature)"
	''' <summary>
	''' Nothing is stored without a map. Only the button that becomes checked writes its value, so
	''' the unchecking event of the previously selected button changes nothing.
	''' </summary>
	Private Sub radLeftBottom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLeftBottom.CheckedChanged
		If (Not MyTour.HasMap) Then Return
		If radLeftBottom.Checked Then MyTour.GetMap().MapPositionSPiV = 7
	End Sub
	Private Sub radCenterBottom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCenterBottom.CheckedChanged
		If (Not MyTour.HasMap) Then Return
		If radCenterBottom.Checked Then MyTour.GetMap().MapPositionSPiV = 8
	End Sub
	Private Sub radRightBottom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRightBottom.CheckedChanged
		' Unlike the other two bottom buttons, this one also ignores changes while m_bIsLoading is
		' set.
		If m_bIsLoading Then Return
		If (Not MyTour.HasMap) Then Return
		If radRightBottom.Checked Then MyTour.GetMap().MapPositionSPiV = 9
	End Sub

#End Region

#Region " compass "

	''' <summary>
	''' The declination belongs to the pano that the current hotspot links to, not to the pano being
	''' shown. The dial angle is stored there and then converted for display in
	''' txtCompassDeclination.
	''' </summary>
	Private Sub CtrlBearing_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
	  Handles CtrlBearing.MouseUp
		Try
			' CurrentHSLinkDestID returns "" both when no pano is loaded and when the current
			' hotspot cannot be read, so this one check covers both cases.
			If CurrentHSLinkDestID = "" Then
				ReportLog.Notify("Hotlink target must be set before defining compass declination")
				Return
			Else
				' The angle passes through the text box and is parsed back with CSng, so the
				' stored value always matches the text shown.
				txtDeclination.Text = CStr(CtrlBearing.angleValue)
				MyTour.GetPano(CurrentHSLinkDestID).CompassDeclination = CSng(txtDeclination.Text)
				Dim fDecl As Single
				fDecl = MyTour.GetPano(CurrentHSLinkDestID).CompassDeclination
				' The comparison is exact, so only "SPIV" in capitals takes the first branch.
				' SPIV: 270 becomes 360-270 = 90 and 90 becomes -90. Other formats: 270 becomes
				' 270-360 = -90 and 90 stays 90.
				If MyTour.Settings.General.OutputFormat = "SPIV" Then
					If fDecl > 180 Then
						fDecl = 360 - fDecl
					Else
						fDecl = -fDecl
					End If
				Else
					If fDecl > 180 Then
						fDecl -= 360
					End If
				End If
				txtCompassDeclination.Text = CStr(fDecl)
			End If
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Private Sub txtDeclination_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
 Handles txtDeclination.Leave
		Try
			' The link target is needed because the value is written to the destination pano, as
			' on the compass dial.
			If m_bIsLoading Or CurrentHSLinkDestID = "" Then Return
			If IsNumeric(txtDeclination.Text) Then
				MyTour.GetPano(CurrentHSLinkDestID).CompassDeclination = CSng(txtDeclination.Text)
				Dim fDecl As Single
				fDecl = MyTour.GetPano(CurrentHSLinkDestID).CompassDeclination

				' The dial follows the typed value, rounded by CInt, for example 12.6 gives 13.
				CtrlBearing.angleValue = CInt(fDecl)
				If MyTour.Settings.General.OutputFormat = "SPIV" Then
					If fDecl > 180 Then
						fDecl = 360 - fDecl
					Else
						fDecl = -fDecl
					End If
				Else
					If fDecl > 180 Then
						fDecl -= 360
					End If
				End If
				txtCompassDeclination.Text = CStr(fDecl)
			Else
				txtDeclination.Text = "0"
				txtCompassDeclination.Text = "0"
			End If
			' This runs after both branches, so after a reset the dial also shows 0.
			CtrlBearing.angleValue = CInt(txtDeclination.Text)
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub

#End Region
#Region " map & floorplan controls "

	''' <summary>
	''' The X and Y handlers both write the whole point, and only when both boxes are numeric.
	''' Otherwise the pano keeps its old position. CInt rounds decimal input.
	''' </summary>
	Private Sub txtMapPosIVP_X_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMapPosIVP_X.Leave
		If m_bIsLoading Then Return
		If IsNumeric(txtMapPosIVP_X.Text) And IsNumeric(txtMapPosIVP_Y.Text) Then
			CurrentPano.MapPositionIVP = New Point(CInt(txtMapPosIVP_X.Text), CInt(txtMapPosIVP_Y.Text))
		End If
	End Sub
	Private Sub txtMapPosIVP_Y_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMapPosIVP_Y.Leave
		If m_bIsLoading Then Return
		If IsNumeric(txtMapPosIVP_X.Text) And IsNumeric(txtMapPosIVP_Y.Text) Then
			CurrentPano.MapPositionIVP = New Point(CInt(txtMapPosIVP_X.Text), CInt(txtMapPosIVP_Y.Text))
		End If
	End Sub

#End Region
#Region " other general tools "
	''' <summary>
	''' Only an explicit Yes continues. The returned count is reported as the number of hotspots
	''' added.
	''' </summary>
	Private Sub btnMakeAutoHotspots_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeAutoHotspots.Click
		Try
			Dim iResult As MsgBoxResult
			iResult = MsgBox("Set correct bearing for all panos?" & _
			  vbNewLine & "All possible hotspots will be calculated and added to the panos." & _
			  vbNewLine & "Old hotspots will not be removed." & _
			  "Continue?", MsgBoxStyle.YesNo, "JATC")
			If iResult <> MsgBoxResult.Yes Then
				Return
			End If
			ReportLog.Append("Creating hotspots")
			ReportLog.Clear()
			Dim iCount As Integer
			iCount = clsJATCTools.CalcPossibleHotspots(MyTour)
			ReportLog.Notify("Added " & CStr(iCount) & " hotspots to project." & vbNewLine &
			  "You must adjust each tilt value.")
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	''' <summary>
	''' The image is rotated in place. Ten quarter turns are 900°, so each hover leaves the logo
	''' turned 180° from before. The waits grow from 30 to 300 ms, 1650 ms in total, and the form
	''' does not respond during them.
	''' </summary>
	Private Sub picBox_Logo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
		For i As Integer = 1 To 10
			picBox_Logo.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
			picBox_Logo.Refresh()
			System.Threading.Thread.Sleep(30 * i)
		Next
	End Sub
	Private Sub picBox_Logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBox_Logo.Click
		Dim FInfo As New FormInfo()
		FInfo.ShowDialog()
	End Sub
	Private Sub txlHSTitel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txlHSTitel.Leave
		' CurrentHSID returns -1 when there is no pano or the lookup fails, so the second check
		' skips writing when no hotspot is selected.
		If CurrentPanoID = "" Then Return
		If CurrentHSID > -1 Then
			CurrentPano.GetHotspot(CurrentHSID).Titel = txlHSTitel.Text
		End If
	End Sub
	''' <summary>
	''' Only pan changes. Tilt comes from the first ShapeDEG point and the radius is kept.
	''' Non-numeric text is reset to "0" and the hotspot is left as it was.
	''' </summary>
	Private Sub txtHSPan_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			If CurrentPanoID = "" Then Return
			If CurrentHSID > -1 Then
				If IsNumeric(txtHSPan.Text) Then
					ChangeHotspotCoords(CSng(txtHSPan.Text), CSng(CurrentPano.GetHotspot(CurrentHSID).ShapeDEG(0).y), CurrentPano.GetHotspot(CurrentHSID).Radius)
					Me.CtrlPanoDisplay.Refresh()
				Else
					txtHSPan.Text = "0"
				End If
			End If
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	''' <summary>
	''' Same as the pan handler with the roles swapped: the first ShapeDEG point keeps its pan and
	''' the typed tilt replaces its tilt.
	''' </summary>
	Private Sub txtHSTilt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHSTilt.Leave
		Try
			If CurrentPanoID = "" Then Return
			If CurrentHSID > -1 Then
				If IsNumeric(txtHSTilt.Text) Then
					ChangeHotspotCoords(CSng(CurrentPano.GetHotspot(CurrentHSID).ShapeDEG(0).x), CSng(txtHSTilt.Text), CurrentPano.GetHotspot(CurrentHSID).Radius)
					Me.CtrlPanoDisplay.Refresh()
				Else
					txtHSTilt.Text = "0"
				End If
			End If
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	''' <summary>
	''' The first ShapeDEG point is kept and only the radius is replaced. Non-numeric text is reset
	''' to "20". Unlike pan and tilt, no repaint follows here.
	''' </summary>
	Private Sub txtHSSize_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHSSize.Leave
		Try
			If CurrentPanoID = "" Then Return
			If CurrentHSID > -1 Then
				If IsNumeric(txtHSSize.Text) Then
					ChangeHotspotCoords(CSng(CurrentPano.GetHotspot(CurrentHSID).ShapeDEG(0).x), CSng(CurrentPano.GetHotspot(CurrentHSID).ShapeDEG(0).y), CInt(txtHSSize.Text))
				Else
					txtHSSize.Text = "20"
				End If
			End If
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	''' <summary>
	''' The hotspot's shape is replaced by one point, so a polygon or rectangle becomes a single
	''' point with radius iSize. The pixel point comes from Deg2XY with "SPIV", the same sign
	''' convention that the drawing code uses with XY2Deg.
	''' </summary>
	Private Sub ChangeHotspotCoords(ByVal iPan As Single, ByVal iTilt As Single, ByVal iSize As Integer)
		Dim ptDeg As New PointF
		ptDeg.X = iPan
		ptDeg.Y = iTilt
		' ptlist and ptlistDEG are the same buffers used while drawing, so any points placed but
		' not yet saved are discarded here.
		ptlistDEG.Clear()
		ptlist.Clear()
		Dim ptPix As Point
		' The pano's VFOV is rounded to a whole number before the conversion.
		ptPix = ctrlPanoDisplay.Deg2XY(ptDeg, CurrentPano.ImgSize, CInt(CurrentPano.VFOV), "SPIV")
		ptlist.Add(ptPix)
		ptlistDEG.Add(ptDeg)
		' Copies are stored because the shared lists are cleared just below.
		CurrentPano.GetHotspot(CurrentHSID).ShapeDEG = CType(ptlistDEG.Clone(), ArrayList)
		CurrentPano.GetHotspot(CurrentHSID).Shape = CType(ptlist.Clone(), ArrayList)
		CurrentPano.GetHotspot(CurrentHSID).Radius = iSize
		ptlistDEG.Clear()
		ptlist.Clear()

	End Sub
	Private Sub txtDescription_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Leave
		Try
			If CurrentPanoID = "" Then Return
			CurrentPano.Description = txtDescription.Text
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
#End Region
	Public Sub ToolStripMenuItem_NewTour_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		'create new tour
		Try
			Dim iMsgResult As MsgBoxResult
			iMsgResult = MsgBox("Start new empty tour and reset all current settings?", MsgBoxStyle.YesNoCancel, "JATC - new tour")
			' Cancel and No both leave the current tour untouched.
			If (iMsgResult = MsgBoxResult.Cancel Or iMsgResult = MsgBoxResult.No) Then Return
			'if a tour is loaded clear and unlock browser
			If AxWebBrowser_Prv.LocationURL <> "" Then
				AxWebBrowser_Prv.Navigate("about:blank")
			End If
			' As at startup, settings are loaded first because the new tour is initialised from
			' m_JATCSettings.
			LoadSettings()
			MyTour = Nothing
			MyTour = New Tour_2
			MyTour.Init(m_JATCSettings)
			CtrlPanoDisplay.Clear() 'Do not null it, used to load images
			PanelPanolist.Controls.Clear()
			cbxLinkDestPano.Items.Clear()
			cbxLinkNadirPano.Items.Clear()
			' The selected hotspot and bm are reset only when the display holds no image after
			' Clear.
			If CtrlPanoDisplay.Image Is Nothing Then
				TabPanoPano.Enabled = False
				SetActiveHotspot(-1)
				bm = Nothing
			End If
			PanelPanolist.Refresh()
			' "-----" is added again before any pano entries so that it stays the first item of
			' both lists.
			cbxLinkDestPano.Items.Add("-----")
			cbxLinkNadirPano.Items.Add("-----")

			' Filled as at startup: no basedir prompt while loading, then the basedir is checked.
			m_bIsLoading = True
			txlBaseDir.Text = MyTour.Settings.General.Basedir
			txlTitel.Text = MyTour.Settings.General.TourTitle
			txlStartseite.Text = MyTour.Settings.General.Startpage
			txlScreen_Width.Text = MyTour.Settings.General.OutputWidth
			txlScreen_Height.Text = MyTour.Settings.General.OutputHeight
			Select Case MyTour.Settings.General.OutputFormat.ToUpper()
				Case "SPIV"
					radSPIV.Checked = True
				Case "IVP"
					radPurePlayer.Checked = True
				Case "IVPPRO"
					radPurePlayerPro.Checked = True
				Case "PTV"
					radPTviewer.Checked = True
				Case "FPP"
					radFPP.Checked = True
			End Select
			m_bIsLoading = False
			' Runs after the flag is cleared, so the new tour's base directory decides which tabs
			' are enabled.
			VerifyBaseDir()

			cbxMoveDir.DataSource = [Enum].GetNames(GetType(Pano_2.MovementDir))
			chkAutoMovement.CheckState = CheckState.Unchecked
			chkAutoMovement_CheckStateChanged(sender, e)
			tolDrawPoly.Enabled = False
			tolDrawRect.Enabled = False
			tolDrawPoint.Enabled = False
			' With no project file, Save stays disabled until Save As writes a file.
			m_ProjectFile = ""
			saveToolStripMenuItem.Enabled = False
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Public Sub ToolStripMenuItem_LoadTour_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		'load tour
		OpenFileDialog1.Title = "Select project"
		OpenFileDialog1.Filter = "JATC project|*.jt2"
		Try
			' Cancelling the dialog leaves the current tour as it is.
			If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
				Dim strName As String = OpenFileDialog1.FileName
				LoadTourFromFile(strName)
			End If
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Public Sub ToolStripMenuItem_SaveTourAs_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		' The default file name comes from the tour title with spaces replaced. For example, "My
		' Tour" gives "My_Tour.jt2".
		Dim fileproject As String = MyTour.Settings.General.TourTitle.Replace(" ", "_") + ".jt2"

		SaveFileDialog1.Title = "Save project"
		SaveFileDialog1.Filter = "JATC project|*.jt2"
		SaveFileDialog1.FileName = fileproject
		SaveFileDialog1.AddExtension = True
		SaveFileDialog1.InitialDirectory = MyTour.Settings.General.Basedir
		Try
			If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
				' The path is kept before writing, so later Save calls use it even if this write
				' fails.
				m_ProjectFile = SaveFileDialog1.FileName
				Try
					' FileMode.Create overwrites an existing file. BinaryFormatter writes the
					' whole object graph reachable from MyTour. Any type in that graph that is not
					' serializable makes Serialize throw, and the error goes to the log.
					Dim fs As New FileStream(m_ProjectFile, FileMode.Create)
					Dim formatter As New BinaryFormatter
					formatter.Serialize(fs, MyTour)
					fs.Close()
					' Save is enabled only after a write that did not throw.
					saveToolStripMenuItem.Enabled = True
					ReportLog.Insert("Tour saved as " & m_ProjectFile)
				Catch expError As Exception
					ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
				End Try
			End If
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Public Sub ToolStripMenuItem_SaveTour_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		If m_ProjectFile = "" Then
			' With no project file, the menu item that raised the event disables itself and
			' nothing is written.
			sender.enabled = False
		Else
			Try
				' Overwrites the project file with the current tour, in the same format as Save
				' As.
				Dim fs As New FileStream(m_ProjectFile, FileMode.Create)
				Dim formatter As New BinaryFormatter
				formatter.Serialize(fs, MyTour)
				fs.Close()
				ReportLog.Insert("Tour saved as " & m_ProjectFile)
			Catch expError As Exception
				ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
			End Try
		End If
	End Sub
	Public Sub ToolStripMenuItem_Exit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Close()  'quit program
	End Sub
	Public Sub ToolStripMenuItem_SettingsOutputIndependent_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			' Each settings command opens a new instance of its dialog modally, so the main form
			' waits until it closes.
			Dim X As New frmSettingsGeneral
			X.ShowDialog()
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Public Sub ToolStripMenuItem_SettingsSPiV_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			Dim X As New frmSettingsSPIV()
			X.ShowDialog()
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Public Sub ThumbGalleryToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			Dim X As New frmSettingsThumbGallery()
			X.ShowDialog()
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Public Sub ToolStripMenuItem_SettingsIVP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			Dim X As New frmSettingsIVP()
			X.ShowDialog()
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Public Sub TabControl1KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		Try
			' The Ctrl state is recorded on every key press, on any tab, before the zoom checks.
			m_CtrlKeyIsPressed = e.Control
			If TabControl1.SelectedTab.Name.ToLower() = "tabpano" Then
				If m_bPanoHasFocus Then
					' Zoom keys work only on the pano tab while the pano has focus. Shift takes
					' priority, so Shift+Ctrl zooms in.
					If e.Shift Then
						CtrlPanoDisplay.Zoom *= 1.2
					ElseIf e.Control Then
						CtrlPanoDisplay.Zoom *= 0.8
					End If
				End If
			End If
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Sub TabControl1KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		Try
			' Releasing any key clears the flag, not only Ctrl.
			m_CtrlKeyIsPressed = False
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Sub PicBoxHSImage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			Dim imgFilePath As String
			' The picture box's Tag names the image slot. The same Tag picks the hotspot property
			' below.
			OpenFileDialog1.Title = "Image used for hotspot (" + sender.tag + ")"
			OpenFileDialog1.Filter = "Image|*.gif;*.png"
			OpenFileDialog1.InitialDirectory = MyTour.Settings.General.Basedir.Replace("/"c, IO.Path.DirectorySeparatorChar)
			OpenFileDialog1.CheckFileExists = True
			OpenFileDialog1.FileName = ""
			If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
				imgFilePath = OpenFileDialog1.FileName
				'if the fiele is not inside basedir, project public_dir or common, we must offer a copy thing
				If Not OpenFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
					ReportLog.Notify("Selected file must be placed in basedir or subfolder")
					If Not OpenFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
						ReportLog.Notify("Selected file must be placed in basedir or subfolder")
						'The image file is not inside the project dir. If we store it as relative (../images/bla.png) It will run ok with fpp but not with the other formats.
						'We need to copy the file inside the current project dir so, as it happens in generateHotspotImages, we can safely link to it
						Dim rslt As MsgBoxResult
						rslt = MsgBox("Selected file is not in basedir." & vbNewLine &
							   "Copy file to current basedir /common?", MsgBoxStyle.OkCancel, "Select image")
						If (rslt = MsgBoxResult.Cancel) Then
							Exit Sub
						End If

						'the rslt was OK, then we do this
						Dim fname As String = Path.GetFileName(OpenFileDialog1.FileName)
						Dim targetpath As String 'We will copy the file to the /common folder
						targetpath = MyTour.Settings.General.Basedir
						targetpath = Path.Combine(targetpath, "common")
						' The file is copied into basedir/common, which is created if missing. An
						' existing file with the same name is overwritten.
						Directory.CreateDirectory(targetpath)
						System.IO.File.Copy(OpenFileDialog1.FileName, Path.Combine(targetpath, fname), True)
						ReportLog.Append("Copied " + fname + " to " + targetpath)
						imgFilePath = Path.Combine(targetpath, fname)
					Else
						imgFilePath = OpenFileDialog1.FileName
					End If
				End If
				'imported to MyTour.Settings.General.Basedir, so we create the relatiove path and save it
				Dim relimgFilePath As String = imgFilePath.Remove(0, MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
				' AutoSize is turned off first so the box keeps its size and the preview is fitted
				' to that fixed width and height.
				CType(sender, PictureBox).AutoSize = False

				Dim nImgWidth As Integer = CType(sender, PictureBox).Width
				Dim nImgHeight As Integer = CType(sender, PictureBox).Height

				Dim imgproc As New ImageProcessor
				Dim fittedImg As Image
				' The preview is read from the file picked in the dialog, not from the copy in
				' common.
				fittedImg = imgproc.FitImage(New Bitmap(OpenFileDialog1.FileName), nImgWidth, nImgHeight)
				sender.Image = fittedImg
				' The Tag is compared in lowercase. A Tag other than base, pressed or hover shows
				' the preview but stores no path.
				Select Case sender.tag.tolower()
					Case "base"
						CurrentPano.GetHotspot(CurrentHSID).HSImage.BaseImg = relimgFilePath
					Case "pressed"
						CurrentPano.GetHotspot(CurrentHSID).HSImage.PressedImg = relimgFilePath
					Case "hover"
						CurrentPano.GetHotspot(CurrentHSID).HSImage.HoverImg = relimgFilePath
				End Select
			End If
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
	Public Sub ChkHSImageDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			' Checked means the hotspot uses default images. Its own HSImage is removed and the
			' custom colour and image controls are disabled.
			If sender.checked Then
				panelBaseColor.Enabled = False
				panelHoverColor.Enabled = False
				panelPressedColor.Enabled = False
				PicBoxHSImageBase.Enabled = False
				PicBoxHSImageHover.Enabled = False
				PicBoxHSImagePressed.Enabled = False
				CurrentPano.GetHotspot(CurrentHSID).HSImage = Nothing
				SetActiveHotspot_LoadHotspotImages(CurrentHSID)
			Else
				panelBaseColor.Enabled = True
				panelHoverColor.Enabled = True
				panelPressedColor.Enabled = True
				PicBoxHSImageBase.Enabled = True
				PicBoxHSImageHover.Enabled = True
				PicBoxHSImagePressed.Enabled = True
				' Unchecking starts the hotspot from a clone of the tour's default image set, the
				' map default when the current pano is a map.
				If CurrentPano.IsMap Then
					CurrentPano.GetHotspot(CurrentHSID).HSImage = MyTour.MapHotspotImageDefault.Clone()
				Else
					CurrentPano.GetHotspot(CurrentHSID).HSImage = MyTour.HotspotImageDefault.Clone()
				End If
			End If
		Catch expError As Exception
			ReportLog.ShowError(expError.Message + vbNewLine + expError.StackTrace.ToString())
		End Try
	End Sub
End Class
