' A settings dialog for the tour's PTViewer options, kept in the shared
' frmJATCMain.MyTour.Settings.PTV object. The constructor and Reset copy those settings into text
' boxes, color panels and a checkbox; OK copies the controls back. Paths are shown with forward
' slashes. The GUI and hotspot image pickers accept only files under General.Basedir and store the
' path relative to it. Every handler except Cancel catches exceptions and reports them through
' frmJATCMain.ReportLog.ShowError.
Imports System.IO
Imports System.Windows.Forms
Public Partial Class frmSettingsPTV
    
    Public Sub New()
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()
        ' Any exception here stops loading partway, so the later controls keep their designer
        ' values and the help file is never linked.
        Try
            txtPTViewerPlugin.Text = frmJATCMain.MyTour.Settings.PTV.PTVPlugin.Replace("\", "/")
            txtHTMLTemplatePTV.Text = frmJATCMain.MyTour.Settings.PTV.HTMLTemplate
            txtGUIFile.Text = frmJATCMain.MyTour.Settings.PTV.GUI_File.Replace("\", "/")
            txtMapHSImage.Text = frmJATCMain.MyTour.Settings.PTV.HSMap.BaseImg.Replace("\", "/")
            ' Both hotspot panels are filled from the same HSPano.BaseColorHex value; OK later
            ' writes both back to HSPano.BaseColor.
            PanelHSPTVColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.PTV.HSPano.BaseColorHex)
            txtHSImage.Text = frmJATCMain.MyTour.Settings.PTV.HSPano.BaseImg.Replace("\", "/")
            PanelHotspotColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.PTV.HSPano.BaseColorHex)
            txtMapCompassImage.Text = frmJATCMain.MyTour.Settings.PTV.HSMap.CompassImg.Replace("\", "/")
            PanelCompassPTVColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.PTV.HSMap.CompassColorHex)
            chkApplyMapHSImageCompass.Checked = frmJATCMain.MyTour.Settings.PTV.HSMap.ApplyCompass
            Dim strPath As String

            Dim appPath As String = Application.StartupPath.ToString

            ' The help file is expected beside the executable, in the application's startup
            ' folder.
            strPath = appPath + "\jatc.chm" 'name for virtual tour creator help file

            helpProvider1.HelpNamespace = strPath
            ' With the TopicId navigator, the keyword "250" is used as a topic ID, so pressing F1
            ' on this form opens that topic in the help file.
            helpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
            helpProvider1.SetHelpKeyword(Me, "250")
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub
    Private Sub btnSelecttxtHTMLTemplatePTV_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            openFileDialog1.Title = "PurePlayer: HTML template used for main HTML"
            openFileDialog1.Filter = "HTML|*.htm;*.html"
            ' Basedir is kept with forward slashes, so it is converted back to backslashes before
            ' the dialog uses it as a Windows folder.
            openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
            openFileDialog1.CheckFileExists = True
            openFileDialog1.FileName = ""
            'if defaults path exists, set initial dir to this defaults path
            If Directory.Exists(Path.Combine(Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\PTV")) Then
                openFileDialog1.InitialDirectory = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "defaults\PTV")
            End If
            If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The template is stored as an absolute path, with no check that it lies under
                ' Basedir.
                txtHTMLTemplatePTV.Text = openFileDialog1.FileName.Replace("\", "/")
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub
    Private Sub btnSelectPTViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'if defaults path exists, set initial path to this defaults path
            If Directory.Exists(Path.Combine(Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\PTV")) Then
                folderBrowserDialog1.SelectedPath = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "defaults\PTV")
            End If
            folderBrowserDialog1.Description = "PTViewer resource folder"
            folderBrowserDialog1.ShowNewFolderButton = False
            If folderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtPTViewerPlugin.Text = folderBrowserDialog1.SelectedPath.Replace("\", "/")
                ' This writes straight into the shared settings, so the folder choice stays in
                ' effect even if the dialog is then cancelled or reset.
                frmJATCMain.MyTour.Settings.PTV.PTVPlugin = txtPTViewerPlugin.Text
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub
    Private Sub btnLoadGUIFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            openFileDialog1.Title = "Select PTViewer GUI file"
            openFileDialog1.Filter = "PTV GUI file|*.xml;"
            openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
            openFileDialog1.CheckFileExists = True
            openFileDialog1.FileName = ""
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'selected file must be in basedir or below...
                If Not openFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(frmJATCMain.MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
                    frmJATCMain.ReportLog.Notify("Seleted file must be placed in basedir or subfolder of basedir")
                    Exit Sub
                End If

                ' This removes Basedir, without its trailing slash, plus one character for the
                ' separator. For example, "C:/Tour/" trims to length 7, so 8 characters are
                ' removed from "C:\Tour\gui\nav.xml", leaving "gui\nav.xml".
                Dim filePath As String = openFileDialog1.FileName.Remove(0, frmJATCMain.MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
                txtGUIFile.Text = filePath.Replace("\", "/")
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub
    Private Sub btnCopyPTVResources_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The log is cleared first, so it shows only the results of this copy.
            frmJATCMain.ReportLog.Clear()
            ' The success line is added only when CopySystemFiles2Output returns True.
            If clsJATCTools.CopySystemFiles2Output(True, False, "PTV") Then frmJATCMain.ReportLog.Insert("All files in resource folder copied to basedir")
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub
    Private Sub PanelColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If colorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' sender is late-bound, so one handler can serve any panel. The chosen color stays
                ' on the panel until OK saves it.
                sender.BackColor = colorDialog1.Color
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub
    Public Sub btnHSImage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The sender's Tag is read late-bound and shown in the dialog title to say which image
            ' is being chosen.
            openFileDialog1.Title = "Image used for map hotspot (" + sender.tag + ")"
            openFileDialog1.Filter = "Image|*.gif"
            openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
            openFileDialog1.CheckFileExists = True
            openFileDialog1.FileName = ""
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'selected file must be in basedir or below...
                If Not openFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(frmJATCMain.MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
                    frmJATCMain.ReportLog.Notify("Selected file must be placed in basedir or subfolder")
                    Exit Sub
                End If
                Dim filePath As String = openFileDialog1.FileName.Remove(0, frmJATCMain.MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
                ' The button's name leads to its text box: "btn" becomes "txt", so a button named
                ' btnMapHSImage fills txtMapHSImage. Find searches nested containers. If no match
                ' exists, indexing (0) throws, and the Catch below reports it.
                Dim targetTextbox As String = sender.Name
                Me.Controls.Find(targetTextbox.Replace("btn", "txt"), True)(0).Text = filePath.Replace("\", "/")
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' These lines copy the controls back in the same groups the constructor loads them in.
    ''' </summary>
    Public Sub BtnOKClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            frmJATCMain.MyTour.Settings.PTV.PTVPlugin = txtPTViewerPlugin.Text
            frmJATCMain.MyTour.Settings.PTV.HTMLTemplate = txtHTMLTemplatePTV.Text
            frmJATCMain.MyTour.Settings.PTV.GUI_File = txtGUIFile.Text
            frmJATCMain.MyTour.Settings.PTV.HSPano.BaseColor = PanelHSPTVColor.BackColor
            frmJATCMain.MyTour.Settings.PTV.HSPano.BaseImg = txtHSImage.Text
            ' This overwrites the value set two lines earlier, so PanelHotspotColor decides
            ' HSPano.BaseColor.
            frmJATCMain.MyTour.Settings.PTV.HSPano.BaseColor = PanelHotspotColor.BackColor
            frmJATCMain.MyTour.Settings.PTV.HSMap.BaseImg = txtMapHSImage.Text
            frmJATCMain.MyTour.Settings.PTV.HSMap.CompassImg = txtMapCompassImage.Text
            frmJATCMain.MyTour.Settings.PTV.HSMap.CompassColor = PanelCompassPTVColor.BackColor
            frmJATCMain.MyTour.Settings.PTV.HSMap.ApplyCompass = chkApplyMapHSImageCompass.Checked
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
        ' The form closes even after an error, so any assignments made before the failure stay in
        ' the settings.
        Me.Close()
    End Sub
    ''' <summary>
    ''' The controls are reloaded from the stored settings and the form closes, so every edit not
    ''' yet saved by OK is dropped.
    ''' </summary>
    Public Sub BtnResetClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            txtPTViewerPlugin.Text = frmJATCMain.MyTour.Settings.PTV.PTVPlugin.Replace("\", "/")
            txtHTMLTemplatePTV.Text = frmJATCMain.MyTour.Settings.PTV.HTMLTemplate.Replace("\", "/")
            txtGUIFile.Text = frmJATCMain.MyTour.Settings.PTV.GUI_File.Replace("\", "/")
            txtMapHSImage.Text = frmJATCMain.MyTour.Settings.PTV.HSMap.BaseImg.Replace("\", "/")
            PanelHSPTVColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.PTV.HSPano.BaseColorHex)
            txtHSImage.Text = frmJATCMain.MyTour.Settings.PTV.HSPano.BaseImg.Replace("\", "/")
            PanelHotspotColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.PTV.HSPano.BaseColorHex)
            txtMapCompassImage.Text = frmJATCMain.MyTour.Settings.PTV.HSMap.CompassImg.Replace("\", "/")
            PanelCompassPTVColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.PTV.HSMap.CompassColorHex)
            chkApplyMapHSImageCompass.Checked = frmJATCMain.MyTour.Settings.PTV.HSMap.ApplyCompass
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
        Me.Close()
    End Sub
    Public Sub BtnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This closes without writing back, except that a PTViewer folder chosen earlier was
        ' already saved.
        Me.Close()
    End Sub
End Class
