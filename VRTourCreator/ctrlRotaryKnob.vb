Imports System.Drawing.Drawing2D
Imports System.IO

''' <summary>
''' A rotary knob for the bearing on the map tab. Dragging it with the mouse turns the foreground
''' image and sets angleValue (degrees, clockwise from up) before the MouseUp event is raised.
''' The two images are looked for beside the program; a missing one is not drawn.
''' </summary>
Public Class ctrlRotaryKnob
    Inherits System.Windows.Forms.Control

    Private m_angleMin As Integer = 0
    Private m_angleMax As Integer = 360
    ''' <summary>
    ''' Kept in 0 to 359 by TurnTo, because the rounded angle is taken Mod 360. The setter does not
    ''' clamp, so code that sets angleValue directly can store any Short.
    ''' </summary>
    Private m_angleValue As Short = 0
    ''' <summary>
    ''' File names are resolved against the program's startup folder by LoadKnobImage. An empty name
    ''' or a missing file means that image is not drawn.
    ''' </summary>
    Private m_Background As String = ""
    Private m_Foreground As String = ""
    Private m_isLimited As Boolean = True
    Private m_isLocked As Boolean = False
    ''' <summary>
    ''' Multiplies each image's own pixel size when drawing, so a 100 pixel wide image is drawn 60
    ''' pixels wide.
    ''' </summary>
    Private m_scaleSize As Double = 0.6

    Public Sub New()
        ' Transparent BackColor needs this style, or setting it throws.
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or _
                 ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or _
                 ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property angleMin() As Integer
        Get
            Return m_angleMin
        End Get
        Set(ByVal value As Integer)
            m_angleMin = value
        End Set
    End Property
    Public Property angleMax() As Integer
        Get
            Return m_angleMax
        End Get
        Set(ByVal value As Integer)
            m_angleMax = value
        End Set
    End Property
    Public Property angleValue() As Short
        Get
            Return m_angleValue
        End Get
        Set(ByVal value As Short)
            m_angleValue = value
            Invalidate()
        End Set
    End Property
    Public Property Background() As String
        Get
            Return m_Background
        End Get
        Set(ByVal value As String)
            m_Background = value
            Invalidate()
        End Set
    End Property
    Public Property Foreground() As String
        Get
            Return m_Foreground
        End Get
        Set(ByVal value As String)
            m_Foreground = value
            Invalidate()
        End Set
    End Property
    Public Property isLimited() As Boolean
        Get
            Return m_isLimited
        End Get
        Set(ByVal value As Boolean)
            m_isLimited = value
        End Set
    End Property
    ''' <summary>
    ''' Only blocks mouse turning in TurnTo. Setting angleValue from code still changes and repaints
    ''' the knob.
    ''' </summary>
    Public Property isLocked() As Boolean
        Get
            Return m_isLocked
        End Get
        Set(ByVal value As Boolean)
            m_isLocked = value
        End Set
    End Property
    Public Property scaleSize() As Double
        Get
            Return m_scaleSize
        End Get
        Set(ByVal value As Double)
            m_scaleSize = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Turns the knob towards the mouse position: 0 is up, 90 right, 180 down, 270 left.
    ''' </summary>
    Private Sub TurnTo(ByVal x As Integer, ByVal y As Integer)
        If m_isLocked Then Return
        ' Atan2(dx, -dy) measures clockwise from straight up. On a 100x100 control, (100,50) gives
        ' 90, (50,100) gives 180 and (0,50) gives -90, which the next line turns into 270.
        Dim angle As Double = Math.Atan2(x - Width / 2, Height / 2 - y) * 180 / Math.PI
        If angle < 0 Then angle += 360
        ' The clamp comes after wrapping into 0..360. With limits 30 and 300, a drag to 320 stops
        ' at 300 and a drag to 10 stops at 30.
        If m_isLimited Then angle = Math.Min(Math.Max(angle, m_angleMin), m_angleMax)
        ' Rounding can reach 360, as 359.6 does, and Mod 360 maps that back to 0.
        angleValue = CShort(Math.Round(angle) Mod 360)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then TurnTo(e.X, e.Y)
        MyBase.OnMouseDown(e)
    End Sub
    ''' <summary>
    ''' Move events turn the knob only while the left button is held, so hovering does not change
    ''' the value.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then TurnTo(e.X, e.Y)
        MyBase.OnMouseMove(e)
    End Sub
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then TurnTo(e.X, e.Y)
        MyBase.OnMouseUp(e)
    End Sub

    Private Function LoadKnobImage(ByVal fn As String) As Image
        Dim fullFn As String = Path.Combine(Application.StartupPath, fn)
        ' Path.Combine returns fn unchanged when it is already an absolute path.
        If fn = "" OrElse Not File.Exists(fullFn) Then Return Nothing
        Try
            Return Image.FromFile(fullFn)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Draws the background image, then the foreground turned by angleValue about the centre, both
    ''' scaled by scaleSize.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        ' Moving the origin to the centre lets each image be drawn at minus half its scaled size,
        ' which centres it. It also makes the later rotation turn about the centre.
        e.Graphics.TranslateTransform(Width / 2.0F, Height / 2.0F)
        ' Images are loaded on every paint and disposed right after drawing, so no file stays open
        ' between paints. A changed file shows on the next repaint.
        Dim bg As Image = LoadKnobImage(m_Background)
        If bg IsNot Nothing Then
            e.Graphics.DrawImage(bg, CSng(-bg.Width * m_scaleSize / 2), CSng(-bg.Height * m_scaleSize / 2), CSng(bg.Width * m_scaleSize), CSng(bg.Height * m_scaleSize))
            bg.Dispose()
        End If
        ' The rotation is applied after the background is drawn, so only the foreground turns.
        e.Graphics.RotateTransform(m_angleValue)
        Dim fg As Image = LoadKnobImage(m_Foreground)
        If fg IsNot Nothing Then
            e.Graphics.DrawImage(fg, CSng(-fg.Width * m_scaleSize / 2), CSng(-fg.Height * m_scaleSize / 2), CSng(fg.Width * m_scaleSize), CSng(fg.Height * m_scaleSize))
            fg.Dispose()
        End If
    End Sub
End Class
