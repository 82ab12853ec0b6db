' Event handlers that copy gallery, map alpha, hotspot sound and autopath values from the form's
' controls into the settings of MyTour, or into the selected hotspot of CurrentPano. Text-box
' handlers run when a control loses focus: they replace non-numeric or empty input with a fixed
' default, write that default back into the box, and store the value. The two file pickers keep
' every stored path relative to MyTour.Settings.General.Basedir, offering to copy an outside file
' into that folder first. Sound handlers act on the hotspot given by CurrentHSID, so a hotspot
' must be selected before they run. Closing the form saves settings.
Imports System
Imports System.Windows.Forms
Partial Public Class frmJATCMain
    Inherits System.Windows.Forms.Form

    Private Sub txtGalleryHeight_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' A non-numeric height is replaced with 50 before conversion, so the setting never
            ' receives text. CInt rounds numeric text such as "12.6" to 13, and a value too large
            ' for an Integer throws, which is caught and shown.
            If Not IsNumeric(txtGalleryHeight.Text) Then
                txtGalleryHeight.Text = "50"
            End If
            MyTour.Settings.Gallery.GalleryHeight = CInt(txtGalleryHeight.Text)
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub


    Private Sub txtAlpha_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Same pattern as the height box, with 70 as the fallback alpha.
            If Not IsNumeric(txtAlpha.Text) Then
                txtAlpha.Text = "70"
            End If
            MyTour.Settings.Gallery.Alpha = CInt(txtAlpha.Text)
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub CbxGalleryPositionSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Ignored while the form is loading, so filling the combo box from saved settings does not
        ' write a value back.
        If m_bIsLoading Then Return
        MyTour.Settings.Gallery.Position = cbxGalleryPosition.SelectedItem
    End Sub

    Private Sub GalleryPanelColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                ' One handler serves both colour panels, and only the clicked panel is recoloured.
                ' Both settings are then read from the two panels, so the panel that was not
                ' clicked keeps its current colour in the settings.
                sender.BackColor = ColorDialog1.Color
                MyTour.Settings.Gallery.TextColor = PanelTextColor.BackColor
                MyTour.Settings.Gallery.BackColor = PanelColor.BackColor
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub txtFont_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Only an empty name falls back to "arial". Any other text, including text that names
            ' no installed font, is stored as typed.
            If txtFontName.Text = "" Then
                txtFontName.Text = "arial"
            End If
            MyTour.Settings.Gallery.Font = txtFontName.Text
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub btnGalleryNavigationImage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The button's Tag is shown in the dialog title to say which navigation image is being
            ' chosen.
            OpenFileDialog1.Title = "Image used for gallery navigation (" + sender.tag + ")"
            OpenFileDialog1.Filter = "Image|*.gif;*.png"
            OpenFileDialog1.InitialDirectory = MyTour.Settings.General.Basedir.Replace("/", "\")
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.FileName = ""
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim sResult As String
                Dim sFile As String
                ' Both paths use forward slashes and upper case before the prefix test, so a mix
                ' of slash styles or letter case in either path still counts as inside Basedir.
                If Not OpenFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
                    ReportLog.Notify("Selected file must be placed in basedir or subfolder")
                    Dim iResult As MsgBoxResult = MsgBox("Selected file is not in basedir." & vbCrLf & "Copy file to current basedir /common?", MsgBoxStyle.OkCancel, "Select image")
                    If iResult = MsgBoxResult.Cancel Then
                        Exit Sub
                    Else
                        Dim FileName As String
                        Dim sBaseDir As String
                        FileName = IO.Path.GetFileName(OpenFileDialog1.FileName)
                        sBaseDir = MyTour.Settings.General.Basedir
                        sBaseDir = IO.Path.Combine(sBaseDir, "common")
                        ' The common subfolder is created when it does not exist. CreateDirectory
                        ' does nothing when it already exists.
                        IO.Directory.CreateDirectory(sBaseDir)
                        ' Overwrite is on, so a file of the same name already in common is
                        ' replaced.
                        IO.File.Copy(OpenFileDialog1.FileName, IO.Path.Combine(sBaseDir, FileName), True)
                        ReportLog.Append("Copied " & FileName & " to " & sBaseDir)
                        ' From here on, sFile always lies under Basedir, whether the file was
                        ' copied or picked in place, so the prefix removal below can rely on that.
                        sFile = IO.Path.Combine(sBaseDir, FileName)
                    End If
                Else
                    sFile = OpenFileDialog1.FileName
                End If
                ' Removes Basedir and the one separator after it, leaving a relative path. For
                ' example, Basedir "C:\tour\" is trimmed to "C:\tour" (length 7), and removing 8
                ' characters from "C:\tour\common\left.png" leaves "common\left.png".
                sResult = sFile.Remove(0, MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
                Dim sButtonName As String = sender.Name
                Dim aTextbox() As Control
                ' The matching text box is found by name: a button named "btnX" fills the control
                ' named "txtX". If no such control exists, aTextbox(0) throws, and the handler
                ' below shows the error.
                aTextbox = Me.Controls.Find(sButtonName.Replace("btn", "txt"), True)
                aTextbox(0).Text = sResult
                ' A button whose name contains "LEFT" in any letter case sets the left image.
                ' Every other button sets the right image. The stored path uses forward slashes.
                If sButtonName.ToUpper.Contains("LEFT") Then
                    MyTour.Settings.Gallery.NavImageLeft = sResult.Replace("\", "/")
                Else
                    MyTour.Settings.Gallery.NavImageRight = sResult.Replace("\", "/")
                End If
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub TbxMessageMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The log viewer is shown modally with the full message text and is disposed as soon as it
        ' closes.
        Dim frmDisplay As New frmLogViewer
        frmDisplay.LogMsg = tbxMessage.Text
        frmDisplay.ShowDialog()
        frmDisplay.Dispose()
    End Sub

    Public Sub TxtMapAlphaValueLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' No Try block here, unlike the other text handlers. Non-numeric input sets both the
        ' panorama value and the box to 50.
        If IsNumeric(txtMapAlphaValue.Text) Then
            CurrentPano.MapAlphaValue = CInt(txtMapAlphaValue.Text)
        Else
            CurrentPano.MapAlphaValue = 50
            txtMapAlphaValue.Text = "50"
        End If
    End Sub

    Public Sub BtnSelectSoundFileClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            OpenFileDialog1.Title = "Sound file"
            OpenFileDialog1.Filter = "Sound|*.mp3;*.swf;*fla"
            OpenFileDialog1.InitialDirectory = MyTour.Settings.General.Basedir.Replace("/", "\")
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.FileName = ""
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim sResult As String
                Dim sFile As String
                ' Same Basedir prefix test as the gallery image picker.
                If Not OpenFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
                    Dim iResult As MsgBoxResult = MsgBox("Selected file is not in basedir." & vbCrLf & "Copy file to current basedir /common?", MsgBoxStyle.OkCancel, "Select sound")
                    If iResult = MsgBoxResult.Cancel Then
                        Exit Sub
                    Else
                        Dim FileName As String
                        Dim sBaseDir As String
                        FileName = IO.Path.GetFileName(OpenFileDialog1.FileName)
                        sBaseDir = MyTour.Settings.General.Basedir
                        ' The sound file is copied to the Basedir root itself, not to a common
                        ' subfolder, and any file of the same name there is overwritten.
                        IO.File.Copy(OpenFileDialog1.FileName, IO.Path.Combine(sBaseDir, FileName), True)
                        ReportLog.Append("Copied " & FileName & " to " & sBaseDir)
                        sFile = IO.Path.Combine(sBaseDir, FileName)
                    End If
                Else
                    sFile = OpenFileDialog1.FileName
                End If
                ' Same relative-path trimming as the gallery picker. The text box shows forward
                ' slashes, but the hotspot stores sResult with whatever separators the path had.
                sResult = sFile.Remove(0, MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
                txtSoundFile.Text = sResult.Replace("\", "/")
                CurrentPano.GetHotspot(CurrentHSID).SoundFile = sResult
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub chkIsSoundHotspotClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Checking the box marks the hotspot as having sound and enables the volume, file and
            ' directional controls. The radius and ambient boxes stay under the control of the
            ' directional check box.
            If chkIsSoundHotspot.Checked = True Then
                CurrentPano.GetHotspot(CurrentHSID).HasSound = True
                btnSelectSoundFile.Enabled = True
                txtSoundFile.Enabled = True
                txtSoundVolume.Enabled = True
                chkIsDirectionalSound.Enabled = True
                ' For FPP output the plugin file is checked under Basedir. A missing file is only
                ' reported, and the hotspot stays marked as having sound.
                If MyTour.Settings.General.OutputFormat = "FPP" Then
                    If Not IO.File.Exists(IO.Path.Combine(MyTour.Settings.General.Basedir, "plugins/mp3hotspot.swf")) Then ReportLog.ShowError("The mp3hotspot.swf is missing in" & vbNewLine & IO.Path.Combine(MyTour.Settings.General.Basedir, "plugins/mp3hotspot.swf") & "Please copy to JATC/default/fpp/rsc")
                End If
            Else
                CurrentPano.GetHotspot(CurrentHSID).HasSound = False
                btnSelectSoundFile.Enabled = False
                txtSoundFile.Enabled = False
                txtSoundVolume.Enabled = False
                chkIsDirectionalSound.Enabled = False
                ' Unchecking also disables the directional sub-fields, so no sound input stays
                ' editable for a hotspot without sound.
                txtSoundRadius.Enabled = False
                txtSoundAmbient.Enabled = False
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub chkIsDirectionalSoundClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Radius and ambient apply only to directional sound, so they are enabled together
            ' with the flag.
            If chkIsDirectionalSound.Checked = True Then
                txtSoundRadius.Enabled = True
                txtSoundAmbient.Enabled = True
                CurrentPano.GetHotspot(CurrentHSID).SoundIsDirectional = True
            Else
                txtSoundRadius.Enabled = False
                txtSoundAmbient.Enabled = False
                CurrentPano.GetHotspot(CurrentHSID).SoundIsDirectional = False
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub TxtSoundVolumeLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Non-numeric volume falls back to 50 in both the box and the hotspot. Numeric text is
            ' rounded by CInt.
            If Not IsNumeric(txtSoundVolume.Text) Then
                txtSoundVolume.Text = "50"
                CurrentPano.GetHotspot(CurrentHSID).SoundVolume = 50
            Else
                CurrentPano.GetHotspot(CurrentHSID).SoundVolume = CInt(txtSoundVolume.Text)
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub TxtSoundRadiusLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Non-numeric radius falls back to 90.
            If Not IsNumeric(txtSoundRadius.Text) Then
                txtSoundRadius.Text = "90"
                CurrentPano.GetHotspot(CurrentHSID).SoundRadius = 90
            Else
                CurrentPano.GetHotspot(CurrentHSID).SoundRadius = CInt(txtSoundRadius.Text)
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub TxtSoundAmbientLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Non-numeric ambient level falls back to 30.
            If Not IsNumeric(txtSoundAmbient.Text) Then
                txtSoundAmbient.Text = "30"
                CurrentPano.GetHotspot(CurrentHSID).SoundAmbient = 30
            Else
                CurrentPano.GetHotspot(CurrentHSID).SoundAmbient = CInt(txtSoundAmbient.Text)
            End If
        Catch ex As Exception
            ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub FrmJATCMainFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Settings are saved on every close. The close is not cancelled here.
        SaveSettings()
    End Sub
    Public Sub MakeADonationToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Const PayPalURI As String = "https://www.paypal.com/cgi-bin/webscr?cmd=_donations&business=donations%40mail%2eexample&item_name=JATC%20%20%2d%20Development%20support&no_shipping=0&no_note=1&tax=0&currency_code=EUR&bn=PP%2dDonationsBF&charset=UTF%2d8"
        ' Opens the donation page with the system's default handler for the address.
        Process.Start(PayPalURI)
    End Sub

    Public Sub TxlMoveAmountLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The box is rewritten with the rounded integer, so "3.5" is stored and shown as 4,
            ' while "2.5" becomes 2 because CInt rounds halves to even.
            If IsNumeric(txlMoveAmount.Text) Then
                CurrentPano.AutopathMovement = CInt(txlMoveAmount.Text)
                txlMoveAmount.Text = CInt(txlMoveAmount.Text)
            Else
                ' Non-numeric input resets only the box to 1. CurrentPano.AutopathMovement keeps
                ' its previous value until the next valid entry.
                txlMoveAmount.Text = "1"
            End If
        Catch
        End Try
    End Sub
End Class
