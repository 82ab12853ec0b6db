Public Class frmSettingsGeneral
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Initialisierungen werden unter InitializeComponent() hinzugefügt.
        Try

            ' Couple values
            txtAuthor.Text = frmJATCMain.MyTour.Settings.General.Author
            txtCopyright.Text = frmJATCMain.MyTour.Settings.General.Copyright
            chkCreatePreview.Checked = frmJATCMain.MyTour.Settings.General.CreatePreviewImages
            txtPreviewImgScale.Text = frmJATCMain.MyTour.Settings.General.PreviewSizeInPercent
            chkShowHotspots.Checked = frmJATCMain.MyTour.Settings.General.ShowHotspotPermanent

            'path of jatc.chm help file
            Dim strHelpFile As String

            'compiling help file path
            Dim strStartupPath As String = Application.StartupPath.ToString
            ' The help file is expected next to the executable, so a startup path of C:\App gives
            ' C:\App\jatc.chm.
            strHelpFile = strStartupPath + "\jatc.chm"

            'set HelpProvider
            helpProvider1.HelpNamespace = strHelpFile
            ' Pressing F1 on this form opens the topic with id 220 in that file.
            helpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
            helpProvider1.SetHelpKeyword(Me, "220")

        Catch ex As Exception
            'error handling
            frmJATCMain.ReportLog.ShowError(ex.Message + vbCrLf + ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub txtPreviewImgScale_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When the box loses focus, non-numeric text such as "abc" or an empty entry becomes "10".
        ' Text such as "12.5" passes IsNumeric and is kept.
        Try
            ' Wenn der Eintrag keine Nummer ist, dann Standard einschreiben
            If Not IsNumeric(txtPreviewImgScale.Text) Then
                txtPreviewImgScale.Text = "10"
            End If
        Catch ex As Exception
            'error handling
            frmJATCMain.ReportLog.ShowError(ex.Message + vbCrLf + ex.StackTrace.ToString)
        End Try
    End Sub

    ' Settings in Objekt übernehmen
    Sub BtnOKClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Own stuff
        frmJATCMain.MyTour.Settings.General.Author = txtAuthor.Text.Trim
        frmJATCMain.MyTour.Settings.General.Copyright = txtCopyright.Text.Trim
        frmJATCMain.MyTour.Settings.General.CreatePreviewImages = chkCreatePreview.Checked
        frmJATCMain.MyTour.Settings.General.PreviewSizeInPercent = txtPreviewImgScale.Text
        frmJATCMain.MyTour.Settings.General.ShowHotspotPermanent = chkShowHotspots.Checked

        Me.Close()
    End Sub

    ' Originale Werte wiederherstellen
    Sub BtnResetClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Own stuff
        txtAuthor.Text = frmJATCMain.MyTour.Settings.General.Author
        ' The settings object changes only through OK, so this discards any edits made since the
        ' form opened or since the last OK.
        txtCopyright.Text = frmJATCMain.MyTour.Settings.General.Copyright
        chkCreatePreview.Checked = frmJATCMain.MyTour.Settings.General.CreatePreviewImages
        txtPreviewImgScale.Text = frmJATCMain.MyTour.Settings.General.PreviewSizeInPercent
        chkShowHotspots.Checked = frmJATCMain.MyTour.Settings.General.ShowHotspotPermanent
    End Sub

    ' Formular schließen
    Sub BtnCancelClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Closing here writes nothing back, so unsaved edits are lost.
        Me.Close()
    End Sub

End Class
