' Provides GDI+ bitmap operations: colour-matrix contrast and greyscale conversion, a convolution
' blur with preset 3x3 kernels, scaled JPEG previews, polygon hit-area mask images and a
' replacement panorama. Most methods draw the source into a new bitmap through Graphics.DrawImage,
' so the input stays untouched and the caller owns the result. CalculateADRMask chains
' CreatePreviewImage, ConvertToGreyScale and SetContrast, passing each returned bitmap to the next
' step. Every Function catches its own exceptions and reports them through
' frmJATCMain.ReportLog.ShowError. It then returns Nothing, False or a default value instead of
' throwing.
Imports System.Drawing.Imaging


Public Class ImageProcessor

    ''' <summary>
    ''' Backing store for the Kernel property, a jagged square array of weights.
    ''' </summary>
    Dim m_Kernel As Single()()

    ''' <summary>
    ''' Scales R, G and B by sngContrast through a ColorMatrix and leaves alpha unchanged. The
    ''' bottom row adds 0.001 to each channel in GDI+'s 0..1 range. Example: sngContrast 1.5 on a
    ''' channel of 100 gives 100/255*1.5+0.001 ≈ 0.589, about 150, and results above 1 clip to 255.
    ''' A Nothing input returns Nothing without logging.
    ''' </summary>
    Function SetContrast(ByRef pInputBitmap As Bitmap, sngContrast As Single) As Bitmap
        Dim bmNew As Bitmap
        Dim cmContrast As ColorMatrix
        Dim diNewImage As Drawing.Graphics
        Dim iaAttributes As ImageAttributes

        Try
            If pInputBitmap Is Nothing Then Return Nothing

            bmNew = New Bitmap(pInputBitmap.Width, pInputBitmap.Height)
            diNewImage = Drawing.Graphics.FromImage(bmNew)
            iaAttributes = New ImageAttributes

            Dim aryContrastMatrix As Single()() = { _
                New Single() {sngContrast, 0, 0, 0, 0}, _
                New Single() {0, sngContrast, 0, 0, 0}, _
                New Single() {0, 0, sngContrast, 0, 0}, _
                New Single() {0, 0, 0, 1, 0}, _
                New Single() {0.001, 0.001, 0.001, 0, 1}}

            cmContrast = New ColorMatrix(aryContrastMatrix)
            iaAttributes.SetColorMatrix(cmContrast)
            diNewImage.DrawImage(pInputBitmap, New Rectangle(0, 0, pInputBitmap.Width, pInputBitmap.Height), _
                 0, 0, pInputBitmap.Width, pInputBitmap.Height, GraphicsUnit.Pixel, iaAttributes)
            ' The Graphics and ImageAttributes are released here, while bmNew goes to the caller.
            diNewImage.Dispose()
            iaAttributes.Dispose()

            Return bmNew

        Catch ex As Exception

            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)

            Return Nothing

        End Try
    End Function

#Region "blur function EXPERIMENT"

    ''' <summary>
    ''' Convolves pInputBitmap with a square kernel read through GetPixel and normalises by the sum
    ''' of all weights.
    ''' </summary>
    Function Blur(ByRef pInputBitmap As Bitmap, pKernel As Single()()) As Bitmap

        Dim lngPosX As Integer, lngPosY As Integer
        Dim lngRedHold As Integer = 0, lngGreenHold As Integer = 0, lngBlueHold As Integer = 0
        Dim sngKernelDivisor As Single = 0
        Dim bNew As Bitmap
        Dim x, y As Integer
        Dim g As Graphics
        Dim u As Integer

        Try
            ' The whole image is copied first because the loops never write the border band of
            ' width u/2, so that band keeps its original pixels.
            bNew = New Bitmap(pInputBitmap.Width, pInputBitmap.Height)

            g = Graphics.FromImage(bNew)
            g.DrawImage(pInputBitmap, New Rectangle(0, 0, pInputBitmap.Width, pInputBitmap.Height), _
                 0, 0, pInputBitmap.Width, pInputBitmap.Height, GraphicsUnit.Pixel)
            ' u is the kernel's last index, for example 2 for the 3x3 presets. Only the first
            ' dimension is measured, so every row must have at least u+1 entries.
            u = pKernel.GetUpperBound(0)

            ' The divisor is the weight sum: 9 for KernelMean, 16 for KernelGauss and 6 for
            ' KernelGauss1. A kernel summing to zero makes the division below non-finite, the
            ' Integer conversion throws, and the Catch returns Nothing.
            For lngPosX = 0 To u
                For lngPosY = 0 To u
                    sngKernelDivisor = sngKernelDivisor + pKernel(lngPosX)(lngPosY)
                Next
            Next

            ' Window origins stop where the kernel still fits inside the image: a 100-pixel-wide
            ' image with u=2 gives x from 0 to 97.
            For y = 0 To pInputBitmap.Height - (u + 1)
                For x = 0 To pInputBitmap.Width - (u + 1)
                    For lngPosX = 0 To u
                        For lngPosY = 0 To u
                            ' Each product is a Single and is rounded back to Integer on every
                            ' assignment, so fractional weights accumulate with rounding at each
                            ' step.
                            lngRedHold = lngRedHold + pInputBitmap.GetPixel(x + lngPosX, y + lngPosY).R * pKernel(lngPosX)(lngPosY)
                            lngGreenHold = lngGreenHold + pInputBitmap.GetPixel(x + lngPosX, y + lngPosY).G * pKernel(lngPosX)(lngPosY)
                            lngBlueHold = lngBlueHold + pInputBitmap.GetPixel(x + lngPosX, y + lngPosY).B * pKernel(lngPosX)(lngPosY)
                        Next
                    Next

                    ' For non-negative weights, dividing by the weight sum keeps each channel
                    ' within 0..255. A value outside that range makes Color.FromArgb throw.
                    lngRedHold = lngRedHold / sngKernelDivisor
                    lngGreenHold = lngGreenHold / sngKernelDivisor
                    lngBlueHold = lngBlueHold / sngKernelDivisor

                    ' The result is written at the window centre. With u=2, CInt(u/2) is 1, so the
                    ' window at (0,0) writes pixel (1,1).
                    bNew.SetPixel(x + CInt(u / 2), y + CInt(u / 2), Color.FromArgb(lngRedHold, lngGreenHold, lngBlueHold))

                    ' The accumulators are declared outside the loops, so they must be cleared
                    ' before the next window.
                    lngRedHold = 0
                    lngGreenHold = 0
                    lngBlueHold = 0
                Next
            Next

            Return bNew

        Catch ex As Exception

            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)

            Return Nothing

        End Try
    End Function


    ''' <summary>
    ''' The setter stores Value.Clone, which copies only the outer array. The rows stay shared with
    ''' the caller, so later edits to a row's weights also change the stored kernel. The getter
    ''' returns the stored array itself, and a Nothing Value throws on Clone.
    ''' </summary>
    Property Kernel() As Single()()
        Get
            Return m_Kernel
        End Get
        Set(ByVal Value As Single()())
            m_Kernel = CType(Value.Clone, Single()())
        End Set
    End Property
    ''' <summary>
    ''' Each preset getter builds a fresh array on every call, so a caller may modify the result
    ''' without affecting later calls. Here all nine cells weigh the same.
    ''' </summary>
    Public ReadOnly Property KernelMean() As Single()()
        Get

            Dim Kernel As Single()() = {New Single() {1.0!, 1.0!, 1.0!}, _
                                        New Single() {1.0!, 1.0!, 1.0!}, _
                                        New Single() {1.0!, 1.0!, 1.0!}}

            Return Kernel

        End Get
    End Property

    ''' <summary>
    ''' Binomial weights summing to 16, with the centre four times a corner.
    ''' </summary>
    Public ReadOnly Property KernelGauss() As Single()()
        Get

            Dim Kernel As Single()() = {New Single() {1.0!, 2.0!, 1.0!}, _
                                        New Single() {2.0!, 4.0!, 2.0!}, _
                                        New Single() {1.0!, 2.0!, 1.0!}}

            Return Kernel

        End Get
    End Property

    ''' <summary>
    ''' Corners are zero, so only the centre and its four direct neighbours contribute.
    ''' </summary>
    Public ReadOnly Property KernelGauss1() As Single()()
        Get

            Dim Kernel As Single()() = {New Single() {0.0!, 1.0!, 0.0!}, _
                                        New Single() {1.0!, 2.0!, 1.0!}, _
                                        New Single() {0.0!, 1.0!, 0.0!}}

            Return Kernel

        End Get
    End Property

#End Region

    ''' <summary>
    ''' Each matrix row is an input channel, so every output channel becomes 0.3 R + 0.59 G + 0.11 B
    ''' and alpha is kept. Example: (200, 100, 50) gives 60 + 59 + 5.5 = 124.5 on all three
    ''' channels. A Nothing input throws inside the Try and returns Nothing after logging.
    ''' </summary>
    Function ConvertToGreyScale(ByRef pInputImage As Bitmap) As Bitmap

        Dim Grayscale As Bitmap
        Dim GrayscaleMatrix As ColorMatrix
        Dim g As Graphics
        Dim ia As ImageAttributes

        Try

            Grayscale = New Bitmap(pInputImage.Width, pInputImage.Height)
            g = Graphics.FromImage(Grayscale)

            Dim GrayscaleMatrixArray As Single()() = { _
                New Single() {0.3, 0.3, 0.3, 0, 0}, _
                New Single() {0.59, 0.59, 0.59, 0, 0}, _
                New Single() {0.11, 0.11, 0.11, 0, 0}, _
                New Single() {0, 0, 0, 1, 0}, _
                New Single() {0, 0, 0, 0, 1}}

            GrayscaleMatrix = New ColorMatrix(GrayscaleMatrixArray)

            ia = New ImageAttributes()
            ia.SetColorMatrix(GrayscaleMatrix)

            g.DrawImage(pInputImage, New Rectangle(0, 0, pInputImage.Width, pInputImage.Height), _
                0, 0, pInputImage.Width, pInputImage.Height, GraphicsUnit.Pixel, ia)

            g.Dispose()

            Return Grayscale

        Catch ex As Exception

            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)

            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Here dblScale is a percentage: 25 on a 4000x2000 file yields a 1000x500 image at sOutput.
    ''' Load, resize and save failures return False. A scale that rounds a side to 0 also fails,
    ''' because Bitmap rejects zero sizes.
    ''' </summary>
    Function CreatePreviewImage(sInput As String, sOutput As String, dblScale As Double) As Boolean

        Dim bmpInput As Bitmap
        Dim gOutput As Graphics
        Dim bmpOutput As Bitmap

        Try
            frmJATCMain.ReportLog.Append("Writing preview image to file: " & sOutput)
            bmpInput = New Bitmap(sInput)

            bmpOutput = New Bitmap(CInt(dblScale / 100 * bmpInput.Width), CInt(dblScale / 100 * bmpInput.Height))

            gOutput = Drawing.Graphics.FromImage(bmpOutput)

            gOutput.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            gOutput.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            gOutput.DrawImage(bmpInput, New Rectangle(0, 0, bmpOutput.Width, bmpOutput.Height), _
                 0, 0, bmpInput.Width, bmpInput.Height, GraphicsUnit.Pixel)

            gOutput.Dispose()

            ' The output is JPEG encoded whatever extension sOutput carries.
            bmpOutput.Save(sOutput, Imaging.ImageFormat.Jpeg)
            bmpOutput.Dispose()
            bmpInput.Dispose()

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Stretches the file to exactly iWidth x iHeight without keeping the aspect ratio, then writes
    ''' a JPEG to sOutput. It otherwise works like the percentage overload.
    ''' </summary>
    Function CreatePreviewImage(sInput As String, sOutput As String, iWidth As Integer, iHeight As Integer) As Boolean

        Dim bmpInput As Bitmap
        Dim gOutput As Graphics
        Dim bmpOutput As Bitmap
        Try

            sOutput.Replace(".jpeg", ".jpg")


            frmJATCMain.ReportLog.Append("Writing preview image to file: " & sOutput)
            bmpInput = New Bitmap(sInput)

            bmpOutput = New Bitmap(iWidth, iHeight)

            gOutput = Drawing.Graphics.FromImage(bmpOutput)

            gOutput.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            gOutput.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            gOutput.DrawImage(bmpInput, New Rectangle(0, 0, bmpOutput.Width, bmpOutput.Height), _
                 0, 0, bmpInput.Width, bmpInput.Height, GraphicsUnit.Pixel)

            gOutput.Dispose()

            bmpOutput.Save(sOutput, Imaging.ImageFormat.Jpeg)
            bmpOutput.Dispose()
            bmpInput.Dispose()

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return False
        End Try

        Return True

    End Function


    ''' <summary>
    ''' Here dblScale is a plain factor, not a percentage: 0.05 on 4000x2000 gives 200x100. The
    ''' result is a new in-memory bitmap, and the input is not disposed.
    ''' </summary>
    Function CreatePreviewImage(ByRef bInputImage As Bitmap, dblScale As Double) As Bitmap

        Dim gOutput As Graphics
        Dim bmpOutput As Bitmap

        Try

            bmpOutput = New Bitmap(CInt(dblScale * bInputImage.Width), CInt(dblScale * bInputImage.Height))

            gOutput = Drawing.Graphics.FromImage(bmpOutput)

            gOutput.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            gOutput.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            gOutput.DrawImage(bInputImage, New Rectangle(0, 0, bmpOutput.Width, bmpOutput.Height), _
                 0, 0, bInputImage.Width, bInputImage.Height, GraphicsUnit.Pixel)

            gOutput.Dispose()

            Return bmpOutput

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Converts the ArrayList with clsJATCTools.ConvertArrayListToPointArray and delegates to the
    ''' array overload. If the conversion throws, the error is logged and the function ends without
    ''' a Return, so VB yields False.
    ''' </summary>
    Function WriteMaskImage(pArray As ArrayList, sFN As String, w As Integer, h As Integer, Optional bWriteOLImage As Boolean = False) As Boolean
        Dim pPointsDEG As PointF()

        Try
            pPointsDEG = clsJATCTools.ConvertArrayListToPointArray(pArray)
            Return WriteMaskImage(pPointsDEG, sFN, w, h, bWriteOLImage)
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try
    End Function


    ''' <summary>
    ''' Maps each degree point to pixel coordinates of a w x h image through ctrlPanoDisplay.Deg2XY,
    ''' then saves a GIF with a black filled polygon on white. With bWriteOLImage, a second GIF
    ''' shows only the outline, drawn with a 2-pixel black pen.
    ''' </summary>
    Function WriteMaskImage(pPointsDEG As PointF(), sFN As String, w As Integer, h As Integer, Optional bWriteOLImage As Boolean = False) As Boolean

        'Schreibt Maskenbild; 1 Bild mit schwarz aufgefülltem polygon = mask
        '1 bild mit umrandeten polygon

        Dim g As Graphics
        Dim bm As Bitmap
        Dim i As Integer
        Dim pPointsXY As Point()
        Dim penOL As Pen

        Try
            frmJATCMain.ReportLog.Append("Writing hitarea mask to file: " & sFN)
            ' pPointsXY holds one slot per input point, matching pPointsDEG index for index.
            ReDim pPointsXY(pPointsDEG.GetLength(0) - 1)

            'Konvertiert die Grad zu XY punkten
            bm = New Bitmap(w, h, Imaging.PixelFormat.Format24bppRgb)

            For i = 0 To pPointsDEG.GetLength(0) - 1
                pPointsXY(i) = ctrlPanoDisplay.Deg2XY(pPointsDEG(i), New Size(w, h), 180, "SPIV")
            Next

            'Erstellt Maskenbild mit schwarzfüllung
            g = Drawing.Graphics.FromImage(bm)
            g.FillRectangle(Brushes.White, 0, 0, w, h)
            g.FillPolygon(Brushes.Black, pPointsXY)
            g.Dispose()
            bm.Save(sFN, Imaging.ImageFormat.Gif)
            bm.Dispose()

            If bWriteOLImage Then
                'Erstellt Maskenbild mit outlines
                bm = New Bitmap(w, h, Imaging.PixelFormat.Format24bppRgb)
                g = Drawing.Graphics.FromImage(bm)
                g.FillRectangle(Brushes.White, 0, 0, w, h)
                penOL = New Pen(Color.Black)
                penOL.Width = 2
                g.DrawPolygon(penOL, pPointsXY)
                g.Dispose()
                ' The outline file name is sFN with "_mask" replaced by "_mask_ol". If sFN lacks
                ' "_mask", Replace returns it unchanged and this image overwrites the filled mask.
                bm.Save(sFN.Replace("_mask", "_mask_ol"), Imaging.ImageFormat.Gif)
                bm.Dispose()
            End If

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' ArrayList overload: converts the points and delegates. On a conversion error it logs and
    ''' falls off the end, returning an empty PointF (0, 0).
    ''' </summary>
    Function WriteMaskImageFPP(pArray As ArrayList, sFN As String, w As Integer, h As Integer, Optional bWriteOLImage As Boolean = False) As PointF

        'gibt XY zurück des polygons aus den mittelpunkt des bildes
        Dim pPointsDEG As PointF()

        Try
            pPointsDEG = clsJATCTools.ConvertArrayListToPointArray(pArray)
            Return WriteMaskImageFPP(pPointsDEG, sFN, w, h, bWriteOLImage)
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the degree X of the leftmost point and the degree Y of the topmost point, so the
    ''' top-left corner of the polygon's bounding box.
    ''' </summary>
    Function WriteMaskImageFPP(pPointsDEG As PointF(), sFN As String, w As Integer, h As Integer, bTransp As Boolean, Optional bWriteOLImage As Boolean = False) As PointF
        'gibt XY zurück des polygons aus den mittelpunkt des bildes

        Dim g As Graphics
        Dim bm As Bitmap
        Dim i As Integer
        Dim pPointsXY As Point()
        Dim penOL As Pen
        Dim pPointTopLeft As PointF
        Dim xMin, yMin, xMax, yMax As Integer

        Try
            frmJATCMain.ReportLog.Append("Writing hitarea mask to file: " & sFN)
            ReDim pPointsXY(pPointsDEG.GetLength(0) - 1)

            pPointTopLeft = New PointF

            ' The minima start high and the maxima at zero so the first point sets both, which
            ' assumes pixel coordinates below 35000. Strict comparisons keep the first point on
            ' ties.
            xMin = 35000
            yMin = 35000
            xMax = 0
            yMax = 0


            'Konvertiert die Grad zu XY punkten
            For i = 0 To pPointsDEG.GetLength(0) - 1
                pPointsXY(i) = ctrlPanoDisplay.Deg2XY(pPointsDEG(i), New Size(w, h), 180, "SPIV")
                'punkten mit xMin xMx suchen und den zugehörige x-grad PointX speichern
                If pPointsXY(i).X < xMin Then
                    xMin = pPointsXY(i).X
                    ' The pixel minimum only selects which vertex supplies the value. The degree X
                    ' stored here and the degree Y stored below may come from different vertices.
                    pPointTopLeft.X = pPointsDEG(i).X
                End If
                If pPointsXY(i).X > xMax Then xMax = pPointsXY(i).X

                If pPointsXY(i).Y < yMin Then
                    yMin = pPointsXY(i).Y
                    'PointY speichern
                    pPointTopLeft.Y = pPointsDEG(i).Y
                End If

                If pPointsXY(i).Y > yMax Then yMax = pPointsXY(i).Y
            Next

            'verschieben aller x-y pixel ins (0,0) Koordindatensystem
            For i = 0 To pPointsXY.GetLength(0) - 1
                ' Subtracting the minima moves the bounding box to the origin. Pixel X 100..300
                ' and Y 50..150 become 0..200 and 0..100.
                pPointsXY(i).X = pPointsXY(i).X - xMin
                pPointsXY(i).Y = pPointsXY(i).Y - yMin
            Next

            'neues bild mit xMax-xMin = breite und yMax-yMin = höhe
            bm = New Bitmap(xMax - xMin, yMax - yMin, Imaging.PixelFormat.Format32bppRgb)
            'Polygon ohne Fülling ohne Trasparenz, Linienbreite = 4px
            g = Drawing.Graphics.FromImage(bm)

            ' The bitmap created above is sized to the bounding box, 200x100 in that example. If
            ' all points share a pixel X or Y, one side is 0 and the constructor throws. The Catch
            ' then returns Nothing, which for a PointF is (0, 0).
            penOL = New Pen(Color.Red)
            penOL.Width = 4
            g.DrawPolygon(penOL, pPointsXY)

            ' Transparency is applied before Save so that it is present when the image is encoded.
            bm.MakeTransparent()

            ' No format argument is passed, so the extension in sFN does not choose the encoder.
            bm.Save(sFN)

            g.Dispose()
            bm.Dispose()

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return Nothing
        End Try

        Return pPointTopLeft

    End Function

    ''' <summary>
    ''' Shrinks the image to 5% with the factor overload, converts it to grey, then calls
    ''' SetContrast with 1.0, which keeps the channels and adds only the 0.001 offset. If the first
    ''' step returns Nothing, ConvertToGreyScale fails and logs as well, and SetContrast passes
    ''' Nothing through.
    ''' </summary>
    Function CalculateADRMask(pInputBitmap As Bitmap) As Bitmap
        Dim bm As Bitmap
        Try

            bm = CreatePreviewImage(pInputBitmap, 0.05)
            bm = ConvertToGreyScale(bm)
            bm = SetContrast(bm, 1.0)

            Return bm

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns pImage itself, not a copy, when it is smaller than w x h in both dimensions. A
    ''' non-Bitmap Image then fails the cast, and the function logs and returns Nothing.
    ''' </summary>
    Function FitImage(pImage As Image, w As Integer, h As Integer) As Bitmap
        Dim tn As Bitmap
        Dim g As Graphics

        Try
            If pImage.Width < w And pImage.Height < h Then
                Return CType(pImage, Bitmap)
            End If

            tn = New Bitmap(w, h)
            g = Graphics.FromImage(tn)

            ' A landscape image scales to the full width w, a portrait image to the full height h,
            ' and a square image stretches to w x h. Example: 800x600 into 200x200 draws 200x150
            ' at the top-left, leaving the bottom 50 rows blank.
            If pImage.Width > pImage.Height Then
                g.DrawImage(pImage, 0, 0, w, CInt(pImage.Height * (w / pImage.Width)))
            ElseIf pImage.Width < pImage.Height Then
                g.DrawImage(pImage, 0, 0, CInt(pImage.Width * (h / pImage.Height)), h)
            Else
                g.DrawImage(pImage, 0, 0, w, h)
            End If

            Return tn
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes a w x h white JPEG crossed by two 4-pixel red diagonals from corner to corner, as a
    ''' replacement panorama.
    ''' </summary>
    Function MakeDummyPano(sFN As String, w As Integer, h As Integer) As Boolean
        Dim g As Graphics
        Dim bm As Bitmap
        Dim pen As Pen

        Try
            frmJATCMain.ReportLog.Append("Writing replacement pano to file: " & sFN)

            'Erstellt ersatz-pano
            bm = New Bitmap(w, h)
            g = Drawing.Graphics.FromImage(bm)


            g.FillRectangle(Brushes.White, 0, 0, w, h)
            pen = New Pen(Color.Red)
            pen.Width = 4

            g.DrawLine(pen, 0, 0, w, h)
            g.DrawLine(pen, 0, h, w, 0)

            g.Dispose()
            ' A save failure returns False from this inner Catch without logging, while errors
            ' before this point are logged by the outer Catch.
            Try
                bm.Save(sFN, ImageFormat.Jpeg)
                bm.Dispose()
            Catch
                Return False
            End Try


        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbCrLf & ex.StackTrace.ToString)
            Return False
        End Try

        Return True

    End Function

End Class
