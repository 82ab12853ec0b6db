' Shows a pano image in a scrollable, zoomable control, draws its hotspot outlines on top, and
' maps mouse positions back to image pixels and angles. SetContent loads the bitmap and sets a
' zoom that fits the image to the control width. The Image and Zoom setters resize the scroll area
' and repaint. OnPaint builds a scale-and-scroll matrix, and BacktrackMouse rebuilds and inverts
' the same matrix so mouse positions land in image pixels. The pano, mouse positions and draw
' flags are Shared, so every instance of the control reads and writes the same values.
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Math
Imports System.IO
Imports System.ComponentModel

Public Class ctrlPanoDisplay
    Inherits System.Windows.Forms.ScrollableControl

    ''' <summary>
    ''' Untyped and used late bound, so its members are resolved only at run time. Most properties
    ''' below return an empty value while it is Nothing.
    ''' </summary>
    Friend Shared m_Pano
    Friend Shared m_Hotspotlist As ArrayList
    Friend Shared m_MouseCoordsPixel As Point
    Friend Shared m_MouseCoordsRaw As Point
    Friend Shared m_MouseCoordsDEG As PointF
    Friend Shared m_DrawHotspots As Boolean = True
    Friend Shared m_DrawCrossLinks As Boolean
    Friend Shared m_DrawCrossHair As Boolean
    Friend Shared m_DrawBBoxOfFlatImages As Boolean

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint _
           Or ControlStyles.ResizeRedraw Or _
           ControlStyles.UserPaint Or _
           ControlStyles.DoubleBuffer, True)
        ' The scroll bars come from AutoScroll together with the AutoScrollMinSize that
        ' UpdateScaleFactor sets from the zoomed image size.
        AutoScroll = True ' Automatically set up the scrollbars
    End Sub

    Public ReadOnly Property MouseCoordsPixel() As Point
        Get
            ' Nothing for a Point is Point(0,0), so with no pano the caller gets the origin.
            If m_Pano Is Nothing Then Return Nothing
            Return m_MouseCoordsPixel
        End Get
    End Property

    Public ReadOnly Property MouseCoordsRAW() As Point
        Get
            If m_Pano Is Nothing Then Return Nothing
            Return m_MouseCoordsRaw
        End Get
    End Property


    Public ReadOnly Property MouseCoordsDEG() As PointF
        Get
            If m_Pano Is Nothing Then Return Nothing
            ' This recomputes the angles from the pixel position with the pano's VFoV rather than
            ' returning the stored m_MouseCoordsDEG.
            Return XY2Deg(MouseCoordsPixel, Me.ImageSize, m_Pano.VFoV)
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string on success, or a message with the full path on failure. The image
    ''' path is taken relative to the settings' BaseDir.
    ''' </summary>
    Public Function SetContent(ByRef pPano) As String
        Dim imgFile As String = ""
        Try
            imgFile = Path.Combine(pPano.Parent.Settings.General.BaseDir, pPano.ImageFile)
            Dim img As Image = Bitmap.FromFile(imgFile)
            If (Not Me.Image Is Nothing) Then Me.Image.Dispose()
            Me.Image = img
            ' Setting Image first sizes the scroll area with the old zoom, and this line then
            ' recomputes it. For example, an 800-wide control and a 4000-wide image give a zoom of
            ' 0.2.
            Me.Zoom = Me.Width / Me.Image.Width 'Assign the width to the zoom value so that everything is snug and even in terms of the picturebox 
            ' m_Pano and the old image are only replaced after the image loads, so a failed load
            ' keeps showing the previous pano.
            m_Pano = pPano
        Catch ex As Exception
            Return "Error loading image from:" & vbCrLf & imgFile
        End Try
        Return ""
    End Function

    Public Sub Clear()
        Try
            If (Not Me.Image Is Nothing) Then Me.Image.Dispose()
            m_Pano = Nothing
            ' m_image is cleared directly instead of through Image, so no scroll-size update or
            ' repaint runs here.
            m_image = Nothing
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Public Shared ReadOnly Property CurrentPano() As Object
        Get
            Return m_Pano
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string rather than Nothing when no pano is loaded.
    ''' </summary>
    Public Shared ReadOnly Property CurrentPanoID() As String
        Get
            If m_Pano Is Nothing Then Return ""
            Return m_Pano.ID
        End Get
    End Property

    Public Property DrawHotspots() As Boolean
        Get
            Return m_DrawHotspots
        End Get
        Set(ByVal value As Boolean)
            m_DrawHotspots = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing only stores it, because the scroll-size update and the repaint run only
    ''' for a non-null image.
    ''' </summary>
    Public Property Image() As Image
        Get
            Return m_image
        End Get
        Set(ByVal Value As Image)
            m_image = Value
            If Not m_image Is Nothing Then
                UpdateScaleFactor()
                Invalidate()
            End If
        End Set
    End Property

    Public ReadOnly Property ImageSize() As Size
        Get
            If m_Pano Is Nothing Then Return Nothing
            If m_image Is Nothing Then Return Nothing
            Return m_image.Size
        End Get
    End Property

    ''' <summary>
    ''' Only m_Pano is checked, so this relies on an image having been loaded whenever a pano is
    ''' set.
    ''' </summary>
    Public ReadOnly Property ImageWidth() As Integer
        Get
            If m_Pano Is Nothing Then Return 0
            Return m_image.Width
        End Get
    End Property

    Public ReadOnly Property ImageHeight() As Integer
        Get
            If m_Pano Is Nothing Then Return 0
            Return m_image.Height
        End Get
    End Property

    ''' <summary>
    ''' Nothing for an Integer is 0, and a VFOV of 0 sends XY2Deg and Deg2XY down their tangent
    ''' branch.
    ''' </summary>
    Public ReadOnly Property VFOV() As Integer
        Get
            If m_Pano Is Nothing Then Return Nothing
            Return m_Pano.VFoV
        End Get
    End Property

    Private m_mx As Matrix

    ''' <summary>
    ''' OnPaint disposes and replaces this matrix on every paint, so a value set here lasts only
    ''' until the next repaint.
    ''' </summary>
    Public Property TransformationMatrix() As Matrix
        Get
            If m_Pano Is Nothing Then Return Nothing
            Return m_mx
        End Get
        Set(ByVal Value As Matrix)
            m_mx = Value
        End Set
    End Property

    Public m_image As Image

    Private m_zoom As Single = 1.0F

    Public Property Zoom() As Single
        Get
            If m_Pano Is Nothing Then Return 0.0
            Return m_zoom
        End Get
        Set(ByVal Value As Single)
            ' Any value under 0.00001, negatives included, is raised to 0.00001. This keeps the
            ' divisions by the zoom in OnPaint and BacktrackMouse finite.
            If Value < 0.0F OrElse Value < 0.00001 Then
                Value = 0.00001F
            End If
            m_zoom = Value
            UpdateScaleFactor()
            Invalidate()
        End Set
    End Property

    Private Sub UpdateScaleFactor()
        If m_image Is Nothing Then
            ' No image to scroll, let the base class automatically
            ' hide the scroll bars
            AutoScrollMargin = Size
        Else
            ' Adding 0.5 rounds the scaled size up. For example, a 1001-pixel width at zoom 0.5
            ' gives 500.5 + 0.5 = 501.
            AutoScrollMinSize = New Size(CInt((m_image.Width * m_zoom) + 0.5F), CInt((m_image.Height * m_zoom) + 0.5F))
        End If
    End Sub

    Private m_interpolationMode As InterpolationMode = InterpolationMode.High

    Private m_mouseDown As Boolean = False

    <Description("The interpolation mode used to smooth the drawing"), Category("Appearance")> _
    Public Property InterpolationMode() As InterpolationMode
        Get
            Return m_interpolationMode
        End Get
        Set(ByVal Value As InterpolationMode)
            m_interpolationMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Skipping the background erase avoids flicker, and OnPaint paints the default background
    ''' itself when there is no image.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)
        ' Do not allow the background to be painted here
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If m_image Is Nothing Then
            MyBase.OnPaintBackground(e) ' Draw the default background
        Else
            If Not m_mx Is Nothing Then m_mx.Dispose()
            m_mx = New Matrix(m_zoom, 0.0F, 0.0F, m_zoom, 0.0F, 0.0F)
            ' The translation is applied before the scaling, so it is divided by the zoom. For
            ' example, at zoom 0.5 and 100 pixels scrolled, it shifts the image by -200 image
            ' pixels, which end up as -100 screen pixels.
            m_mx.Translate(AutoScrollPosition.X / m_zoom, AutoScrollPosition.Y / m_zoom)
            e.Graphics.Transform = m_mx
            e.Graphics.InterpolationMode = m_interpolationMode
            e.Graphics.DrawImage(m_image, New Rectangle(0, 0, m_image.Width, m_image.Height), 0, 0, m_image.Width, m_image.Height, GraphicsUnit.Pixel)
            ' Hotspots are drawn under the same transform, so their shapes are given in
            ' image-pixel coordinates.
            If (m_DrawHotspots) Then PaintHotspots(e.Graphics)
            MyBase.OnPaint(e)
        End If
    End Sub

    ''' <summary>
    ''' Pen width is the image width / 1000 with a floor of 2, and a single-point hotspot is drawn
    ''' as a circle of radius 10 × width. For example, 6000 wide gives w = 6 and r = 60, and 1000
    ''' wide gives w = 2 and r = 10. The hotspot whose index equals CurrentHSID is red and the rest
    ''' are blue. Two or more points form a closed outline, and an empty shape draws nothing. Any
    ''' exception silently stops the remaining hotspots.
    ''' </summary>
    Private Sub PaintHotspots(ByRef gr As Graphics)
        Try

            If m_Pano Is Nothing Then Exit Sub
            Dim x As Integer
            For x = 0 To m_Pano.NoOfHotspots - 1
                Dim hs As ArrayList
                Dim i As Integer
                Dim w As Integer = CInt(ImageWidth / 1000)
                Dim r As Integer
                If w < 2 Then
                    w = 2
                    r = 10
                Else
                    r = w * 10
                End If
                hs = m_Pano.GetHotspot(x).Shape.Clone
                Dim p As New Pen(Color.Blue)

                p.Width = w
                If x = m_Pano.CurrentHSID Then
                    p.Dispose()
                    p = New Pen(Color.Red)
                    p.Width = w
                End If
                If hs.Count = 1 Then
                    gr.DrawEllipse(p, hs(0).X - r, hs(0).Y - r, r * 2, r * 2)
                ElseIf hs.Count > 1 Then
                    For i = 1 To hs.Count - 1
                        gr.DrawLine(p, hs(i - 1), hs(i))
                    Next
                    gr.DrawLine(p, hs(hs.Count - 1), hs(0))
                End If
                p.Dispose()
            Next
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same matrix as OnPaint and inverts it. At zoom 0.5, AutoScrollPosition (-100, 0)
    ''' and mouse (50, 20), the result is ((50 + 100) / 0.5, 20 / 0.5) = (300, 40).
    ''' </summary>
    Protected Function BacktrackMouse(ByVal e As MouseEventArgs) As Point
        Dim invmx As Matrix = New Matrix(m_zoom, 0.0F, 0.0F, m_zoom, 0.0F, 0.0F)
        invmx.Translate(AutoScrollPosition.X * (1 / m_zoom), AutoScrollPosition.Y * (1 / m_zoom))
        invmx.Invert()
        Dim ptsdevice() As Point = New Point() {New Point(e.X, e.Y)}
        invmx.TransformPoints(ptsdevice)
        Return ptsdevice(0)
    End Function

    ' The position is recorded before the form's mouse handlers run, so they read where the mouse is.
    Private Sub RecordMouse(ByVal e As MouseEventArgs)
        m_MouseCoordsRaw = New Point(e.X, e.Y)
        m_MouseCoordsPixel = BacktrackMouse(e)
        ' With no pano, ImageSize is empty and VFOV is 0, so the stored angles are computed from a
        ' zero size.
        m_MouseCoordsDEG = XY2Deg(m_MouseCoordsPixel, Me.ImageSize, Me.VFOV)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        RecordMouse(e)
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        RecordMouse(e)
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        RecordMouse(e)
        MyBase.OnMouseUp(e)
    End Sub

    ''' <summary>
    ''' X is linear across the width, from 0 at the centre to ±180 at the edges. With "SPIV"
    ''' (matched case-insensitively), right of centre is positive: at width 4000, x = 3000 gives
    ''' -(2000 - 3000) × 180 / 2000 = 90. Any other system flips the sign.
    ''' </summary>
    Public Shared Function XY2Deg(ByVal p As Point, ByVal s As Size, ByVal VFOV As Integer, Optional ByVal sSystem As String = "SPIV") As PointF
        Dim pD As New PointF
        If sSystem.ToUpper = "SPIV" Then
            pD.X = -1 * (s.Width / 2 - p.X) * 180 / (s.Width / 2)
        Else
            pD.X = (s.Width / 2 - p.X) * 180 / (s.Width / 2)
        End If
        If VFOV < 180 Then
            pD.Y = Atan(PI * (s.Height / 2 - p.Y) / s.Width) * 360 / PI
        Else
            ' When VFOV is 180 or more, Y is linear, from +90 at the top to -90 at the bottom. For
            ' example, height 2000 and y = 500 give 45.
            pD.Y = (s.Height / 2 - p.Y) * 90 / (s.Height / 2)
        End If
        Return pD
    End Function

    ''' <summary>
    ''' The inverse of XY2Deg: width 4000 and 90° give x = 3000, and height 2000 and 45° at full
    ''' VFOV give y = 500. The Double results are rounded into the Point's Integer fields, and an
    ''' exception returns Point(0,0).
    ''' </summary>
    Public Shared Function Deg2XY(ByVal p As PointF, ByVal s As Size, ByVal VFOV As Integer, Optional ByVal sSystem As String = "SPIV") As Point
        Dim pXY As New Point
        Try
            If sSystem.ToUpper = "SPIV" Then
                pXY.X = s.Width / 2 + p.X * s.Width / 360
            Else
                pXY.X = s.Width / 2 - p.X * s.Width / 360
            End If
            If VFOV < 180 Then
                ' The tangent inverts XY2Deg's arctangent. At 90°, tan(π/4) = 1 puts the row
                ' Width/π above the centre.
                pXY.Y = s.Height / 2 - Tan(PI / 360 * p.Y) * s.Width / PI
            Else
                pXY.Y = s.Height / 2 - p.Y * s.Height / 180
            End If
            Return pXY
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
