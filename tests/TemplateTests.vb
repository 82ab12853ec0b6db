''' <summary>
''' J22: a start page written from an HTML template, through the stand-in SGML reader.
''' </summary>
Public Class TemplateTests
    <Fact>
    Public Sub SpivStartPageTakesSizesSceneAndTitle()
        Using f As frmJATCMain = StartForm(NewBasedir())
            Dim t As Tour_2 = frmJATCMain.MyTour
            t.Settings.General.TourTitle = "My Tour"
            Dim template As String = Path.Combine(t.Settings.General.Basedir, "template.htm")
            ' The placeholder sizes 1 and 2, x.dcr and x.xml are values the writer must replace,
            ' and #JATCTITLE# must become the tour title.
            File.WriteAllText(template, "<html><head><title>#JATCTITLE#</title></head><body>" & vbLf &
                "<object width=""1"" height=""2"" id=""pano""><param name=""src"" value=""x.dcr""><param name=""swURL"" value=""x.xml"">" &
                "<embed width=""1"" height=""2"" swURL=""x.xml"" src=""x.dcr""></object>" & vbLf & "</body></html>")

            Assert.True(SPIV.WriteMainHTMLFromTemplate(t, template, "hall", "640", "480"))

            ' The start page is read from the folder above the basedir, not from the basedir
            ' itself.
            Dim page As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(t.Settings.General.Basedir), "main.html"))
            Assert.Contains("<title>My Tour</title>", page)
            Assert.Contains("<object width=""640"" height=""480"" id=""pano"">", page)
            Assert.Contains("<param name=""src"" value=""SPi-V.dcr"">", page)
            Assert.Contains("<param name=""swURL"" value=""main.xml"">", page)
            ' The embed keeps src x.dcr, and its swUrl carries the scene from the "hall" argument
            ' as main.xml#scene_hall.
            Assert.Contains("<embed width=""640"" height=""480"" swUrl=""main.xml#scene_hall"" src=""x.dcr"">", page)
            Assert.Contains("</object>", page)
        End Using
    End Sub
End Class
