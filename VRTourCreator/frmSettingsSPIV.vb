' Edits the SPi-V settings of the open tour in frmJATCMain.MyTour.Settings.SPIV, following the
' pattern of the FlashPanoramaPlayer dialog. LoadSettings fills the controls on opening and on
' reset, the colour and file pickers change only the controls, and BtnOKClick writes them all back
' before closing. The resource folder picker is the exception and stores its choice at once. This
' dialog has no plugin list but adds a cap scriptlet, a map compass image and colour, and the
' hit-area mask scale; both scriptlets are picked through btnSelectFile and so are kept relative
' to basedir.
Imports System.IO
Public Partial Class frmSettingsSPIV

    Public Sub New()
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()
        ' If LoadSettings throws, for instance on an out-of-range mask scale, the help provider is
        ' not set up, but the form still opens with the fields filled so far.
        Try
            LoadSettings()
            helpProvider1.HelpNamespace = Application.StartupPath.ToString + "\jatc.chm"
            helpProvider1.SetHelpNavigator(Me, HelpNavigator.TableOfContents)
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills every field from the stored SPIV settings. Used on opening and by reset.
    ''' </summary>
    Private Sub LoadSettings()
        ' Displayed with forward slashes regardless of how the stored value is written.
        txtSPIVPlugin.Text = frmJATCMain.MyTour.Settings.SPIV.SPIVPlugin.Replace("\", "/")
        chkApplyScriptletToolbar.Checked = frmJATCMain.MyTour.Settings.SPIV.ApplyScriptletToolbar
        txtScriptletToolbar.Text = frmJATCMain.MyTour.Settings.SPIV.ScriptletToolbar
        chkApplyScriptletCap.Checked = frmJATCMain.MyTour.Settings.SPIV.ApplyScriptletCap
        txtScriptletCap.Text = frmJATCMain.MyTour.Settings.SPIV.ScriptletCap
        txtHSBaseImg.Text = frmJATCMain.MyTour.Settings.SPIV.HSPano.BaseImg
        ' Each colour is read from its hex string. BtnOKClick assigns the panel's Color to the
        ' matching Color property rather than the hex one.
        PanelHSBaseColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.SPIV.HSPano.BaseColorHex)
        txtHSHoverImg.Text = frmJATCMain.MyTour.Settings.SPIV.HSPano.HoverImg
        PanelHSHoverColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.SPIV.HSPano.HoverColorHex)
        txtHSPressedImg.Text = frmJATCMain.MyTour.Settings.SPIV.HSPano.PressedImg
        PanelHSPressedColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.SPIV.HSPano.PressedColorHex)
        txtMapHSBaseImg.Text = frmJATCMain.MyTour.Settings.SPIV.HSMap.BaseImg
        PanelMapHSBaseColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.SPIV.HSMap.BaseColorHex)
        txtMapHSHoverImg.Text = frmJATCMain.MyTour.Settings.SPIV.HSMap.HoverImg
        PanelMapHSHoverColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.SPIV.HSMap.HoverColorHex)
        txtMapHSPressedImg.Text = frmJATCMain.MyTour.Settings.SPIV.HSMap.PressedImg
        PanelMapHSPressedColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.SPIV.HSMap.PressedColorHex)
        txtMapCompassImg.Text = frmJATCMain.MyTour.Settings.SPIV.HSMap.CompassImg
        PanelMapCompassColor.BackColor = clsJATCTools.HexStringToColor(frmJATCMain.MyTour.Settings.SPIV.HSMap.CompassColorHex)
        ' Last, because a stored value outside 1..100 throws here.
        numScaleOfHitAreaMask.Value = frmJATCMain.MyTour.Settings.SPIV.ScaleOfHitAreaMask
    End Sub

    Private Sub btnSelectSPIV_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'if defaults path exists, set initial path to this defaults path
            If Directory.Exists(Path.Combine(Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\spiv")) Then
                ' Used only when defaults\spiv exists beside the parent of the install path;
                ' otherwise the dialog opens on its previous SelectedPath.
                folderBrowserDialog1.SelectedPath = Path.Combine(Directory.GetParent(clsJATCTools.GetInstPath).FullName, "defaults\spiv")
            End If
            folderBrowserDialog1.Description = "SPi-V resource folder"
            folderBrowserDialog1.ShowNewFolderButton = False
            If folderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' As in the sibling dialogs, the folder is saved at once, not on OK.
                txtSPIVPlugin.Text = folderBrowserDialog1.SelectedPath.Replace("\", "/")
                frmJATCMain.MyTour.Settings.SPIV.SPIVPlugin = txtSPIVPlugin.Text
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub btnCopySPIVResources_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Clearing first leaves only this copy's messages in the log; the success line appears
            ' only when CopySystemFiles2Output returns True.
            frmJATCMain.ReportLog.Clear()
            If clsJATCTools.CopySystemFiles2Output(True, False, "SPIV") Then frmJATCMain.ReportLog.Insert("All files in resource folder copied to basedir")
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub PanelColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If colorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' All colour panels share this handler, so sender is the panel that was clicked.
                sender.BackColor = colorDialog1.Color
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Picks a file in basedir for the image or scriptlet buttons. The button's Tag holds the
    ''' dialog title and its name, with "btn" swapped for "txt", names the textbox to fill
    ''' (btnHSBaseImg -> txtHSBaseImg). Scriptlet buttons offer XML files, the others images.
    ''' </summary>
    Private Sub btnSelectFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            openFileDialog1.Title = sender.Tag
            ' Scriptlet buttons are recognised by their name prefix, so a scriptlet button must be
            ' named btnScriptlet... to get the XML filter; every other button gets the image
            ' filter.
            If sender.Name.StartsWith("btnScriptlet") Then
                openFileDialog1.Filter = "Scriptlet|*.xml"
            Else
                openFileDialog1.Filter = "Image|*.gif;*.png"
            End If
            openFileDialog1.InitialDirectory = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
            openFileDialog1.CheckFileExists = True
            openFileDialog1.FileName = ""
            ' Basedir and the picked path are both upper-cased and given forward slashes before
            ' the prefix test, so case and separator style do not matter; a file outside basedir
            ' only gets a notice.
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'selected file must be in basedir or below...
                If Not openFileDialog1.FileName.Replace("\", "/").ToUpper.StartsWith(frmJATCMain.MyTour.Settings.General.Basedir.Replace("\", "/").ToUpper) Then
                    frmJATCMain.ReportLog.Notify("Selected file must be placed in basedir or subfolder")
                    Exit Sub
                End If
                ' Basedir plus one separator is cut off, leaving a path relative to basedir.
                Dim filePath As String = openFileDialog1.FileName.Remove(0, frmJATCMain.MyTour.Settings.General.Basedir.TrimEnd("\"c, "/"c).Length + 1)
                ' Example: Basedir "D:\tour" and btnScriptletCap picking D:\tour\xml\cap.xml.
                ' Eight characters are removed, leaving xml\cap.xml, which is written as
                ' xml/cap.xml into txtScriptletCap.
                Dim targetTextbox As String = sender.Name
                ' Find also searches nested containers. If no control carries the derived name,
                ' index 0 throws and the error is logged, leaving nothing filled.
                Me.Controls.Find(targetTextbox.Replace("btn", "txt"), True)(0).Text = filePath.Replace("\", "/")
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub BtnOKClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Assignments go straight into the stored settings. If one throws, the earlier ones
            ' stay written and the rest are skipped, and the form closes anyway.
            frmJATCMain.MyTour.Settings.SPIV.SPIVPlugin = txtSPIVPlugin.Text
            frmJATCMain.MyTour.Settings.SPIV.ApplyScriptletToolbar = chkApplyScriptletToolbar.Checked
            frmJATCMain.MyTour.Settings.SPIV.ScriptletToolbar = txtScriptletToolbar.Text
            frmJATCMain.MyTour.Settings.SPIV.ApplyScriptletCap = chkApplyScriptletCap.Checked
            frmJATCMain.MyTour.Settings.SPIV.ScriptletCap = txtScriptletCap.Text
            ' The NumericUpDown value is a Decimal; CInt rounds any fraction to the nearest
            ' integer, with ties going to the even one (2.5 gives 2).
            frmJATCMain.MyTour.Settings.SPIV.ScaleOfHitAreaMask = CInt(numScaleOfHitAreaMask.Value)
            frmJATCMain.MyTour.Settings.SPIV.HSPano.BaseImg = txtHSBaseImg.Text
            frmJATCMain.MyTour.Settings.SPIV.HSPano.BaseColor = PanelHSBaseColor.BackColor
            frmJATCMain.MyTour.Settings.SPIV.HSPano.HoverImg = txtHSHoverImg.Text
            frmJATCMain.MyTour.Settings.SPIV.HSPano.HoverColor = PanelHSHoverColor.BackColor
            frmJATCMain.MyTour.Settings.SPIV.HSPano.PressedImg = txtHSPressedImg.Text
            frmJATCMain.MyTour.Settings.SPIV.HSPano.PressedColor = PanelHSPressedColor.BackColor
            frmJATCMain.MyTour.Settings.SPIV.HSMap.BaseImg = txtMapHSBaseImg.Text
            frmJATCMain.MyTour.Settings.SPIV.HSMap.BaseColor = PanelMapHSBaseColor.BackColor
            frmJATCMain.MyTour.Settings.SPIV.HSMap.HoverImg = txtMapHSHoverImg.Text
            frmJATCMain.MyTour.Settings.SPIV.HSMap.HoverColor = PanelMapHSHoverColor.BackColor
            frmJATCMain.MyTour.Settings.SPIV.HSMap.PressedImg = txtMapHSPressedImg.Text
            frmJATCMain.MyTour.Settings.SPIV.HSMap.PressedColor = PanelMapHSPressedColor.BackColor
            frmJATCMain.MyTour.Settings.SPIV.HSMap.CompassImg = txtMapCompassImg.Text
            frmJATCMain.MyTour.Settings.SPIV.HSMap.CompassColor = PanelMapCompassColor.BackColor
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
        Me.Close()
    End Sub

    Public Sub BtnResetClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The controls are refilled from the stored settings and the form closes without
            ' writing, so this session's edits are discarded.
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
