''' <summary>
''' J1: the program's own start path, with the jatc.srl shipped beside it.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainFormStartsWithShippedSettings()
        Using f As New frmJATCMain()
            f.Show()
            Application.DoEvents()
            Dim log As String = Ctl(Of TextBox)(f, "tbxMessage").Text
            Assert.Contains("Starting JATC", log)
            Assert.Contains("Settings loaded", log)
            Assert.NotNull(frmJATCMain.MyTour)
            Assert.Equal("main.html", frmJATCMain.MyTour.Settings.General.Startpage)
            Assert.Equal("SPIV", frmJATCMain.MyTour.OutputFormat)
            Assert.True(f.radSPIV.Checked)
            Assert.Equal("Not set", f.txlBaseDir.Text)
            Assert.False(f.TabPano.Enabled)
        End Using
    End Sub
End Class
