''' <summary>
''' The nadir / cap image of a pano or of the whole tour: an image file laid flat at a pan, tilt,
''' roll and size, with an optional link to a pano, the map or an HTML file.
''' </summary>
<Serializable()> Public Class FlatImage
    ''' <summary>
    ''' Same numbers as Hotspot_2.HotspotAction. A serialized flat image stores the numeric value.
    ''' </summary>
    Public Enum LinkAction
        open = 0
        loadpano = 1
        showmap = 2
    End Enum

    ' The defaults are what the Nadir tab shows for a freshly loaded image.
    Private m_NadirFile As String
    Private m_Pan As Single = 0
    Private m_Tilt As Single = -90
    Private m_Roll As Single = 0
    Private m_Size As Single = 20
    Private m_Action As LinkAction = LinkAction.loadpano
    Private m_LinkedPano As String = ""
    Private m_LinkedFile As String = ""
    Private m_KeepOriented As Boolean = True

    Public Property NadirFile() As String
        Get
            Return m_NadirFile
        End Get
        Set(ByVal value As String)
            ' The path relative to Basedir is stored with forward slashes.
            m_NadirFile = value.Replace("\", "/")
        End Set
    End Property
    Public Property Pan() As Single
        Get
            Return m_Pan
        End Get
        Set(ByVal value As Single)
            m_Pan = value
        End Set
    End Property
    Public Property Tilt() As Single
        Get
            Return m_Tilt
        End Get
        Set(ByVal value As Single)
            m_Tilt = value
        End Set
    End Property
    Public Property Roll() As Single
        Get
            Return m_Roll
        End Get
        Set(ByVal value As Single)
            m_Roll = value
        End Set
    End Property
    Public Property Size() As Single
        Get
            Return m_Size
        End Get
        Set(ByVal value As Single)
            m_Size = value
        End Set
    End Property
    Public Property Action() As LinkAction
        Get
            Return m_Action
        End Get
        Set(ByVal value As LinkAction)
            m_Action = value
        End Set
    End Property
    Public Property LinkedPano() As String
        Get
            Return m_LinkedPano
        End Get
        Set(ByVal value As String)
            m_LinkedPano = value
        End Set
    End Property
    Public Property LinkedFile() As String
        Get
            Return m_LinkedFile
        End Get
        Set(ByVal value As String)
            m_LinkedFile = value
        End Set
    End Property
    Public Property KeepOriented() As Boolean
        Get
            Return m_KeepOriented
        End Get
        Set(ByVal value As Boolean)
            m_KeepOriented = value
        End Set
    End Property

    Public Sub New(ByVal relFile As String)
        NadirFile = relFile
    End Sub
End Class
