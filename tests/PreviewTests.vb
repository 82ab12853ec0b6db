''' <summary>
''' J12 and J17 for SPi-V: "create tour" and a thumbnail click on the Main tab write the tour with
''' the viewer's files from the plugin folder, and the preview pane is handed the start page.
''' </summary>
Public Class PreviewTests
    Public Shared ReadOnly PluginFolder As String = Path.GetFullPath(Path.Combine(Application.StartupPath, "..", "..", "..", "..", "stubs", "plugins"))

    <Fact>
    Public Sub CreateTourAndThumbClickShowTheStartPage()
        Using f As frmJATCMain = StartForm(NewBasedir())
            Dim basedir As String = frmJATCMain.MyTour.Settings.General.Basedir
            frmJATCMain.MyTour.Settings.SPIV.SPIVPlugin = PluginFolder
            AddPano(f, "hall.jpg")
            f.btnMakeTour.PerformClick()
            Assert.True(File.Exists(Path.Combine(basedir, "main.xml")))
            Assert.True(File.Exists(Path.Combine(basedir, "viewer-standin.txt")))
            Assert.Equal(Path.Combine(basedir, "main.html"), f.AxWebBrowser_Prv.LocationURL)
            Assert.Equal(f.AxWebBrowser_Prv.LocationURL, f.AxWebBrowser_Prv.Text)

            f.AxWebBrowser_Prv.Navigate("about:blank")
            Dim thumb As Control = f.PanelPanolist.Controls("pb_hall")
            Raise(thumb, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Assert.Equal(Path.Combine(basedir, "main.html"), f.AxWebBrowser_Prv.LocationURL)
        End Using
    End Sub
End Class
