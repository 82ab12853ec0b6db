' Builds a thumbnail gallery for a tour: it writes ThumbGallery.xml into the settings' base
' directory and, for each non-map pano, makes a preview image beside that pano and lists it as a
' thumb element. Colors (with "0xFF" cut to "0x", e.g. "0xFF336699" to "0x336699"), font,
' position, size and alpha come from the gallery settings, links and pan/tilt from each pano, and
' the control size from the right-hand navigation image. Create returns True when the writer
' finishes and False after logging any exception; the last tour passed in stays in m_Tour.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Drawing
Imports System.Drawing.Imaging

Public Class clsThumbGallery

    Private m_Tour As Tour_2

    Public Function Create(ByRef t As Tour_2) As Boolean

        Dim ip As New ImageProcessor
        Dim thumbGalleryFile As String
        Dim p As Pano_2
        Dim i As Integer

        m_Tour = t

        Try

            '-----------------------------------------------
            'create the xml
            thumbGalleryFile = System.IO.Path.Combine(m_Tour.Settings.General.Basedir, "ThumbGallery.xml")
            frmJATCMain.ReportLog.Append("Writing thumb gallery xml file to: " & thumbGalleryFile)

            Dim xmlSettings As New System.Xml.XmlWriterSettings
            xmlSettings.CloseOutput = True
            xmlSettings.NewLineOnAttributes = False
            xmlSettings.Indent = True
            xmlSettings.NewLineChars = vbCrLf
            xmlSettings.CheckCharacters = True
            xmlSettings.ConformanceLevel = System.Xml.ConformanceLevel.Document
            xmlSettings.NewLineHandling = System.Xml.NewLineHandling.None
            xmlSettings.Encoding = System.Text.Encoding.GetEncoding("ISO-8859-1")

            Using xmlW As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(thumbGalleryFile, xmlSettings)
                With xmlW
                    .WriteStartDocument()
                    .WriteStartElement("thumbgallery")

                    'for now, set the output param to "spiv", as PP does not support
                    'thumb galleries at all
                    If m_Tour.OutputFormat.ToUpper = "SPIV" Then
                        ' The format is compared case-insensitively; only SPIV produces "spiv",
                        ' and every other format writes "fpp".
                        .WriteAttributeString("output", "spiv")
                    Else
                        .WriteAttributeString("output", "fpp")
                    End If

                    'the controller
                    .WriteAttributeString("controller", "jatc")

                    'write the background color (needed?)
                    .WriteAttributeString("color", m_Tour.Settings.Gallery.BackColorHex.Replace("0xFF", "0x"))
                    'write the textcolor
                    .WriteAttributeString("textcolor", m_Tour.Settings.Gallery.TextColorHex.Replace("0xFF", "0x"))
                    'write the font
                    .WriteAttributeString("font", m_Tour.Settings.Gallery.Font)
                    'write position
                    .WriteAttributeString("position", m_Tour.Settings.Gallery.Position)

                    'look for the galleryheight
                    Dim iHeight As Integer = m_Tour.Settings.Gallery.GalleryHeight
                    ' A zero gallery height counts as unset and becomes 60, so thumbs are declared
                    ' 120 by 60 pixels; the width is always twice the height.
                    If iHeight = 0 Then
                        'default is 60
                        iHeight = 60
                    End If

                    'write the thumb info
                    .WriteStartElement("thumbs")
                    'write the width as twice the height
                    .WriteAttributeString("width", (iHeight * 2).ToString)
                    'write the height
                    .WriteAttributeString("height", iHeight.ToString)
                    'write the alpha
                    .WriteAttributeString("alpha", m_Tour.Settings.Gallery.Alpha.ToString)

                    'for each pano write the thumb image (maps are excluded automatically!)
                    For i = 0 To m_Tour.NoOfPanos - 1
                        ' p is declared outside the loop and keeps the last pano visited, map or
                        ' not; the controls element below reads its settings through it.
                        p = m_Tour.GetPanoAt(i)

                        If p.IsMap = False Then

                            Dim thumbOriginalFile As String
                            Dim thumbFile As String
                            Dim thumbFileRel As String

                            .WriteStartElement("thumb")

                            'create the thumbImage
                            thumbOriginalFile = System.IO.Path.Combine(p.Parent.Settings.General.Basedir, p.ImageFile)

                            ' The thumbnail goes into the pano's own subfolder under the base
                            ' directory with a "thumb_" prefix; e.g. SubPath "panos\a" and
                            ' BaseImageFile "x.jpg" give Basedir\panos\a\thumb_x.jpg, while src
                            ' gets "panos/a/thumb_x.jpg" with forward slashes.
                            thumbFile = System.IO.Path.Combine(p.Parent.Settings.General.Basedir, p.SubPath)
                            thumbFile = System.IO.Path.Combine(thumbFile, "thumb_" & p.BaseImageFile)

                            thumbFileRel = System.IO.Path.Combine(p.SubPath, "thumb_" & p.BaseImageFile).Replace("\", "/")

                            ' Passes the same width and height that the thumbs element declares.
                            ip.CreatePreviewImage(thumbOriginalFile, thumbFile, iHeight * 2, iHeight)

                            'write the src file
                            .WriteAttributeString("src", thumbFileRel)

                            ' SPIV targets are named "scene_" plus the pano ID; other formats link
                            ' to the bare ID.
                            If p.Parent.OutputFormat.ToUpper = "SPIV" Then
                                'write the scene link
                                .WriteAttributeString("link", "scene_" & p.ID)
                            Else
                                'write the FPP link (upper/lower?)
                                .WriteAttributeString("link", p.ID)
                            End If

                            'write the pan/tilt
                            .WriteAttributeString("pan", CStr(p.CameraPan).Replace(",", "."))
                            ' CStr follows the current culture, so a decimal comma is turned into
                            ' a dot, as for pan above; e.g. 12,5 becomes "12.5".
                            .WriteAttributeString("tilt", CStr(p.CameraTilt).Replace(",", "."))

                            'write the title of the thumb 
                            .WriteAttributeString("title", p.Titel)

                            .WriteEndElement()
                        End If

                    Next i

                    'thumb end
                    .WriteEndElement()


                    'controls start
                    .WriteStartElement("controls")
                    ' Uses p from the loop, so at least one pano is needed; with an empty tour p
                    ' is Nothing, the access throws, and Create logs the error and returns False.
                    .WriteAttributeString("fwd", p.Parent.Settings.Gallery.NavImageRight)
                    .WriteAttributeString("rev", p.Parent.Settings.Gallery.NavImageLeft)


                    Dim navImage As String = System.IO.Path.Combine(p.Parent.Settings.General.Basedir, p.Parent.Settings.Gallery.NavImageRight)
                    ' Only the right-hand image is checked and measured; if it is missing, an
                    ' error is shown, but the file is still finished without w and h, and Create
                    ' still returns True.
                    If System.IO.File.Exists(navImage) = False Then
                        frmJATCMain.ReportLog.ShowError("You did not specified a navigation image for the thumb gallery." & _
                                                        "Please go to the thumb gallery tab and define valid navigation images.")
                    Else
                        ' The bitmap is opened only to read its size and then disposed; an
                        ' unreadable file throws and ends in the catch below.
                        Dim bmp As Bitmap = CType(Bitmap.FromFile(navImage), Bitmap)
                        If bmp IsNot Nothing Then
                            .WriteAttributeString("w", bmp.Width.ToString)
                            .WriteAttributeString("h", bmp.Height.ToString)
                            bmp.Dispose()
                        End If
                    End If

                    'controls end
                    .WriteEndElement()

                    'thumbgallery end
                    .WriteEndElement()

                    .Close()

                End With
                xmlW.Close()
            End Using

        Catch ex As Exception
            ' Any failure while building the file or the thumbnails is logged with its stack
            ' trace, and the caller gets False.
            frmJATCMain.ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
            Return False
        End Try
        Return True
    End Function

End Class
