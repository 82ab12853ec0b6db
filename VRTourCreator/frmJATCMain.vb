' Holds the state of the application's main window: the designer-declared controls, fields that
' track a bitmap view and the current panorama selection, and shared tour, log and settings
' objects, together with the constructor and disposal. Construction runs InitializeComponent and
' nothing else, so any field not assigned there starts at its declared value or the language
' default (Nothing, 0, False or an all-zero structure). The three Shared fields exist once per
' process rather than once per window, so any code in the program can reach them through the class
' name. Dispose releases the components container before handing over to the base form. Option
' Strict On forbids implicit narrowing conversions and late binding, which matters for the untyped
' ArrayList fields further down.
Option Strict On
Option Explicit On

Imports System.Windows.Forms

Public Partial Class frmJATCMain
    Inherits System.Windows.Forms.Form

    'this form is the main form
    'Handle all events and interface between JATC and the many Jatc Tour Controls.

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region " Controls "
    ''' <summary>
    ''' Friend WithEvents fields can be named in Handles clauses of this class's event handlers.
    ''' Because WithEvents turns each field into a property, assigning a different control to one
    ''' unhooks the handlers from the old control and hooks them to the new one. Friend also exposes
    ''' each control to other code in the same assembly.
    ''' </summary>
    Friend WithEvents txlCoords As System.Windows.Forms.Label
    Friend WithEvents btnZoomIn As System.Windows.Forms.Button
    Friend WithEvents btnZoomOut As System.Windows.Forms.Button
    Friend WithEvents tolPan As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabMain As System.Windows.Forms.TabPage
    Friend WithEvents TabPano As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txlTitel As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txlStartseite As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txlBaseDir As System.Windows.Forms.TextBox
    Friend WithEvents txlScreen_Height As System.Windows.Forms.TextBox
    Friend WithEvents txlScreen_Width As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents radLinkToHTML As System.Windows.Forms.RadioButton
    Friend WithEvents radLinkToPano As System.Windows.Forms.RadioButton
    Friend WithEvents txlLinkHTMLDest As System.Windows.Forms.TextBox
    Friend WithEvents cbxLinkDestPano As System.Windows.Forms.ComboBox
    Friend WithEvents PanelPanolist As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabNadirLayer As System.Windows.Forms.TabPage
    Friend WithEvents gbxAutoMove As System.Windows.Forms.GroupBox
    Friend WithEvents cbxMoveDir As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txlmaxFOV As System.Windows.Forms.TextBox
    Friend WithEvents txlminFOV As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txlFOV As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txlCameraTilt As System.Windows.Forms.TextBox
    Friend WithEvents txlCameraPan As System.Windows.Forms.TextBox
    Friend WithEvents txlMoveAmount As System.Windows.Forms.TextBox
    Friend WithEvents txlPanoTitel As System.Windows.Forms.TextBox
    Friend WithEvents txlHSTitel As System.Windows.Forms.TextBox
    Friend WithEvents cbxCurrentHotspot As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txlHSLinkTarget As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkAutoMovement As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' AxWebBrowser is the ActiveX interop wrapper for the Windows WebBrowser COM control, so this
    ''' form depends on that COM control being registered and on the AxSHDocVw interop assembly
    ''' being available at run time.
    ''' </summary>
    Friend WithEvents AxWebBrowser_Prv As AxSHDocVw.AxWebBrowser
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnBasedir As System.Windows.Forms.Button
    Friend WithEvents tolDrawRect As System.Windows.Forms.RadioButton
    Friend WithEvents tolDrawPoint As System.Windows.Forms.RadioButton
    Friend WithEvents tolDrawPoly As System.Windows.Forms.RadioButton
    Friend WithEvents PicBoxCap As System.Windows.Forms.PictureBox
    Friend WithEvents btnLoadCapImage As System.Windows.Forms.Button
    Friend WithEvents btnRemoveCapImage As System.Windows.Forms.Button
    Friend WithEvents chkGlobalCapImage As System.Windows.Forms.CheckBox
    Friend WithEvents txtLinkNadirHTML As System.Windows.Forms.TextBox
    Friend WithEvents cbxLinkNadirPano As System.Windows.Forms.ComboBox
    Friend WithEvents radNadirLinkToHTML As System.Windows.Forms.RadioButton
    Friend WithEvents radNadirLinkToPano As System.Windows.Forms.RadioButton
    Friend WithEvents txtNadirSize As System.Windows.Forms.TextBox
    Friend WithEvents txtNadirTilt As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtNadirPan As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label

    ''' <summary>
    ''' From here on the controls are declared without WithEvents, so they cannot appear in a
    ''' Handles clause and any events they raise must be connected with AddHandler. The ones marked
    ''' Private are invisible to other classes, unlike the Friend fields above.
    ''' </summary>
    Private makeADonationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private chkIsDirectionalSound As System.Windows.Forms.CheckBox
    Friend groupBox3 As System.Windows.Forms.GroupBox
    Private chkIsSoundHotspot As System.Windows.Forms.CheckBox
    Friend txtSoundAmbient As System.Windows.Forms.TextBox
    Friend txtSoundRadius As System.Windows.Forms.TextBox
    Friend txtSoundFile As System.Windows.Forms.TextBox
    Private btnSelectSoundFile As System.Windows.Forms.Button
    Private cbxGalleryPosition As System.Windows.Forms.ComboBox
    Private label56 As System.Windows.Forms.Label
    Private label54 As System.Windows.Forms.Label
    Friend txtSoundVolume As System.Windows.Forms.TextBox
    Private label57 As System.Windows.Forms.Label
    Private label53 As System.Windows.Forms.Label
    Private txtMapAlphaValue As System.Windows.Forms.TextBox
    Friend btnNavLeftImage As System.Windows.Forms.Button
    Friend label51 As System.Windows.Forms.Label
    Friend btnNavRightImage As System.Windows.Forms.Button
    Friend txtNavLeftImage As System.Windows.Forms.TextBox
    Friend label52 As System.Windows.Forms.Label
    Friend txtNavRightImage As System.Windows.Forms.TextBox
    Friend label50 As System.Windows.Forms.Label
    Friend label49 As System.Windows.Forms.Label
    Friend label48 As System.Windows.Forms.Label
    Friend label47 As System.Windows.Forms.Label
    Friend label46 As System.Windows.Forms.Label
    Private txtGalleryHeight As System.Windows.Forms.TextBox
    Friend label45 As System.Windows.Forms.Label
    Friend PanelColor As System.Windows.Forms.Panel
    Friend PanelTextColor As System.Windows.Forms.Panel
    Private txtAlpha As System.Windows.Forms.TextBox
    Private txtFontName As System.Windows.Forms.TextBox
    Private chkCreateThumbGallery As System.Windows.Forms.CheckBox
    Private TabThumbGallery As System.Windows.Forms.TabPage
    Private label42 As System.Windows.Forms.Label
    Private label43 As System.Windows.Forms.Label
    Private label44 As System.Windows.Forms.Label
    Private helpToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private contextHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private tbxMessage As System.Windows.Forms.TextBox
    Private flashPanoramaPlayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private thumbGalleryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private helpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend radFPP As System.Windows.Forms.RadioButton
    Private pBoxPanTiltHelp As System.Windows.Forms.PictureBox
    Private helpProvider1 As System.Windows.Forms.HelpProvider
    Friend label29 As System.Windows.Forms.Label
    Friend label35 As System.Windows.Forms.Label
    Friend label32 As System.Windows.Forms.Label
    Friend label41 As System.Windows.Forms.Label
    Friend label34 As System.Windows.Forms.Label
    Friend txtPTVViewer_Top As System.Windows.Forms.TextBox
    Friend txtPTVViewer_Height As System.Windows.Forms.TextBox
    Friend txtPTVViewer_Left As System.Windows.Forms.TextBox
    Friend txtPTVViewer_Width As System.Windows.Forms.TextBox
    Private PTViewerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend radPTviewer As System.Windows.Forms.RadioButton
    Private txtADRStepIncrease As System.Windows.Forms.TextBox
    Private txtADRMax As System.Windows.Forms.TextBox
    Private txtADRMaxStep As System.Windows.Forms.TextBox
    Private txtADRMin As System.Windows.Forms.TextBox
    Private label22 As System.Windows.Forms.Label
    Private label25 As System.Windows.Forms.Label
    Private label24 As System.Windows.Forms.Label
    Private label26 As System.Windows.Forms.Label
    Private label15 As System.Windows.Forms.Label
    Private label18 As System.Windows.Forms.Label
    Private label21 As System.Windows.Forms.Label
    Private cbxADRSpots As System.Windows.Forms.ComboBox
    Private cbxADRDistribution As System.Windows.Forms.ComboBox
    Private btnADRMaskReset As System.Windows.Forms.Button
    Private label14 As System.Windows.Forms.Label
    Private btnADRSaveBlendMask As System.Windows.Forms.Button
    Private label2 As System.Windows.Forms.Label
    Private label13 As System.Windows.Forms.Label
    Private btnADRBlurMean As System.Windows.Forms.Button
    Private btnADRBlurGauss As System.Windows.Forms.Button
    Private btnADRLoadMaskImage As System.Windows.Forms.Button
    Private PicBoxADRDarkImage As System.Windows.Forms.PictureBox
    Private PicBoxADRMask As System.Windows.Forms.PictureBox
    Private chkApplyADR As System.Windows.Forms.CheckBox
    Private tBarContrast As System.Windows.Forms.TrackBar
    Private btnADRLoadDarkImage As System.Windows.Forms.Button
    Private chkAutoBlendMask As System.Windows.Forms.CheckBox
    Private TabPanoADR As System.Windows.Forms.TabPage
    Private chkHSImageDefaults As System.Windows.Forms.CheckBox
    Private panelBaseColor As System.Windows.Forms.Panel
    Private panelPressedColor As System.Windows.Forms.Panel
    Private panelHoverColor As System.Windows.Forms.Panel
    Friend PicBoxHSImagePressed As System.Windows.Forms.PictureBox
    Friend PicBoxHSImageHover As System.Windows.Forms.PictureBox
    Friend PicBoxHSImageBase As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' VB identifiers are case-insensitive, so this field and its type ctrlPanoDisplay share one
    ''' identifier; renaming either one has to take that into account.
    ''' </summary>
    Friend CtrlPanoDisplay As ctrlPanoDisplay
    Private ToolStripMenuItem_OutputIndependent As System.Windows.Forms.ToolStripMenuItem
    Private aboutJATCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private purePlayerProToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private sPiVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private exitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private settingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private saveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private saveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private openTourToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private newTourToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private menuStrip1 As System.Windows.Forms.MenuStrip
#End Region

#Region " Streams "
    ' Variables for showing outfile T-View

    '---------------------image streaming
    Dim bm As System.Drawing.Bitmap
    ''' <summary>
    ''' Class-level Dim declares Private fields. These Bitmaps start as Nothing, so dereferencing
    ''' one before it is assigned throws a NullReferenceException.
    ''' </summary>
    Dim m_ADRMask As System.Drawing.Bitmap
    Dim m_FlatImage As System.Drawing.Bitmap
    ''' <summary>
    ''' bm_destRect, bm_center and CoordsAtMouseDownEvent are structures, so they are never Nothing;
    ''' until assigned they hold zero coordinates and sizes, as do the four Integer source fields
    ''' that follow.
    ''' </summary>
    Dim bm_destRect As Rectangle
    Dim bm_srcX As Integer
    Dim bm_srcY As Integer
    Dim bm_srcWidth As Integer
    Dim bm_srcHeight As Integer
    ''' <summary>
    ''' bm_ratio is the only numeric field in this group with a non-zero start value. Because it
    ''' starts at 1, multiplying by it before it is reassigned leaves the other value unchanged, and
    ''' dividing by it cannot divide by zero.
    ''' </summary>
    Dim bm_ratio As Double = 1
    Dim bm_center As Point
    Dim CoordsAtMouseDownEvent As Point

#End Region

#Region " Variables "

#Region " Pano variables "
    ''' <summary>
    ''' These two strings have no initializer and so start as Nothing, unlike
    ''' m_prev_TabPanoSelection; calling an instance member such as Length or Equals on them throws
    ''' until they are assigned.
    ''' </summary>
    Dim m_prev_pano As String
    Dim m_prev_HsLinkDest As String
    Dim m_bIsLoading As Boolean = True ' used not to be true from initialize true and as a possible error source
    Dim m_prev_TabPanoSelection As String = ""
    ''' <summary>
    ''' Being Shared, m_pTour holds one Tour_2 for the whole process, so if a second frmJATCMain
    ''' were created, both windows would read and write the same object. It has no initializer, so
    ''' it is Nothing until assigned.
    ''' </summary>
    Public Shared m_pTour As Tour_2
    ''' <summary>
    ''' ArrayList stores its elements as Object, so under Option Strict On every read needs an
    ''' explicit cast such as CType or DirectCast, and an element of the wrong type fails only at
    ''' run time. Both lists are Nothing until they are created.
    ''' </summary>
    Public ptlist As ArrayList
    Public ptlistDEG As ArrayList
#End Region

#Region " XML variables "
    ''' <summary>
    ''' m_XMLDoc is Private and has no initializer, so only this class can load or read it, and it
    ''' is Nothing until assigned.
    ''' </summary>
    Private m_XMLDoc As System.Xml.XmlDocument
#End Region

#Region " LogFile variables "
    Public Shared m_pReportLog As clsReportLog 'note: should be shared, otherwise errors in Flash!!
#End Region

#Region " Additional settings variables "
    ''' <summary>
    ''' Like m_pTour and m_pReportLog, this field is Public Shared, so any class in the program can
    ''' reach the settings object as frmJATCMain.m_JATCSettings.
    ''' </summary>
    Public Shared m_JATCSettings As JATCSettings
#End Region

#Region " Logo variables "
    Dim m_RotateLogo As Boolean = False

#End Region

#End Region

#Region " Pano Tool Variables "

    ''' <summary>
    ''' m_ProjectFile starts as Nothing. The two flags start False, so code that reads them sees
    ''' False until something sets them.
    ''' </summary>
    Private m_ProjectFile As String
    Private m_bPanoHasFocus As Boolean = False
    Private m_CtrlKeyIsPressed As Boolean = False
#End Region

    ''' <summary>
    ''' Statements added to this constructor that use control fields belong after the
    ''' InitializeComponent call, because before it nothing in the constructor has assigned them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' disposing is True when the call comes through the public Dispose and False when it runs from
    ''' the finalizer. Managed objects such as the components container are released only in the
    ''' first case, because during finalization they may already have been finalized.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing if it was never created, so it is checked before Dispose is
            ' called on it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whatever the value of disposing, which lets Form release its window
        ' handle and dispose its child controls; leaving it out would leave those resources
        ' unreleased.
        MyBase.Dispose(disposing)
    End Sub

End Class
