' Event handlers of the main form for the ADR panel (dark image, blend mask, contrast, blur and
' numeric parameters), the viewer position and size boxes, the help and settings dialogs, and the
' thumbnail gallery check. The handlers share form state: CurrentPano receives the ADR settings,
' MyTour.Settings.General.Basedir is the root that every chosen image must lie under and against
' which file names are stored relative, and m_ADRMask holds the base mask bitmap. Loading a dark
' image, resetting, blurring or loading a mask file replace m_ADRMask, and the contrast slider
' always derives the shown mask from it. Saving writes whatever the mask picture box currently
' shows.
Option Explicit On

Imports System.IO
Imports System.Drawing.Imaging

Partial Public Class frmJATCMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Shared by the colour panels: the panel's Tag, compared in lower case, picks which colour of
	''' the current hotspot's image receives the chosen colour. A Tag other than the three listed
	''' leaves only the panel's own BackColor changed. Cancelling the dialog changes nothing.
	''' </summary>
	Private Sub PanelColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
				sender.BackColor = ColorDialog1.Color
				Select Case sender.tag.tolower
					Case "base"
						CurrentPano.GetHotspot(CurrentHSID).HSImage.BaseColor = Nothing
						CurrentPano.GetHotspot(CurrentHSID).HSImage.BaseColor = ColorDialog1.Color
					Case "pressed"
						CurrentPano.GetHotspot(CurrentHSID).HSImage.PressedColor = ColorDialog1.Color
					Case "hover"
						CurrentPano.GetHotspot(CurrentHSID).HSImage.HoverColor = ColorDialog1.Color
				End Select
			End If

		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Lets the user pick the dark exposure, stores its path relative to Basedir on the current
	''' panorama, switches ADR on and computes a fresh mask from the image. After that, the save,
	''' reset and contrast controls are enabled.
	''' </summary>
	Public Sub BtnADRLoadDarkImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			Dim filename As String
			Dim relPath As String

			OpenFileDialog1.Title = "Select dark image for ADR"
			OpenFileDialog1.Filter = "Image|*.jpeg;*.jpg;*.tif;*.gif"
			OpenFileDialog1.InitialDirectory = MyTour.Settings.General.Basedir.Replace("/", "\")
			OpenFileDialog1.CheckFileExists = True
			OpenFileDialog1.FileName = ""
			OpenFileDialog1.Multiselect = False
			If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
				' Separators and case are normalised on both sides, so "c:/Tour/x.jpg" counts as
				' inside a Basedir of "C:\tour".
				If Not OpenFileDialog1.FileNames.GetValue(0).Replace("\", "/").ToUpper.StartsWith(MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
					ReportLog.Notify("Selected file must be placed in basedir (see first tab)")
					If Not OpenFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
						ReportLog.Notify("Selected file must be placed in basedir or subfolder")
						Dim MsgResult As MsgBoxResult = MsgBox("Selected file is not in basedir." & ControlChars.NewLine & "Copy file to current basedir?", MsgBoxStyle.OkCancel, "Select image")
						' Cancel leaves the panorama and the mask untouched.
						If MsgResult = MsgBoxResult.Cancel Then Exit Sub
						Dim shortfilename As String = Path.GetFileName(OpenFileDialog1.FileName)
						Dim destfolder As String = MyTour.Settings.General.Basedir
						' The copy lands directly in Basedir, not a subfolder, and the True
						' argument overwrites a file of the same name already there.
						System.IO.File.Copy(OpenFileDialog1.FileName, Path.Combine(destfolder, shortfilename), True)
						ReportLog.Append("Copied " & shortfilename & " to " & destfolder)
						filename = Path.Combine(destfolder, shortfilename)
					Else
						filename = OpenFileDialog1.FileName
					End If
				Else
					filename = OpenFileDialog1.FileName
				End If
				'IMPORTANT
				relPath = ""
				' Removes the base directory, less any trailing separator, plus one separator
				' character. For example, with Basedir "C:\tour" (7 characters)
				' and file "C:\tour\img\dark.jpg", Remove(0, 8) gives "img\dark.jpg". The branches
				' above guarantee the file starts with Basedir, either by the prefix check or by
				' copying it there.
				relPath = filename.Remove(0, MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
				CurrentPano.ApplyADR = True
				CurrentPano.ADRDarkImageFilename = relPath

				' The bitmap stays in the dark image picture box, which is where
				' BtnADRMaskResetClick later reads it from.
				Dim imgTmp As New Bitmap(Path.Combine(MyTour.Settings.General.Basedir, relPath))
				PicBoxADRDarkImage.Image = imgTmp

				Dim imgProc As New ImageProcessor
				' m_ADRMask is the mask before any contrast, so the slider can always work from
				' this unaltered base.
				m_ADRMask = imgProc.CalculateADRMask(imgTmp)
				PicBoxADRMask.Image = m_ADRMask
				btnADRSaveBlendMask.Enabled = True
				btnADRMaskReset.Enabled = True
				tBarContrast.Enabled = True
			End If
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Turns every ADR control on or off with the check box. When no panorama is selected, only the
	''' controls change. In the checked branch the contrast slider ends up enabled, because the
	''' later assignment overrides the earlier one, and save starts disabled until the mask changes.
	''' </summary>
	Public Sub ChkApplyADRClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If Not CurrentPano Is Nothing Then CurrentPano.ApplyADR = sender.checked
		If sender.checked Then
			PicBoxADRDarkImage.Enabled = True
			PicBoxADRMask.Enabled = True
			tBarContrast.Enabled = False
			chkAutoBlendMask.Enabled = True
			btnADRLoadDarkImage.Enabled = True
			' The load button is on only while the auto blend mask is off; ChkAutoBlendMaskClick
			' toggles it later.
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
	End Sub

	''' <summary>
	''' The contrast factor is 0.1 times the slider value, so 10 gives 1.0 and 15 gives 1.5. It is
	''' applied to m_ADRMask rather than to the shown image, so moving the slider back and forth
	''' never compounds. Only the display changes; m_ADRMask keeps the uncontrasted mask.
	''' </summary>
	Public Sub TBarContrastValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			Dim imgProc As New ImageProcessor
			PicBoxADRMask.Image = imgProc.SetContrast(m_ADRMask, 0.1F * tBarContrast.Value)
			btnADRSaveBlendMask.Enabled = True
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Blurs the mask as shown, including any contrast, and makes the result the new base
	''' m_ADRMask. With no mask shown it does nothing.
	''' </summary>
	Public Sub BtnADRBlurMeanClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If PicBoxADRMask.Image Is Nothing Then Exit Sub
			Dim img As Image = PicBoxADRMask.Image
			Dim imgProc As New ImageProcessor
			ReportLog.Notify("Bluring image")
			m_ADRMask = imgProc.Blur(img, imgProc.KernelMean)
			PicBoxADRMask.Image = m_ADRMask
			' The previous shown image is disposed only after the picture box holds the new one.
			If Not img Is Nothing Then img.Dispose()
			ReportLog.Append(" - . - . Done")
			btnADRSaveBlendMask.Enabled = True
			' Setting the slider to 10 (factor 1.0) fires TBarContrastValueChanged when the value
			' differs, which redraws the new base at neutral contrast.
			tBarContrast.Value = 10
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Works like BtnADRBlurMeanClick, but uses the Gaussian kernel; the blurred result becomes the
	''' new base mask.
	''' </summary>
	Public Sub BtnADRBlurGaussClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If PicBoxADRMask.Image Is Nothing Then Exit Sub
			Dim img As Image = PicBoxADRMask.Image
			Dim imgProc As New ImageProcessor
			ReportLog.Notify("Bluring image")
			m_ADRMask = imgProc.Blur(img, imgProc.KernelGauss)
			PicBoxADRMask.Image = m_ADRMask
			ReportLog.Append(" - . - . Done")
			If Not img Is Nothing Then img.Dispose()
			btnADRSaveBlendMask.Enabled = True
			' As after the mean blur, the blurred mask is the new base for the contrast.
			tBarContrast.Value = 10
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Saves the shown mask, with its contrast, as JPEG to Basedir combined with the panorama's
	''' mask file name. It then disables its own button, so the button comes back only when a later
	''' change to the mask enables it again.
	''' </summary>
	Public Sub BtnADRSaveBlendMaskClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			Dim maskFilename As String = Path.Combine(MyTour.Settings.General.Basedir, CurrentPano.ADRMaskImageFilename)
			Dim img As Image = PicBoxADRMask.Image
			img.Save(maskFilename, ImageFormat.Jpeg)
			ReportLog.Notify("Saved mask file as" & ControlChars.NewLine & maskFilename)
			sender.enabled = False
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Recomputes the base mask from the dark image in its picture box, discarding blurs and any
	''' loaded mask file. The slider keeps its value, but the shown mask is the new base without
	''' contrast applied.
	''' </summary>
	Public Sub BtnADRMaskResetClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			Dim img As Image = PicBoxADRDarkImage.Image
			Dim imgProc As New ImageProcessor
			m_ADRMask = imgProc.CalculateADRMask(img)
			PicBoxADRMask.Image = m_ADRMask
			btnADRSaveBlendMask.Enabled = True
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' The selected item is stored on the panorama as it is, through late binding on sender.
	''' </summary>
	Public Sub CbxADRSpotsSelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			CurrentPano.ADRSpots = sender.SelectedItem
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' As with the spots box, the selected item goes to the panorama unchanged.
	''' </summary>
	Public Sub CbxADRDistributionSelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			CurrentPano.ADRDistribution = sender.SelectedItem
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' On leaving the box, text that is not numeric is replaced with a default before it is stored,
	''' so the box and the panorama agree. The defaults are 100 here, 1 for max and max step, and 5
	''' for step increase. The text is converted implicitly on assignment.
	''' </summary>
	Public Sub TxtADRMinLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If Not IsNumeric(sender.text) Then sender.text = "100"
			CurrentPano.ADRMin = sender.text
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Same pattern as TxtADRMinLeave, with a default of "1".
	''' </summary>
	Public Sub TxtADRMaxLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If Not IsNumeric(sender.text) Then sender.text = "1"
			CurrentPano.ADRMax = sender.text
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Same pattern, with a default of "1".
	''' </summary>
	Public Sub TxtADRMaxStepLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If Not IsNumeric(sender.text) Then sender.text = "1"
			CurrentPano.ADRMaxStep = sender.text
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Same pattern, with a default of "5".
	''' </summary>
	Private Sub TxtADRStepIncreaseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If Not IsNumeric(sender.text) Then sender.text = "5"
			CurrentPano.ADRStepincrease = sender.text
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Loads a ready-made blend mask, using the same inside-Basedir check and copy offer as the
	''' dark image. It accepts only .jpg files and neither recomputes anything nor enables save.
	''' </summary>
	Public Sub BtnADRLoadMaskImageClick(ByVal sender As Object, ByVal e As EventArgs)
		Try
			Dim relPath As String, filename As String
			OpenFileDialog1.Title = "Image to be used as blend mask"
			OpenFileDialog1.Filter = "Image|*.jpg"
			OpenFileDialog1.InitialDirectory = MyTour.Settings.General.Basedir.Replace("/", "\")
			OpenFileDialog1.CheckFileExists = True
			OpenFileDialog1.FileName = ""

			If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
				If Not OpenFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
					ReportLog.Notify("Selected file must be placed in basedir or subfolder")
					If Not OpenFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
						ReportLog.Notify("Selected file must be placed in basedir or subfolder")
						Dim MsgResult As MsgBoxResult = MsgBox("Selected file is not in basedir." & ControlChars.NewLine & "Copy file to current basedir?", MsgBoxStyle.OkCancel, "Select image")
						If MsgResult = MsgBoxResult.Cancel Then Exit Sub
						Dim shortfilename As String = Path.GetFileName(OpenFileDialog1.FileName)
						Dim destfolder As String = MyTour.Settings.General.Basedir
						System.IO.File.Copy(OpenFileDialog1.FileName, Path.Combine(destfolder, shortfilename), True)
						ReportLog.Append("Copied " & shortfilename & " to " & destfolder)
						filename = Path.Combine(destfolder, shortfilename)
					Else
						filename = OpenFileDialog1.FileName
					End If
				Else
					filename = OpenFileDialog1.FileName
				End If
				' The same relative-path rule as for the dark image: Basedir without its trailing
				' separator, plus one character, is removed.
				relPath = filename.Remove(0, MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
				' A loaded mask replaces the base mask. Recording its name below makes a later
				' save write back to this same file, so the mask is a copy that leaves the file free.
				Using maskFile As New Bitmap(Path.Combine(MyTour.Settings.General.Basedir, relPath))
					m_ADRMask = New Bitmap(maskFile)
				End Using
				PicBoxADRMask.Image = m_ADRMask
				CurrentPano.ADRMaskImageFilename = relPath
			End If
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Opens the PTViewer settings dialog modally; this form waits until it closes.
	''' </summary>
	Public Sub PTViewerToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			Dim f As New frmSettingsPTV
			f.ShowDialog()
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Non-numeric text becomes "0" before it is stored as the viewer X position. If storing still
	''' throws, the setting is forced to 0 even though the box keeps its text.
	''' </summary>
	Public Sub TxtPTVViewer_LeftLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If Not IsNumeric(sender.text) Then sender.text = "0"
			MyTour.Settings.General.ViewerX = sender.text
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
			MyTour.Settings.General.ViewerX = 0
		End Try
	End Sub

	''' <summary>
	''' Same pattern as TxtPTVViewer_LeftLeave, for the viewer Y position.
	''' </summary>
	Public Sub TxtPTVViewer_TopLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If Not IsNumeric(sender.text) Then sender.text = "0"
			MyTour.Settings.General.ViewerY = sender.text
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
			MyTour.Settings.General.ViewerY = 0
		End Try
	End Sub

	''' <summary>
	''' Same pattern, for the viewer width.
	''' </summary>
	Public Sub TxtPTVViewer_WidthLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If Not IsNumeric(sender.text) Then sender.text = "0"
			MyTour.Settings.General.ViewerWidth = sender.text
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
			MyTour.Settings.General.ViewerWidth = 0
		End Try
	End Sub

	''' <summary>
	''' Same pattern, for the viewer height.
	''' </summary>
	Public Sub TxtPTVViewer_HeightLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If Not IsNumeric(sender.text) Then sender.text = "0"
			MyTour.Settings.General.ViewerHeight = sender.text
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
			MyTour.Settings.General.ViewerHeight = 0
		End Try
	End Sub

	Public Sub PBoxPanTiltHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Opens the help file named by helpProvider1 at the topic id given here.
		System.Windows.Forms.Help.ShowHelp(Me, helpProvider1.HelpNamespace, Windows.Forms.HelpNavigator.TopicId, "290")
	End Sub

	''' <summary>
	''' Opens the same help file at its table of contents.
	''' </summary>
	Public Sub HelpToolStripMenuItem1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		System.Windows.Forms.Help.ShowHelp(Me, helpProvider1.HelpNamespace, Windows.Forms.HelpNavigator.TableOfContents)
	End Sub

	''' <summary>
	''' Opens the Flash Panorama Player settings dialog modally.
	''' </summary>
	Public Sub FlashPanoramaPlayerToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			Dim f As New frmSettingsFPP
			f.ShowDialog()
		Catch ex As Exception
			ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
		End Try
	End Sub

	''' <summary>
	''' Shows the info form modally.
	''' </summary>
	Public Sub AboutJATCToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim frm As New FormInfo
		frm.ShowDialog()
	End Sub

	''' <summary>
	''' Stores the auto mask choice on the panorama, when one is selected, and keeps the mask load
	''' button the opposite of the check box.
	''' </summary>
	Public Sub ChkAutoBlendMaskClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If Not CurrentPano Is Nothing Then CurrentPano.ADRAutoMask = sender.checked
		If sender.checked Then
			btnADRLoadMaskImage.Enabled = False
		Else
			btnADRLoadMaskImage.Enabled = True
		End If
	End Sub

	''' <summary>
	''' m_bPanoHasFocus records whether the pointer is over the panorama display. It is set on
	''' hover, which fires only once the pointer rests, rather than on enter.
	''' </summary>
	Public Sub CtrlPanoDisplayMouseHover(ByVal sender As Object, ByVal e As EventArgs)
		m_bPanoHasFocus = True
	End Sub

	''' <summary>
	''' Cleared as soon as the pointer leaves the display.
	''' </summary>
	Public Sub CtrlPanoDisplayMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
		m_bPanoHasFocus = False
	End Sub

	''' <summary>
	''' A gallery with SPIV or FPP output cannot use percentage sizes. When either size box holds
	''' "%", both sizes are replaced with 400 by 300 and stored. For example, a width of "80%" with
	''' FPP output and the gallery on becomes width 400 and height 300.
	''' </summary>
	Public Sub ChkCreateThumbGalleryCheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		MyTour.Settings.Gallery.CreateGallery = chkCreateThumbGallery.Checked
		If (txlScreen_Width.Text.Contains("%") Or txlScreen_Height.Text.Contains("%")) And _
			(MyTour.OutputFormat = "SPIV" Or MyTour.OutputFormat = "FPP") And MyTour.Settings.Gallery.CreateGallery Then
			' The message is suppressed while m_bIsLoading is set, but the sizes below are still
			' replaced.
			If Not m_bIsLoading Then MsgBox("Sorry, with ThumbGallery you can not use output size in percent -> see first tab." & ControlChars.NewLine & _
			" Please use an absolut values.", MsgBoxStyle.Exclamation, "JATC")
			txlScreen_Width.Text = "400"
			MyTour.Settings.General.OutputWidth = txlScreen_Width.Text
			txlScreen_Height.Text = "300"
			MyTour.Settings.General.OutputHeight = txlScreen_Height.Text
		End If
	End Sub

End Class
