''' <summary>
''' J19: the settings dialogs of the formats, opened from the check before a tour is written and
''' from the Settings menu, keep what OK stores.
''' </summary>
Public Class SettingsDialogTests
    <Fact>
    Public Sub MissingPluginFolderOpensTheFormatsOwnDialog()
        Using f As frmJATCMain = StartForm(NewBasedir())
            ' The list covers five format codes but only four dialogs, because IVP and IVPPRO both
            ' map to frmSettingsIVP in the lookup below.
            For Each format As String In New String() {"SPIV", "IVP", "IVPPRO", "PTV", "FPP"}
                frmJATCMain.MyTour.Settings.General.OutputFormat = format
                Using closer As New ModalCloser()
                    ' The check is expected to fail for each format on this fresh basedir, and the
                    ' dialog it opens is closed by the closer.
                    Assert.False(clsJATCTools.CheckSettingsForOutputFormat())
                    Dim expected As String = New Dictionary(Of String, String) From {{"SPIV", "frmSettingsSPIV"}, {"IVP", "frmSettingsIVP"}, {"IVPPRO", "frmSettingsIVP"}, {"PTV", "frmSettingsPTV"}, {"FPP", "frmSettingsFPP"}}(format)
                    ' Only the last entry of Seen is compared, so windows recorded earlier in the
                    ' loop do not affect the result.
                    Assert.Equal(expected, closer.Seen(closer.Seen.Count - 1))
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OkStoresTheDialogValues()
        Using f As frmJATCMain = StartForm(NewBasedir())
            Dim spiv As New frmSettingsSPIV()
            spiv.numScaleOfHitAreaMask.Value = 25
            spiv.txtHSBaseImg.Text = "hs/base.png"
            ' OK is called directly with no sender, so it stores the values without the dialog
            ' being shown.
            spiv.BtnOKClick(Nothing, EventArgs.Empty)
            Assert.Equal(25, frmJATCMain.MyTour.Settings.SPIV.ScaleOfHitAreaMask)
            Assert.Equal("hs/base.png", frmJATCMain.MyTour.HotspotImageDefault.BaseImg)
            ' A new dialog reads back 25, which shows that OK stores the value where the dialog
            ' loads it from.
            Assert.Equal(25D, New frmSettingsSPIV().numScaleOfHitAreaMask.Value)

            Dim fpp As New frmSettingsFPP()
            fpp.chkApplyScriptletToolbar.Checked = True
            fpp.txtMapHSBaseImg.Text = "hs/map.png"
            ' After Cancel, ApplyScriptletToolbar stays False even though the box was checked.
            fpp.BtnCancelClick(Nothing, EventArgs.Empty)
            Assert.False(frmJATCMain.MyTour.Settings.FPP.ApplyScriptletToolbar)
            ' A fresh dialog is used, so the OK check starts again from controls set but not yet
            ' stored.
            fpp = New frmSettingsFPP()
            fpp.chkApplyScriptletToolbar.Checked = True
            fpp.txtMapHSBaseImg.Text = "hs/map.png"
            fpp.BtnOKClick(Nothing, EventArgs.Empty)
            Assert.True(frmJATCMain.MyTour.Settings.FPP.ApplyScriptletToolbar)
            Assert.Equal("hs/map.png", frmJATCMain.MyTour.Settings.FPP.HSMap.BaseImg)
        End Using
    End Sub
End Class
