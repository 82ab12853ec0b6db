''' <summary>
''' Holds the display settings for a thumbnail gallery and can be serialized as a whole. Most
''' properties simply store and return a value with a default. The setters for Position and Alpha
''' replace out-of-range input with the defaults "B" and 70. The two colors are kept as Color
''' values, but only through Friend properties; the public properties read and write them as hex
''' strings through clsJATCTools conversions.
''' </summary>
<Serializable()> _
Public Class clsSettingsThumbGallery
    ''' <summary>
    ''' Both color fields start as the default Color value until one of their properties is set.
    ''' </summary>
    Private m_BackColor As System.Drawing.Color
    Private m_TextColor As System.Drawing.Color
    Private m_Font As String = "arial"
    Private m_Alpha As Integer = 70
    ''' <summary>
    ''' "B" is also the value the Position setter falls back to.
    ''' </summary>
    Private m_Position As String = "B"
    Private m_NavImageLeft As String = "./common/nav_left.png"
    Private m_NavImageRight As String = "./common/nav_right.png"
    Private m_CreateGallery As Boolean = False
    Private m_GalleryHeight As Integer = 80

    Public Property GalleryHeight() As Integer
        Get
            Return m_GalleryHeight
        End Get
        Set(ByVal value As Integer)
            m_GalleryHeight = value
        End Set
    End Property

    Public Property CreateGallery() As Boolean
        Get
            Return m_CreateGallery
        End Get
        Set(ByVal value As Boolean)
            m_CreateGallery = value
        End Set
    End Property
    Public Property NavImageRight() As String
        Get
            Return m_NavImageRight
        End Get
        Set(ByVal value As String)
            m_NavImageRight = value
        End Set
    End Property
    Public Property NavImageLeft() As String
        Get
            Return m_NavImageLeft
        End Get
        Set(ByVal value As String)
            m_NavImageLeft = value
        End Set
    End Property
    Public Property Position() As String
        Get
            Return m_Position
        End Get
        Set(ByVal value As String)
            ' The check ignores case, but the value is stored exactly as given. For example, "t"
            ' is kept as "t", while "X" becomes "B".
            If value.ToUpper() <> "L" And _
                value.ToUpper() <> "R" And _
                value.ToUpper() <> "T" And _
                value.ToUpper() <> "B" Then
                m_Position = "B"
            Else
                m_Position = value
            End If
        End Set
    End Property
    Public Property Alpha() As Integer
        Get
            Return m_Alpha
        End Get
        Set(ByVal value As Integer)
            If IsNumeric(value) Then
                ' Only 0 to 100 inclusive is kept. For example, 100 stays 100, while 101 or -1
                ' becomes the default 70.
                If value > 100 Or value < 0 Then
                    m_Alpha = 70
                Else
                    m_Alpha = value
                End If
            Else
                m_Alpha = 70
            End If
        End Set
    End Property

    Public Property Font() As String

        Get
            Return m_Font
        End Get
        Set(ByVal Value As String)
            m_Font = Value
        End Set
    End Property
    ''' <summary>
    ''' This and TextColor are Friend, so public callers and serialized consumers work through the
    ''' hex string properties instead.
    ''' </summary>
    Friend Property BackColor() As System.Drawing.Color
        Get
            Return m_BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_BackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' This property shares m_BackColor with BackColor, so setting either one changes what the
    ''' other returns.
    ''' </summary>
    Public Property BackColorHex() As String
        Get
            Return clsJATCTools.ColorToHexString(m_BackColor)
        End Get
        Set(ByVal Value As String)
            m_BackColor = clsJATCTools.HexStringToColor(Value)
        End Set
    End Property

    Friend Property TextColor() As System.Drawing.Color
        Get
            Return m_TextColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_TextColor = Value
        End Set
    End Property
    ''' <summary>
    ''' This property shares m_TextColor with TextColor, so a hex value set here is what TextColor
    ''' returns.
    ''' </summary>
    Public Property TextColorHex() As String
        Get
            Return clsJATCTools.ColorToHexString(m_TextColor)
        End Get
        Set(ByVal Value As String)
            m_TextColor = clsJATCTools.HexStringToColor(Value)
        End Set
    End Property

End Class
