' Holds every persistent option of a tour in one object graph: JATCSettings owns one section per
' output viewer plus a general section and a gallery section, and each is created eagerly so none
' starts as Nothing. Each class is marked serializable and keeps its data in private fields behind
' plain get/set properties. A binary formatter therefore saves and restores the fields directly,
' while an XML serializer would go through the public read/write fields and properties.
' Constructors set the defaults a new tour starts with. PTViewer's page writer reads the General
' output and viewer values and the PTV map hotspot settings from here.
Imports System.Runtime.Serialization.Formatters.Binary

Imports System.Xml.Serialization

''' <summary>
''' Root of the settings graph. Its fields are public and created with As New, so a fresh instance
''' has all six sections ready. A binary formatter follows these references and stores the nested
''' objects with the root, and it fails for any section whose type lacks the Serializable attribute.
''' </summary>
<System.Serializable()> _
Public Class JATCSettings
    Public General As New clsSettingsGeneral
    Public IVP As New clsSettingsIVP
    Public SPIV As New clsSettingsSPIV
    Public PTV As New clsSettingsPTV
    Public FPP As New clsSettingsFPP
    Public Gallery As New clsSettingsThumbGallery
End Class

<System.Serializable()> _
Public Class clsSettingsFPP
    ''' <summary>
    ''' Template and plugin names start as empty strings; nothing in this class checks them against
    ''' existing files.
    ''' </summary>
    Private HTML_Template As String
    Private FPP_Plugin As String
    Private m_HSMap As HSImage
    Private m_HSPano As HSImage
    ''' <summary>
    ''' Untyped ArrayList, so any object can be added and readers must cast each item. The
    ''' constructor starts it as an empty list rather than Nothing.
    ''' </summary>
    Private m_Plugins As ArrayList
    ''' <summary>
    ''' Not set in the constructor, so it starts as False, unlike the SPIV section, whose toolbar
    ''' flag defaults to True.
    ''' </summary>
    Private m_ApplyScriptletToolbar As Boolean
    Private m_ScriptletToolbar As String

    Public Property ScriptletToolbar() As String
        Get
            Return m_ScriptletToolbar
        End Get
        Set(ByVal value As String)
            m_ScriptletToolbar = value
        End Set
    End Property
    Public Property ApplyScriptletToolbar() As Boolean
        Get
            Return m_ApplyScriptletToolbar
        End Get
        Set(ByVal value As Boolean)
            m_ApplyScriptletToolbar = value
        End Set
    End Property
    Public Property Plugins() As ArrayList
        Get
            Return m_Plugins
        End Get
        Set(ByVal value As ArrayList)
            m_Plugins = value
        End Set
    End Property
    Public Property HSMap() As HSImage
        Get
            Return m_HSMap
        End Get
        Set(ByVal value As HSImage)
            m_HSMap = value
        End Set
    End Property
    Public Property HSPano() As HSImage
        Get
            Return m_HSPano
        End Get
        Set(ByVal value As HSImage)
            m_HSPano = value
        End Set
    End Property
    Public Property FPPPlugin() As String
        Get
            Return FPP_Plugin
        End Get
        Set(ByVal value As String)
            FPP_Plugin = value
        End Set
    End Property
    Public Property HTMLTemplate() As String
        Get
            Return HTML_Template
        End Get
        Set(ByVal value As String)
            HTML_Template = value
        End Set
    End Property

    ''' <summary>
    ''' Strings start empty and the HSImage and list objects start new, so callers can read nested
    ''' members such as HSMap without a null check.
    ''' </summary>
    Public Sub New()
        HTML_Template = ""
        FPP_Plugin = ""
        m_HSMap = New HSImage
        m_HSPano = New HSImage
        m_Plugins = New ArrayList
        m_ScriptletToolbar = ""
    End Sub
End Class

<System.Serializable()> _
Public Class clsSettingsGeneral
    Private m_TourTitle As String
    Private m_Basedir As String
    Private m_Startpage As String
    Private m_OutputFormat As String
    ''' <summary>
    ''' Output size is kept as text. PTViewer.WriteMainHTML checks it with IsNumeric and falls back
    ''' to 300 by 200 when it is not a number.
    ''' </summary>
    Private m_OutputWidth As String
    Private m_OutputHeight As String
    ''' <summary>
    ''' Viewer frame as integers; PTViewer writes these values as view_x, view_y, view_width and
    ''' view_height when it writes a map.
    ''' </summary>
    Private m_ViewerHeight As Integer
    Private m_ViewerWidth As Integer
    Private m_ViewerX As Integer
    Private m_ViewerY As Integer
    Private m_ShowHotspotPermanent As Boolean
    Private m_Author As String
    Private m_Copyright As String
    Private m_CreatePreviewImages As Boolean
    Private m_PreviewSizeInPercent As Integer
    ''' <summary>
    ''' Version stamp. Only the constructor assigns it, and Ver exposes no setter.
    ''' </summary>
    Private m_ver As Single

    ''' <summary>
    ''' Get-only, so an XML serializer skips it. A binary formatter restores m_ver from the stored
    ''' data without running the constructor, so a loaded object reports the version it was saved
    ''' with rather than 2.1.
    ''' </summary>
    Public ReadOnly Property Ver() As Single
        Get
            Return m_ver
        End Get
    End Property
    Public Property ViewerHeight() As Integer
        Get
            Return m_ViewerHeight
        End Get
        Set(ByVal value As Integer)
            m_ViewerHeight = value
        End Set
    End Property
    Public Property ViewerWidth() As Integer
        Get
            Return m_ViewerWidth
        End Get
        Set(ByVal value As Integer)
            m_ViewerWidth = value
        End Set
    End Property
    Public Property ViewerX() As Integer
        Get
            Return m_ViewerX
        End Get
        Set(ByVal value As Integer)
            m_ViewerX = value
        End Set
    End Property
    Public Property ViewerY() As Integer
        Get
            Return m_ViewerY
        End Get
        Set(ByVal value As Integer)
            m_ViewerY = value
        End Set
    End Property
    ''' <summary>
    ''' A whole-number percentage with a default of 10; no range check is made here.
    ''' </summary>
    Public Property PreviewSizeInPercent() As Integer
        Get
            Return m_PreviewSizeInPercent
        End Get
        Set(ByVal value As Integer)
            m_PreviewSizeInPercent = value
        End Set
    End Property
    Public Property CreatePreviewImages() As Boolean
        Get
            Return m_CreatePreviewImages
        End Get
        Set(ByVal value As Boolean)
            m_CreatePreviewImages = value
        End Set
    End Property
    Public Property Copyright() As String
        Get
            Return m_Copyright
        End Get
        Set(ByVal value As String)
            m_Copyright = value
        End Set
    End Property
    Public Property Author() As String
        Get
            Return m_Author
        End Get
        Set(ByVal value As String)
            m_Author = value
        End Set
    End Property
    Public Property ShowHotspotPermanent() As Boolean
        Get
            Return m_ShowHotspotPermanent
        End Get
        Set(ByVal value As Boolean)
            m_ShowHotspotPermanent = value
        End Set
    End Property
    Public Property TourTitle() As String
        Get
            Return m_TourTitle
        End Get
        Set(ByVal value As String)
            m_TourTitle = value
        End Set
    End Property
    ''' <summary>
    ''' Media folder of the tour. PTViewer builds image paths from it unchanged, but strips every
    ''' "dswmedia" from it when it places the start page.
    ''' </summary>
    Public Property Basedir() As String
        Get
            Return m_Basedir
        End Get
        Set(ByVal value As String)
            m_Basedir = value
        End Set
    End Property
    Public Property Startpage() As String
        Get
            Return m_Startpage
        End Get
        Set(ByVal value As String)
            m_Startpage = value
        End Set
    End Property
    Public Property OutputHeight() As String
        Get
            Return m_OutputHeight
        End Get
        Set(ByVal value As String)
            m_OutputHeight = value
        End Set
    End Property
    Public Property OutputWidth() As String
        Get
            Return m_OutputWidth
        End Get
        Set(ByVal value As String)
            m_OutputWidth = value
        End Set
    End Property
    Public Property OutputFormat() As String
        Get
            Return m_OutputFormat
        End Get
        Set(ByVal value As String)
            m_OutputFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults for a new tour: version 2.1, SPIV output at 400 by 300, a 300 by 200 viewer at 0,0,
    ''' permanently shown hotspots, and preview images at 10 percent. Basedir holds placeholder text
    ''' rather than a path until it is set.
    ''' </summary>
    Public Sub New()
        m_ver = 2.1F
        m_Basedir = "Not set"
        m_Startpage = "main.html"
        m_TourTitle = "Title of tour"
        m_OutputHeight = "300"
        m_OutputWidth = "400"
        m_OutputFormat = "SPIV"
        m_ShowHotspotPermanent = True
        m_Author = ""
        m_Copyright = ""
        m_CreatePreviewImages = True
        m_PreviewSizeInPercent = 10
        m_ViewerHeight = 200
        m_ViewerWidth = 300
        m_ViewerX = 0
        m_ViewerY = 0
    End Sub
End Class

<System.Serializable()> _
Public Class clsSettingsIVP
    Private Apply_IVU As Boolean
    Private HTML_Template As String
    Private HTML_TemplatePro As String
    Private IVP_Plugin As String
    Private IVPPro_Plugin As String
    Private m_GUI_File As String
    Private m_HSMap As HSImage
    Private m_HSPano As HSImage

    Public Property GUI_File() As String
        Get
            Return m_GUI_File
        End Get
        Set(ByVal value As String)
            m_GUI_File = value
        End Set
    End Property
    Public Property HSMap() As HSImage
        Get
            Return m_HSMap
        End Get
        Set(ByVal value As HSImage)
            m_HSMap = value
        End Set
    End Property
    Public Property HSPano() As HSImage
        Get
            Return m_HSPano
        End Get
        Set(ByVal value As HSImage)
            m_HSPano = value
        End Set
    End Property
    Public Property IVPPlugin() As String
        Get
            Return IVP_Plugin
        End Get
        Set(ByVal value As String)
            IVP_Plugin = value
        End Set
    End Property
    Public Property IVPProPlugin() As String
        Get
            Return IVPPro_Plugin
        End Get
        Set(ByVal value As String)
            IVPPro_Plugin = value
        End Set
    End Property
    Public Property HTMLTemplate() As String
        Get
            Return HTML_Template
        End Get
        Set(ByVal value As String)
            HTML_Template = value
        End Set
    End Property
    Public Property HTMLTemplatePro() As String
        Get
            Return HTML_TemplatePro
        End Get
        Set(ByVal value As String)
            HTML_TemplatePro = value
        End Set
    End Property
    Public Property ApplyIVU() As Boolean
        Get
            Return Apply_IVU
        End Get
        Set(ByVal value As Boolean)
            Apply_IVU = value
        End Set
    End Property

    ''' <summary>
    ''' HTML_TemplatePro and Apply_IVU are not assigned, so they start as Nothing and False.
    ''' IVPProPlugin is set through its property, which stores the same field as the other plugin
    ''' assignments would.
    ''' </summary>
    Public Sub New()
        HTML_Template = ""
        IVP_Plugin = ""
        IVPProPlugin = ""
        m_GUI_File = ""
        m_HSMap = New HSImage
        m_HSPano = New HSImage
    End Sub
End Class

<System.Serializable()> _
Public Class clsSettingsPTV
    Private Apply_IVU As Boolean
    Private HTML_Template As String
    Private HTML_TemplatePro As String
    Private PTV_Plugin As String
    Private PTVPro_Plugin As String
    Private m_GUI_File As String
    ''' <summary>
    ''' Created by the constructor. The page writer dereferences it without a null check, so
    ''' replacing it with Nothing makes map writing end in the writer's error handler.
    ''' </summary>
    Private m_HSMap As HSImage
    Private m_HSPano As HSImage

    Public Property GUI_File() As String
        Get
            Return m_GUI_File
        End Get
        Set(ByVal value As String)
            m_GUI_File = value
        End Set
    End Property
    Public Property HSMap() As HSImage
        Get
            Return m_HSMap
        End Get
        Set(ByVal value As HSImage)
            m_HSMap = value
        End Set
    End Property
    Public Property HSPano() As HSImage
        Get
            Return m_HSPano
        End Get
        Set(ByVal value As HSImage)
            m_HSPano = value
        End Set
    End Property
    Public Property PTVPlugin() As String
        Get
            Return PTV_Plugin
        End Get
        Set(ByVal value As String)
            PTV_Plugin = value
        End Set
    End Property
    Public Property PTVProPlugin() As String
        Get
            Return PTVPro_Plugin
        End Get
        Set(ByVal value As String)
            PTVPro_Plugin = value
        End Set
    End Property
    Public Property HTMLTemplate() As String
        Get
            Return HTML_Template
        End Get
        Set(ByVal value As String)
            HTML_Template = value
        End Set
    End Property
    Public Property HTMLTemplatePro() As String
        Get
            Return HTML_TemplatePro
        End Get
        Set(ByVal value As String)
            HTML_TemplatePro = value
        End Set
    End Property
    Public Property ApplyIVU() As Boolean
        Get
            Return Apply_IVU
        End Get
        Set(ByVal value As Boolean)
            Apply_IVU = value
        End Set
    End Property

    ''' <summary>
    ''' As in the IVP section, the Pro template and the IVU flag keep their defaults, Nothing and
    ''' False, and PTVProPlugin is set through its property.
    ''' </summary>
    Public Sub New()
        HTML_Template = ""
        PTV_Plugin = ""
        PTVProPlugin = ""
        m_GUI_File = ""
        m_HSMap = New HSImage
        m_HSPano = New HSImage
    End Sub
End Class

<System.Serializable()> _
Public Class clsSettingsSPIV
    Private m_ApplyScriptletToolbar As Boolean
    Private m_ApplyScriptletCap As Boolean
    Private HTML_Template As String
    Private SPIV_Plugin As String
    Private m_HSMap As HSImage
    Private m_HSPano As HSImage
    ''' <summary>
    ''' Integer scale with a default of 10; nothing in this class limits its range.
    ''' </summary>
    Private m_ScaleOfHitAreaMask As Integer
    Private m_ScriptletToolbar As String
    Private m_ScriptletCap As String

    Public Property ScriptletToolbar() As String
        Get
            Return m_ScriptletToolbar
        End Get
        Set(ByVal value As String)
            m_ScriptletToolbar = value
        End Set
    End Property
    Public Property ScriptletCap() As String
        Get
            Return m_ScriptletCap
        End Get
        Set(ByVal value As String)
            m_ScriptletCap = value
        End Set
    End Property
    Public Property ScaleOfHitAreaMask() As Integer
        Get
            Return m_ScaleOfHitAreaMask
        End Get
        Set(ByVal value As Integer)
            m_ScaleOfHitAreaMask = value
        End Set
    End Property
    Public Property HSMap() As HSImage
        Get
            Return m_HSMap
        End Get
        Set(ByVal value As HSImage)
            m_HSMap = value
        End Set
    End Property
    Public Property HSPano() As HSImage
        Get
            Return m_HSPano
        End Get
        Set(ByVal value As HSImage)
            m_HSPano = value
        End Set
    End Property
    Public Property SPIVPlugin() As String
        Get
            Return SPIV_Plugin
        End Get
        Set(ByVal value As String)
            SPIV_Plugin = value
        End Set
    End Property
    Public Property HTMLTemplate() As String
        Get
            Return HTML_Template
        End Get
        Set(ByVal value As String)
            HTML_Template = value
        End Set
    End Property
    Public Property ApplyScriptletToolbar() As Boolean
        Get
            Return m_ApplyScriptletToolbar
        End Get
        Set(ByVal value As Boolean)
            m_ApplyScriptletToolbar = value
        End Set
    End Property
    Public Property ApplyScriptletCap() As Boolean
        Get
            Return m_ApplyScriptletCap
        End Get
        Set(ByVal value As Boolean)
            m_ApplyScriptletCap = value
        End Set
    End Property

    ''' <summary>
    ''' The toolbar scriptlet is on and the cap scriptlet is off by default; both scriptlet texts
    ''' start empty.
    ''' </summary>
    Public Sub New()
        m_ApplyScriptletToolbar = True
        m_ApplyScriptletCap = False
        HTML_Template = ""
        SPIV_Plugin = ""
        m_ScaleOfHitAreaMask = 10
        m_ScriptletToolbar = ""
        m_ScriptletCap = ""
        m_HSMap = New HSImage
        m_HSPano = New HSImage
    End Sub
End Class
