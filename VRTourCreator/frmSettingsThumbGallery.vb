''' <summary>
''' A dialog for editing the gallery settings held in frmJATCMain.MyTour.Settings.Gallery. The
''' constructor copies height, alpha, position, font and two colors into text boxes and color
''' panels, and BtnResetClick repeats that copy to drop pending edits. The Leave methods replace
''' invalid text with defaults. BtnOKClick writes every field back before closing, while
''' BtnCancelClick closes without writing. Errors in the constructor and Leave methods go to
''' frmJATCMain.ReportLog.ShowError.
''' </summary>
Public Class frmSettingsThumbGallery

	Public Sub New()
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent()
		
        Try
            txtGalleryHeight.Text = frmJATCMain.MyTour.Settings.Gallery.GalleryHeight
            txtAlpha.Text = frmJATCMain.MyTour.Settings.Gallery.Alpha
            txtPosition.Text = frmJATCMain.MyTour.Settings.Gallery.Position
            txtFontName.Text = frmJATCMain.MyTour.Settings.Gallery.Font
            PanelTextColor.BackColor = frmJATCMain.MyTour.Settings.Gallery.TextColor
            PanelColor.BackColor = frmJATCMain.MyTour.Settings.Gallery.BackColor
            'Hilfe
            Dim strHelpfile As String
            Dim startup As String = Application.StartupPath.ToString
            ' The help file is looked up in the application's startup folder.
            strHelpfile = startup & "\" & "jatc.chm"
            helpProvider1.HelpNamespace = strHelpfile
            helpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
            ' With the TopicId navigator, pressing F1 on this form opens topic id 220 of the help
            ' file.
            helpProvider1.SetHelpKeyword(Me, "220")
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
		
	End Sub
	
    Private Sub txtGalleryHeight_Leave(sender As Object, e As EventArgs)
        Try
            ' IsNumeric accepts text such as " 12 ", while empty or non-numeric text such as "abc"
            ' becomes "50".
            If IsNumeric(txtGalleryHeight.Text) = False Then txtGalleryHeight.Text = "50"
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub txtAlpha_Leave(sender As Object, e As EventArgs)
        Try
            If IsNumeric(txtAlpha.Text) = False Then txtAlpha.Text = "70"
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub txtPosition_Leave(sender As Object, e As EventArgs)
        Try
            ' The check ignores case, but valid text is kept as typed: "l" stays "l", and "x"
            ' becomes "B".
            If txtPosition.Text.ToUpper <> "L" And txtPosition.Text.ToUpper <> "R" And txtPosition.Text.ToUpper <> "T" And txtPosition.Text.ToUpper <> "B" Then
                txtPosition.Text = "B"
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Private Sub PanelColor_Click(sender As Object, e As EventArgs)
        Try
            If colorDialog1.ShowDialog() = DialogResult.OK Then
                ' Because the late-bound sender is recolored, this handler can serve any panel
                ' that raises it. Cancelling the dialog keeps the old color.
                sender.BackColor = colorDialog1.Color
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & ControlChars.NewLine & ex.StackTrace.ToString)
        End Try
    End Sub

    Public Sub BtnOKClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Values are not rechecked here, so only the Leave methods constrain them. There is no Try
        ' block, so a failing assignment is not sent to ReportLog.
        frmJATCMain.MyTour.Settings.Gallery.GalleryHeight = txtGalleryHeight.Text
        frmJATCMain.MyTour.Settings.Gallery.Alpha = txtAlpha.Text
        frmJATCMain.MyTour.Settings.Gallery.Position = txtPosition.Text
        frmJATCMain.MyTour.Settings.Gallery.Font = txtFontName.Text
        frmJATCMain.MyTour.Settings.Gallery.TextColor = PanelTextColor.BackColor
        frmJATCMain.MyTour.Settings.Gallery.BackColor = PanelColor.BackColor
        Close()
    End Sub

    Public Sub BtnResetClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' OK has not written anything yet, so reloading from the settings discards the edits made
        ' since the form opened.
        txtGalleryHeight.Text = frmJATCMain.MyTour.Settings.Gallery.GalleryHeight
        txtAlpha.Text = frmJATCMain.MyTour.Settings.Gallery.Alpha
        txtPosition.Text = frmJATCMain.MyTour.Settings.Gallery.Position
        txtFontName.Text = frmJATCMain.MyTour.Settings.Gallery.Font
        PanelTextColor.BackColor = frmJATCMain.MyTour.Settings.Gallery.TextColor
        PanelColor.BackColor = frmJATCMain.MyTour.Settings.Gallery.BackColor
    End Sub

    Public Sub BtnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Closes without writing, so all edits are lost.
        Close()
    End Sub
	
End Class
