' Edits the IVP (PurePlayer / PurePlayerPro) section of the tour settings held in
' frmJATCMain.MyTour.Settings.IVP. The constructor and BtnResetClick copy those settings into the
' controls, showing paths with forward slashes. The picker handlers fill the text boxes through
' dialogs that are shared and reconfigured on each use. Only BtnOKClick writes the text boxes back
' into the settings. The two plugin folder pickers are the exception: they write their setting as
' soon as a folder is chosen. Every handler traps exceptions and sends the message and stack trace
' to frmJATCMain.ReportLog.ShowError rather than letting them escape.
Option Explicit On
Option Strict Off


Partial Public Class frmSettingsIVP

  Public Sub New()
    ' The Me.InitializeComponent call is required for Windows Forms designer support.
    Me.InitializeComponent()
    Try
      ' Plugin folders, GUI file and image paths are shown with "/" separators; the HTML template
      ' paths are shown exactly as stored.
      txtPurePlayerPlugin.Text = frmJATCMain.MyTour.Settings.IVP.IVPPlugin.Replace("\","/")
      txtPurePlayerProPlugin.Text = frmJATCMain.MyTour.Settings.IVP.IVPProPlugin.Replace("\", "/")
      txtHTMLTemplateIVP.Text = frmJATCMain.MyTour.Settings.IVP.HTMLTemplate
      txtHTMLTemplateIVPPro.Text = frmJATCMain.MyTour.Settings.IVP.HTMLTemplatePro
      txtIVUFile.Text = frmJATCMain.MyTour.Settings.IVP.GUI_File.Replace("\", "/")
      chkApplyIVU.Checked = frmJATCMain.MyTour.Settings.IVP.ApplyIVU
      txtMapHSImageIVP.Text = frmJATCMain.MyTour.Settings.IVP.HSMap.TrippleImg.Replace("\", "/")
      ' Both color panels start from the same stored BaseColorHex, which is converted to a Color
      ' by clsJATCTools.HexStringToColor.
      PanelHSIVPColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.IVP.HSPano.BaseColorHex)
      txtHSImage.Text =frmJATCMain.MyTour.Settings.IVP.HSPano.BaseImg.Replace("\","/")
      PanelHotspotColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.IVP.HSPano.BaseColorHex)
      'kann in InitializeComponent (bei helpProvider1.SetHelpKeyword und helpProvider1.SetHelpNavigator) nicht als Konstante gesetzt werden!
      Dim helpFile As String
      ' Application.StartupPath has no trailing separator, so the backslash is added here before
      ' the help file name.
      helpFile = Application.StartupPath.ToString + "\jatc.chm"
      helpProvider1.HelpNamespace = helpFile
      helpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
      helpProvider1.SetHelpKeyword(Me, "240")
    Catch ex As System.Exception
      ' A failure partway through leaves the remaining controls at their designer defaults, and
      ' the form still opens.
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub

  Private Sub btnSelecttxtHTMLTemplateIVPPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      openFileDialog1.Title = "PurePlayerPro: HTML template used for main HTML"
      openFileDialog1.Filter = "HTML|*.htm;*.html"
      ' The shared dialog's start folder is converted back to Windows separators, because Basedir
      ' may be stored with "/".
      openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
      openFileDialog1.CheckFileExists = True
      ' Clears any file name left in the shared dialog by a previous picker.
      openFileDialog1.FileName = ""

      ' When a defaults\ivppro folder exists under the parent of the install path, the dialog
      ' starts in defaults\ivppro beside the executable instead of in basedir.
      If System.IO.Directory.Exists(System.IO.Path.Combine(System.IO.Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\ivppro")) Then
        openFileDialog1.InitialDirectory = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "defaults\ivppro")
      End If
      If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        ' Stores the full absolute path as returned by the dialog, with no basedir check and no
        ' conversion to "/".
        txtHTMLTemplateIVPPro.Text = openFileDialog1.FileName
      End If
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub

  Private Sub btnSelecttxtHTMLTemplateIVP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      openFileDialog1.Title = "PurePlayer: HTML template used for main HTML"
      openFileDialog1.Filter = "HTML|*.htm;*.html"
      ' Same flow as the Pro template picker, but it looks for the defaults\ivp folder and fills
      ' the non-Pro template box.
      openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
      openFileDialog1.CheckFileExists = True
      openFileDialog1.FileName = ""

      If System.IO.Directory.Exists(System.IO.Path.Combine(System.IO.Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\ivp")) Then
        openFileDialog1.InitialDirectory = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "defaults\ivp")
      End If
      If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        txtHTMLTemplateIVP.Text = openFileDialog1.FileName
      End If
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub

  Private Sub btnSelectPurePlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      ' Preselects the bundled defaults\ivp folder only when it exists; otherwise the browser
      ' keeps whatever path it last had.
      If System.IO.Directory.Exists(System.IO.Path.Combine(System.IO.Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\ivp")) Then
        folderBrowserDialog1.SelectedPath = System.IO.Path.Combine(System.IO.Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\ivp")
      End If
      folderBrowserDialog1.Description = "PurePlayer resource folder"
      folderBrowserDialog1.ShowNewFolderButton = False
      If folderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        txtPurePlayerPlugin.Text = folderBrowserDialog1.SelectedPath.Replace("\", "/")
        ' The setting is written immediately, so choosing Cancel afterwards does not undo this
        ' folder choice.
        frmJATCMain.MyTour.Settings.IVP.IVPPlugin = txtPurePlayerPlugin.Text
      End If
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub

  Private Sub btnSelectPurePlayerPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      If System.IO.Directory.Exists(System.IO.Path.Combine(System.IO.Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\ivppro")) Then
        folderBrowserDialog1.SelectedPath = System.IO.Path.Combine(System.IO.Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\ivppro")
      End If
      folderBrowserDialog1.Description = "PurePlayerPro resource folder"
      folderBrowserDialog1.ShowNewFolderButton = False
      If folderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        txtPurePlayerProPlugin.Text = folderBrowserDialog1.SelectedPath.Replace("\", "/")
        ' Same immediate write as the PurePlayer folder, but for the Pro plugin setting.
        frmJATCMain.MyTour.Settings.IVP.IVPProPlugin = txtPurePlayerProPlugin.Text
      End If
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub

  Private Sub btnLoadIVUFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      openFileDialog1.Title = "Select PurePlayerPro GUI file"
      openFileDialog1.Filter = "IVP GUI file|*.xml;*.ivu"
      openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
      openFileDialog1.CheckFileExists = True
      openFileDialog1.FileName = ""
      If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        ' Compares paths without regard to case or separator style, so a file counts as inside
        ' basedir only if its path begins with the basedir text.
        If Not (openFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(frmJATCMain.MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper)) Then
          frmJATCMain.ReportLog.Notify("Seleted file must be placed in basedir or subfolder of basedir")
          Exit Sub
        End If
        ' Turns the absolute path into a path relative to basedir by cutting the basedir length
        ' plus one separator. For example, with Basedir "C:/tour/" the trimmed length is 7, so 8
        ' characters are removed, and "C:\tour\gui\skin.ivu" becomes "gui\skin.ivu", which is then
        ' shown as "gui/skin.ivu".
        Dim file As String = openFileDialog1.FileName.Remove(0, frmJATCMain.MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
        txtIVUFile.Text = file.Replace("\", "/")
      End If
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub

  Private Sub btnCopyIVPProResources_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      ' Clears the log first, so it shows only the output of this copy run.
      frmJATCMain.ReportLog.Clear()
      ' The success line is added only when CopySystemFiles2Output returns True. The "IVPPRO" key
      ' selects the Pro resources, and the two flags are passed unchanged.
      If clsJATCTools.CopySystemFiles2Output(True, False,"IVPPRO") Then
        frmJATCMain.ReportLog.Insert("All files in resource folder copied to basedir")
      End If
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub

  Private Sub btnCopyIVPResources_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      frmJATCMain.ReportLog.Clear()
      ' Same as the Pro copy handler, but with the "IVP" key.
      If clsJATCTools.CopySystemFiles2Output(True, False,"IVP") Then
        frmJATCMain.ReportLog.Insert("All files in resource folder copied to basedir")
      End If
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' One handler serves both color panels and recolors whichever control raised the click.
  ''' </summary>
  Private Sub PanelColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      If colorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        ' sender is typed Object, so BackColor is resolved late-bound. This works only because
        ' Option Strict is Off.
        sender.BackColor = colorDialog1.Color
      End If
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub

  Private Sub btnMapHSImageIVP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Try
      openFileDialog1.Title = "Image used for map hotspot (base/hover/pressed)"
      openFileDialog1.Filter = "Image|*.gif"
      openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
      openFileDialog1.CheckFileExists = True
      openFileDialog1.FileName = ""
      If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        ' Same basedir containment check and relative-path trimming as the GUI file picker. Only
        ' .gif files can be chosen.
        If Not (openFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(frmJATCMain.MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper)) Then
          frmJATCMain.ReportLog.Notify("Seleted file must be placed in basedir or subfolder")
          Exit Sub
        End If
        Dim file As String = openFileDialog1.FileName.Remove(0, frmJATCMain.MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
        txtMapHSImageIVP.Text = file.Replace("\", "/")

      End If
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub

  Sub BtnOKClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      ' Each control value is copied into the shared settings object here. Until OK is pressed,
      ' edits live only in the controls, apart from the plugin folder choices.
      frmJATCMain.MyTour.Settings.IVP.IVPPlugin = txtPurePlayerPlugin.Text
      frmJATCMain.MyTour.Settings.IVP.IVPProPlugin = txtPurePlayerProPlugin.Text
      frmJATCMain.MyTour.Settings.IVP.HTMLTemplate = txtHTMLTemplateIVP.Text
      frmJATCMain.MyTour.Settings.IVP.HTMLTemplatePro = txtHTMLTemplateIVPPro.Text
      frmJATCMain.MyTour.Settings.IVP.GUI_File = txtIVUFile.Text
      frmJATCMain.MyTour.Settings.IVP.ApplyIVU = chkApplyIVU.Checked
      frmJATCMain.MyTour.Settings.IVP.HSMap.TrippleImg = txtMapHSImageIVP.Text
      ' Both panels write to the same HSPano.BaseColor. Because the later assignment runs last,
      ' PanelHotspotColor determines the stored color.
      frmJATCMain.MyTour.Settings.IVP.HSPano.BaseColor = PanelHSIVPColor.BackColor

      frmJATCMain.MyTour.Settings.IVP.HSPano.BaseImg = txtHSImage.Text
      frmJATCMain.MyTour.Settings.IVP.HSPano.BaseColor = PanelHotspotColor.BackColor
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
    ' The form closes after the error is reported even if saving failed, so any settings copied
    ' before the exception remain applied.
    Me.Close()
  End Sub

  Sub BtnResetClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      ' Reloads every control from the stored settings, discarding unsaved edits, just as the
      ' constructor does.
      txtPurePlayerPlugin.Text = frmJATCMain.MyTour.Settings.IVP.IVPPlugin.Replace("\", "/")
      txtPurePlayerProPlugin.Text = frmJATCMain.MyTour.Settings.IVP.IVPProPlugin.Replace("\", "/")
      txtHTMLTemplateIVP.Text = frmJATCMain.MyTour.Settings.IVP.HTMLTemplate
      txtHTMLTemplateIVPPro.Text = frmJATCMain.MyTour.Settings.IVP.HTMLTemplatePro
      txtIVUFile.Text = frmJATCMain.MyTour.Settings.IVP.GUI_File.Replace("\", "/")
      chkApplyIVU.Checked = frmJATCMain.MyTour.Settings.IVP.ApplyIVU
      txtMapHSImageIVP.Text = frmJATCMain.MyTour.Settings.IVP.HSMap.TrippleImg.Replace("\", "/")
      PanelHSIVPColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.IVP.HSPano.BaseColorHex)

      txtHSImage.Text =frmJATCMain.MyTour.Settings.IVP.HSPano.BaseImg.Replace("\","/")
      PanelHotspotColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.IVP.HSPano.BaseColorHex)
    Catch ex As System.Exception
      frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
    ' Closes without writing anything, so after a reset the stored settings stay exactly as they
    ' were.
    Me.Close()
  End Sub

  Sub BtnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' Closes without saving. Plugin folders chosen through the folder browser have already been
    ' stored.
    Me.Close()
  End Sub

  Sub BtnSelectHSImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      openFileDialog1.Title = "Image used for hotspot"
      openFileDialog1.Filter = "Image|*.gif"
      openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
      openFileDialog1.CheckFileExists = True
      openFileDialog1.FileName = ""
      If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        ' Same containment check as the other image picker, applied to the panorama hotspot image.
        If Not (openFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(frmJATCMain.MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper)) Then
          frmJATCMain.ReportLog.Notify("Seleted file must be placed in basedir or subfolder")
          Exit Sub
        End If
        ' Cuts basedir plus one separator so the hotspot image is stored relative to basedir,
        ' using "/" separators.
        Dim file As String = openFileDialog1.FileName.Remove(0, frmJATCMain.MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
        txtHSImage.Text = file.Replace("\", "/")
      End If
    Catch ex As system.Exception
     frmJATCMain.ReportLog.ShowError(ex.Message + ControlChars.NewLine + ex.StackTrace.ToString)
    End Try
  End Sub
End Class
