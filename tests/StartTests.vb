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

''' <summary>
''' J20 and J21: settings written on close and read at the next start; log viewer and about box.
''' </summary>
Public Class SessionTests
    <Fact>
    Public Sub SettingsWrittenOnCloseAreReadAtNextStart()
        Dim settingsFile As String = Path.Combine(Application.StartupPath, "jatc.srl")
        Dim shipped As String = File.ReadAllText(settingsFile)
        ' what the window's message loop meets while it closes (Mono validates every box then)
        Dim closeErrors As New List(Of Exception)
        Dim onError As New Threading.ThreadExceptionEventHandler(Sub(s, e) closeErrors.Add(e.Exception))
        AddHandler Application.ThreadException, onError
        Try
            Using f As New frmJATCMain()
                f.Show()
                f.txlStartseite.Text = "tour.html"
                Raise(f.txlStartseite, "Leave", EventArgs.Empty)
                ' as Settings > PTViewer's OK stores it
                frmJATCMain.MyTour.Settings.PTV.HSMap.ApplyCompass = True
                f.Close()
            End Using
            Assert.Empty(closeErrors)
            Using f As New frmJATCMain()
                f.Show()
                Assert.Equal("tour.html", f.txlStartseite.Text)
                Assert.True(frmJATCMain.MyTour.Settings.PTV.HSMap.ApplyCompass)
            End Using
        Finally
            RemoveHandler Application.ThreadException, onError
            File.WriteAllText(settingsFile, shipped)
        End Try
    End Sub

    <Fact>
    Public Sub LogViewerAndAboutBoxOpen()
        Using f As New frmJATCMain(), closer As New ModalCloser()
            f.Show()
            Raise(Ctl(Of TextBox)(f, "tbxMessage"), "MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
            Raise(f.picBox_Logo, "Click", EventArgs.Empty)
            Assert.Equal(New String() {"frmLogViewer", "FormInfo"}, closer.Seen.ToArray())
        End Using
    End Sub
End Class
