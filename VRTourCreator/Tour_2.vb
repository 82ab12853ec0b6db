' Holds one tour: an ordered list of Pano_2 objects, an optional flat image, a map flag, a chosen
' start pano ID and a reference to the shared JATCSettings. Init must be called after construction
' to attach the settings, because the title, start page, output format and default hotspot
' properties all read through Settings and fail while it is Nothing. Panos are found by index or
' by ID with linear searches, and GetMap and IDOfFirstPano derive their answers from that list
' when no explicit value applies.
Option Strict On
Option Explicit On
Option Infer Off

Imports Microsoft.VisualBasic
Imports System.Drawing.Design

<System.Serializable()> Public Class Tour_2

    ''' <summary>
    ''' Untyped list holding Pano_2 items in insertion order; every accessor casts items back with
    ''' CType.
    ''' </summary>
    Private m_Panos As Collections.ArrayList
    Private m_FlatImage As FlatImage

    Private m_HasMap As Boolean = False

    Private m_IDOfFirstPano As String = ""

    'the Settings
    Private m_Settings As JATCSettings

    'constructors
    Public Sub Init(ByRef pJATCSettings As JATCSettings)
        ' Only the reference is stored, so later edits to the shared settings object show through
        ' this tour's properties.
        m_Settings = pJATCSettings
    End Sub

    Public Sub New()
        Try
            m_Panos = New Collections.ArrayList
            m_FlatImage = Nothing
            m_HasMap = False
            m_IDOfFirstPano = ""
        Catch
            'Do Nothing
        End Try
    End Sub
#Region "Properties"

    Public ReadOnly Property TourTitle() As String
        Get
            Return Me.Settings.General.TourTitle
        End Get
    End Property

    Public ReadOnly Property Startpage() As String
        Get
            Return Me.Settings.General.Startpage
        End Get
    End Property

    Public ReadOnly Property OutputFormat() As String
        Get
            Return Me.Settings.General.OutputFormat
        End Get

    End Property

    Public Property FlatImage() As FlatImage
        Get
            Return m_FlatImage
        End Get
        Set(ByVal Value As FlatImage)
            m_FlatImage = Value
        End Set
    End Property

    Public ReadOnly Property NoOfPanos() As Integer
        Get
            Return m_Panos.Count
        End Get
    End Property

    ''' <summary>
    ''' the HSImage that is used, when no other could be found
    ''' </summary>
    Public ReadOnly Property HotspotImageDefault() As HSImage
        Get
            ' The match is case-insensitive via ToUpper; "IVPPRO" shares the IVP settings, and any
            ' unknown format falls back to the SPIV image.
            Select Case Settings.General.OutputFormat.ToUpper
                Case "SPIV"
                    Return Settings.SPIV.HSPano
                Case "IVP"
                    Return Settings.IVP.HSPano
                Case "IVPPRO"
                    Return Settings.IVP.HSPano
                Case "PTV"
                    Return Settings.PTV.HSPano
                Case "FPP"
                    Return Settings.FPP.HSPano
                Case Else
                    Return Settings.SPIV.HSPano
            End Select
        End Get
    End Property

    Public ReadOnly Property MapHotspotImageDefault() As HSImage
        Get
            Select Case Settings.General.OutputFormat.ToUpper
                Case "SPIV"
                    Return Settings.SPIV.HSMap
                Case "IVP"
                    Return Settings.IVP.HSMap
                Case "IVPPRO"
                    Return Settings.IVP.HSMap
                Case "PTV"
                    Return Settings.PTV.HSMap
                Case "FPP"
                    Return Settings.FPP.HSMap
                Case Else
                    Return Settings.SPIV.HSMap
            End Select
        End Get
    End Property

    Public ReadOnly Property HotspotImageDefaultSize() As System.Drawing.Size
        Get
            Try
                ' The image is loaded only to read its pixel size and is disposed right after; any
                ' failure, such as a missing file or unset settings, yields a 0x0 size instead of
                ' an exception.
                Dim bmp As New System.Drawing.Bitmap(System.IO.Path.Combine(Settings.General.Basedir, HotspotImageDefault.BaseImg))
                Dim sz As System.Drawing.Size = bmp.Size
                bmp.Dispose()
                Return sz

            Catch ex As Exception
                Return New System.Drawing.Size(0, 0)
            End Try
        End Get
    End Property

    Public Property HasMap() As Boolean
        Get
            Return m_HasMap
        End Get
        Set(ByVal pHasMap As Boolean)
            m_HasMap = pHasMap
        End Set
    End Property

    Public Property IDOfFirstPano() As String
        Get
            'If the first pano was not set, return the ID of the first pano in the array
            If m_IDOfFirstPano = "" Then
                ' Falls back to whatever pano sits at index 0; on an empty tour GetPanoAt returns
                ' Nothing here and reading its ID throws.
                Return GetPanoAt(0).ID
            Else
                Return m_IDOfFirstPano
            End If

        End Get
        Set(ByVal sNewID As String)

            m_IDOfFirstPano = sNewID

        End Set
    End Property

    ''' <summary>
    ''' the tour's settings
    ''' </summary>
    Public ReadOnly Property Settings() As JATCSettings
        Get
            Return m_Settings
        End Get
    End Property

#End Region

    Public Function GetMap() As Pano_2

        Dim i As Integer

        'first check if one map node must be found
        Try
            ' The HasMap flag gates the search, so a pano marked IsMap is ignored while HasMap is
            ' False; otherwise the first pano with IsMap wins.
            If HasMap = False Then
                Return Nothing
            End If


            For i = 0 To NoOfPanos - 1
                If (GetPanoAt(i).IsMap = True) Then
                    Return GetPanoAt(i)
                End If
            Next i

        Catch ex As Exception
            ' Errors go to the main form's log, and the function then returns Nothing.
            frmJATCMain.ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try

        'nothing found? 
        Return Nothing

    End Function


    Public Function GetPanoAt(ByVal i As Integer) As Pano_2
        ' Only the upper bound is checked: with three panos, index 3 returns Nothing rather than
        ' throwing.
        If i > NoOfPanos - 1 Then
            Return Nothing
        Else
            Return CType(m_Panos.Item(i), Pano_2)
        End If
    End Function

    Public Function GetPano(ByVal pName As String) As Pano_2
        Dim i As Integer
        For i = 0 To NoOfPanos - 1
            ' Linear search by ID returning the first match; if none matches, the function result
            ' stays Nothing.
            If CType(m_Panos.Item(i), Pano_2).ID = pName Then
                Return CType(m_Panos.Item(i), Pano_2)
            Else
                GetPano = Nothing
            End If
        Next i
    End Function

    Public Sub AddPano(ByVal p As Pano_2)
        m_Panos.Add(p)
    End Sub

    Public Sub RemovePano(ByVal sName As String)
        Dim i As Integer
        For i = 0 To NoOfPanos - 1
            If CType(m_Panos.Item(i), Pano_2).ID = sName Then
                ' Exit For is required because RemoveAt shifts later items down while the loop
                ' bound was fixed at the start, so continuing would read past the end; only the
                ' first pano with that ID is removed.
                m_Panos.RemoveAt(i)
                Exit For
            End If
        Next i
    End Sub

End Class
