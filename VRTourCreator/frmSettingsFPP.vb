' Edits the FlashPanoramaPlayer settings of the open tour, held in
' frmJATCMain.MyTour.Settings.FPP. LoadSettings copies the stored values into the controls when
' the form opens and again on reset. The file, colour and plugin buttons change only the controls,
' and BtnOKClick writes every control back in one pass before closing. The resource folder is the
' one exception: its picker writes the setting immediately, so neither Cancel nor reset undoes it.
' Paths use forward slashes, and hotspot images and plugins are kept relative to basedir; every
' handler sends exceptions to frmJATCMain.ReportLog instead of letting them escape.
Imports System.IO
Public Partial Class frmSettingsFPP

    Public Sub New()
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()
        ' LoadSettings reads the controls that InitializeComponent creates, so it must come after
        ' it. If LoadSettings throws, the help provider lines below are skipped and the form opens
        ' with only the fields filled before the failure.
        Try
            LoadSettings()
            helpProvider1.HelpNamespace = Application.StartupPath.ToString + "\jatc.chm"
            helpProvider1.SetHelpNavigator(Me, HelpNavigator.TableOfContents)
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills every field from the stored FPP settings. Used on opening and by reset. The plugin
    ''' list shows copies of the entries, so the stored list changes only on OK.
    ''' </summary>
    Private Sub LoadSettings()
        ' Shown with forward slashes whatever separator the stored value has, the same form the
        ' folder picker saves.
        txtFPPPlugin.Text = frmJATCMain.MyTour.Settings.FPP.FPPPlugin.Replace("\", "/")
        chkApplyScriptletToolbar.Checked = frmJATCMain.MyTour.Settings.FPP.ApplyScriptletToolbar
        txtScriptletToolbar.Text = frmJATCMain.MyTour.Settings.FPP.ScriptletToolbar
        lstPlugins.Items.Clear()
        lstPlugins.Items.AddRange(frmJATCMain.MyTour.Settings.FPP.Plugins.ToArray())
        txtHSBaseImg.Text = frmJATCMain.MyTour.Settings.FPP.HSPano.BaseImg
        ' Colours are stored as hex strings and converted here for the panels; BtnOKClick writes
        ' them back through the Color-typed properties (BaseColor and the others), not the hex
        ' ones.
        PanelHSBaseColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.FPP.HSPano.BaseColorHex)
        txtHSHoverImg.Text = frmJATCMain.MyTour.Settings.FPP.HSPano.HoverImg
        PanelHSHoverColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.FPP.HSPano.HoverColorHex)
        txtHSPressedImg.Text = frmJATCMain.MyTour.Settings.FPP.HSPano.PressedImg
        PanelHSPressedColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.FPP.HSPano.PressedColorHex)
        txtMapHSBaseImg.Text = frmJATCMain.MyTour.Settings.FPP.HSMap.BaseImg
        PanelMapHSBaseColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.FPP.HSMap.BaseColorHex)
        txtMapHSHoverImg.Text = frmJATCMain.MyTour.Settings.FPP.HSMap.HoverImg
        PanelMapHSHoverColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.FPP.HSMap.HoverColorHex)
        txtMapHSPressedImg.Text = frmJATCMain.MyTour.Settings.FPP.HSMap.PressedImg
        PanelMapHSPressedColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.FPP.HSMap.PressedColorHex)
    End Sub

    Private Sub btnSelectFPP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'if defaults path exists, set initial path to this defaults path
            If Directory.Exists(Path.Combine(Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\fpp")) Then
                ' The preset is defaults\fpp beside the parent of the install path. When that
                ' folder is missing, the dialog keeps whatever SelectedPath it had from an earlier
                ' use.
                folderBrowserDialog1.SelectedPath = Path.Combine(Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\fpp")
            End If
            folderBrowserDialog1.Description = "FlashPanoramaPlayer resource folder"
            folderBrowserDialog1.ShowNewFolderButton = False
            If folderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' As in the sibling dialogs, the folder is saved at once, not on OK.
                txtFPPPlugin.Text = folderBrowserDialog1.SelectedPath.Replace("\", "/")
                frmJATCMain.MyTour.Settings.FPP.FPPPlugin = txtFPPPlugin.Text
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub btnCopyFPPResources_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The log is cleared first so it shows only this copy's messages; the success line is
            ' added only when CopySystemFiles2Output returns True.
            frmJATCMain.ReportLog.Clear()
            If clsJATCTools.CopySystemFiles2Output(True, False, "FPP") Then frmJATCMain.ReportLog.Insert("All files in resource folder copied to basedir")
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub btnScriptletToolbar_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            openFileDialog1.Title = "Toolbar scriptlet"
            openFileDialog1.Filter = "Scriptlet|*.xml"
            ' Basedir may hold forward slashes, so they are turned into backslashes for the
            ' dialog; FileName is cleared below so that no earlier pick is preselected.
            openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
            openFileDialog1.CheckFileExists = True
            openFileDialog1.FileName = ""
            ' Unlike the plugin and image pickers, no basedir check is made here, so any existing
            ' .xml file is accepted.
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' FPP.WriteMainXML reads this file itself while writing, so the full path is kept.
                txtScriptletToolbar.Text = openFileDialog1.FileName.Replace("\", "/")
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a plugin file. FPP.WriteMainXML writes each entry, in list order, as a layer path
    ''' relative to basedir, so the file must be in basedir or below.
    ''' </summary>
    Private Sub btnAddPlugin_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            openFileDialog1.Title = "Plugin loaded as layer"
            openFileDialog1.Filter = "Plugin|*.swf"
            openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
            openFileDialog1.CheckFileExists = True
            openFileDialog1.FileName = ""
            ' The prefix test below compares both paths upper-cased and with forward slashes, so
            ' differences in case or separator style do not matter. A file outside basedir only
            ' produces a notice and is not added.
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'selected file must be in basedir or below...
                If Not openFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(frmJATCMain.MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
                    frmJATCMain.ReportLog.Notify("Selected file must be placed in basedir or subfolder")
                    Exit Sub
                End If
                ' Example: Basedir "C:/tour/" and pick C:\tour\plugins\nav.swf. TrimEnd leaves
                ' "C:/tour" (7 characters), so 8 are removed, giving plugins\nav.swf and then
                ' plugins/nav.swf; the trim makes a trailing separator on Basedir harmless.
                Dim filePath As String = openFileDialog1.FileName.Remove(0, frmJATCMain.MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
                ' The entry goes only into the list box, and the same file can be added twice. The
                ' stored Plugins list is replaced from the list box on OK.
                lstPlugins.Items.Add(filePath.Replace("\", "/"))
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub btnRemovePlugin_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' SelectedIndex is -1 when nothing is selected, and the guard turns the click into a
            ' no-op; like adding, removal reaches the settings only on OK.
            If lstPlugins.SelectedIndex >= 0 Then lstPlugins.Items.RemoveAt(lstPlugins.SelectedIndex)
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub PanelColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The dialog is not primed with the panel's current colour, so it opens on the last
            ' colour chosen in it; the new colour reaches the settings only on OK.
            If colorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' All colour panels share this handler, so sender is the panel that was clicked.
                sender.BackColor = colorDialog1.Color
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Picks a hotspot image in basedir. The button's Tag holds the dialog title and its name,
    ''' with "btn" swapped for "txt", names the textbox to fill (btnHSBaseImg -> txtHSBaseImg).
    ''' </summary>
    Private Sub btnSelectFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' sender is typed Object, so Tag and Name are read by late binding; a sender without
            ' them throws into the catch below.
            openFileDialog1.Title = sender.Tag
            openFileDialog1.Filter = "Image|*.gif;*.png"
            openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
            openFileDialog1.CheckFileExists = True
            openFileDialog1.FileName = ""
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'selected file must be in basedir or below...
                If Not openFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(frmJATCMain.MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
                    frmJATCMain.ReportLog.Notify("Selected file must be placed in basedir or subfolder")
                    Exit Sub
                End If
                ' Basedir plus one separator is cut off, leaving a path relative to basedir.
                Dim filePath As String = openFileDialog1.FileName.Remove(0, frmJATCMain.MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
                Dim targetTextbox As String = sender.Name
                ' Find searches nested containers as well (second argument True). With no match,
                ' index 0 throws and the error is logged, with nothing filled. Replace swaps every
                ' "btn" in the name, not only the prefix.
                Me.Controls.Find(targetTextbox.Replace("btn", "txt"), True)(0).Text = filePath.Replace("\", "/")
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub BtnOKClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Each control is written straight into the stored settings. If one assignment throws,
            ' the earlier ones stay written and the rest are skipped, and Close below still runs.
            frmJATCMain.MyTour.Settings.FPP.FPPPlugin = txtFPPPlugin.Text
            frmJATCMain.MyTour.Settings.FPP.ApplyScriptletToolbar = chkApplyScriptletToolbar.Checked
            frmJATCMain.MyTour.Settings.FPP.ScriptletToolbar = txtScriptletToolbar.Text
            ' A new ArrayList is built from the list box items, so the stored list keeps the list
            ' box order and is not tied to the control afterwards.
            frmJATCMain.MyTour.Settings.FPP.Plugins = New ArrayList(lstPlugins.Items)
            frmJATCMain.MyTour.Settings.FPP.HSPano.BaseImg = txtHSBaseImg.Text
            frmJATCMain.MyTour.Settings.FPP.HSPano.BaseColor = PanelHSBaseColor.BackColor
            frmJATCMain.MyTour.Settings.FPP.HSPano.HoverImg = txtHSHoverImg.Text
            frmJATCMain.MyTour.Settings.FPP.HSPano.HoverColor = PanelHSHoverColor.BackColor
            frmJATCMain.MyTour.Settings.FPP.HSPano.PressedImg = txtHSPressedImg.Text
            frmJATCMain.MyTour.Settings.FPP.HSPano.PressedColor = PanelHSPressedColor.BackColor
            frmJATCMain.MyTour.Settings.FPP.HSMap.BaseImg = txtMapHSBaseImg.Text
            frmJATCMain.MyTour.Settings.FPP.HSMap.BaseColor = PanelMapHSBaseColor.BackColor
            frmJATCMain.MyTour.Settings.FPP.HSMap.HoverImg = txtMapHSHoverImg.Text
            frmJATCMain.MyTour.Settings.FPP.HSMap.HoverColor = PanelMapHSHoverColor.BackColor
            frmJATCMain.MyTour.Settings.FPP.HSMap.PressedImg = txtMapHSPressedImg.Text
            frmJATCMain.MyTour.Settings.FPP.HSMap.PressedColor = PanelMapHSPressedColor.BackColor
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
        Me.Close()
    End Sub

    Public Sub BtnResetClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The stored settings are re-read into the controls and the form then closes without
            ' writing, so edits made in this session are dropped.
            LoadSettings()
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
        Me.Close()
    End Sub

    Public Sub BtnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
End Class
