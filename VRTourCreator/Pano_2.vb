' Holds one panorama of a tour as a serializable record: its image path, view angles,
' field-of-view limits, hotspots, flat images, map position and ADR settings. Most setters either
' turn backslashes into forward slashes or, for angles, replace out-of-range input with a fixed
' default. The constructor takes an image path relative to the parent tour's base directory. It
' derives an ID that no other pano in that tour uses and reads the image size to choose a
' projection. MapCoordinates finds the tour map's hotspot that links to this pano, and Bearing and
' PanTowards turn two such positions into a pan angle corrected by CompassDeclination.
Imports System.Xml
<System.Serializable()> _
Public Class Pano_2
#Region "Member Variablen"
    Private m_Dateiname As String
    Private m_SubPath As String
    Private m_Hotspots As ArrayList
    Private m_Titel As String
    Private m_Autor As String
    ''' <summary>
    ''' Angle and field-of-view values are in degrees; each setter below checks its own range before
    ''' storing.
    ''' </summary>
    Private m_CameraPan, m_CameraTilt, m_FOV, m_minFOV, m_maxFOV As Single
    Private m_Autopath As Boolean
    Private m_Autopath_Movement As Single
    Private m_Autopath_Movement_Dir As MovementDir
    Private m_XMLName As String
    ''' <summary>
    ''' Numeric sequence value exposed as PanoID, separate from the string ID that hotspots link to.
    ''' </summary>
    Private m_lfdnr As Integer
    ''' <summary>
    ''' Set once by the constructor and read-only afterwards; BaseImageFile and MapCoordinates reach
    ''' the tour settings and map through it.
    ''' </summary>
    Private m_Parent As Tour_2
    Private m_ProjectionType As ProjectionType
    Private m_CameraMaxTilt As Single
    Private m_CameraMinTilt As Single
    Private m_CameraMaxPan As Single
    Private m_CameraMinPan As Single
    Private m_Tilt As Single
    Private m_Pan As Single
    Private m_Roll As Single
    Private m_ImgSize As Size
    Private m_ID As String
    Private m_FlatImage As FlatImage
    Private m_FlatImages As ArrayList
    Private m_ReferencingMap As ArrayList
    Private m_IsMap As Boolean
    <NonSerialized()> Private m_Image As Bitmap
    Private m_CompassDeclination As Single
    ''' <summary>
    ''' NonSerialized, so after deserialization this reads 0 until CurrentHSID is set again.
    ''' </summary>
    <NonSerialized()> Private m_Current_HSID As Integer
    ''' <summary>
    ''' Kept as text; the VFOV property converts it to and from Single.
    ''' </summary>
    Private m_VFOV As String
    Private m_MapPositionSPiV As Integer
    Private m_MapPositionIVP As Drawing.Point
    Private m_MapPositionFPP As Drawing.Point
    Private m_Description As String
    Private m_ApplyADR As Boolean = False
    Private m_ADRSpots As Integer = 5
    Private m_ADRDistribution As Single = 0.5
    Private m_ADRMin As Integer = 100
    Private m_ADRMax As Integer = 0
    Private m_ADRStepincrease As Integer = 1
    Private m_ADRMaxStep As Integer = 1
    Private m_ADRDarkImageFilename As String
    Private m_ADRMaskImageFilename As String
    Private m_ADRAutoMask As Boolean = True

    ''' <summary>
    ''' MapAlphaValue and CurrentSoundID keep their integers in these string slots and convert on
    ''' every get and set.
    ''' </summary>
    Private m_Res_1 As String ' MapAlphaValue
    Private m_Res_2 As String ' CurrentSoundID
    Private m_Res_3 As String
    Private m_Res_4 As String
    Private m_Res_5 As String
    Private m_Res_6 As String
    Private m_Res_7 As String
    Private m_Res_8 As String
    Private m_Res_9 As String
    Private m_Res_10 As String
    Private m_Res_11 As String
    Private m_Res_12 As String
    Private m_Res_13 As String
    Private m_Res_14 As String
    Private m_Res_15 As String

    Public Property MapAlphaValue() As Integer
        Get
            ' A Nothing or empty slot compares equal to "" in VB, so a pano whose slot was never
            ' written reports 50. Any other text is converted implicitly and must be numeric.
            If m_Res_1 = "" Then Return 50
            Return m_Res_1
        End Get
        Set(ByVal value As Integer)
            m_Res_1 = value.ToString
        End Set
    End Property
    Public Property ReferencingMap() As ArrayList
        Get
            Return m_ReferencingMap
        End Get
        Set(ByVal value As ArrayList)
            m_ReferencingMap = value
        End Set
    End Property
    Public Property CurrentHSID() As Integer
        Get
            Return m_Current_HSID
        End Get
        Set(ByVal value As Integer)
            m_Current_HSID = value
        End Set
    End Property
    Public Property CurrentSoundID() As Integer
        Get
            Return m_Res_2
        End Get
        Set(ByVal value As Integer)
            m_Res_2 = value
        End Set
    End Property
    Public Property ID() As String
        Get
            Return m_ID
        End Get
        Set(ByVal value As String)
            m_ID = value
        End Set
    End Property
    Public Property ApplyADR() As Boolean
        Get
            Return m_ApplyADR
        End Get
        Set(ByVal value As Boolean)
            m_ApplyADR = value
        End Set
    End Property
    Public Property ADRAutoMask() As Boolean
        Get
            Return m_ADRAutoMask
        End Get
        Set(ByVal value As Boolean)
            m_ADRAutoMask = value
        End Set
    End Property
    Public Property ADRSpots() As Integer
        Get
            Return m_ADRSpots
        End Get
        Set(ByVal value As Integer)
            m_ADRSpots = value
        End Set
    End Property
    Public Property ADRDistribution() As Single
        Get
            Return m_ADRDistribution
        End Get
        Set(ByVal value As Single)
            m_ADRDistribution = value
        End Set
    End Property
    Public Property ADRMin() As Integer
        Get
            Return m_ADRMin
        End Get
        Set(ByVal value As Integer)
            m_ADRMin = value
        End Set
    End Property
    Public Property ADRMax() As Integer
        Get
            Return m_ADRMax
        End Get
        Set(ByVal value As Integer)
            m_ADRMax = value
        End Set
    End Property
    Public Property ADRStepincrease() As Integer
        Get
            Return m_ADRStepincrease
        End Get
        Set(ByVal value As Integer)
            m_ADRStepincrease = value
        End Set
    End Property
    Public Property ADRMaxStep() As Integer
        Get
            Return m_ADRMaxStep
        End Get
        Set(ByVal value As Integer)
            m_ADRMaxStep = value
        End Set
    End Property
    Public Property ADRDarkImageFilename() As String
        Get
            Return m_ADRDarkImageFilename
        End Get
        Set(ByVal value As String)
            ' Setting the dark image also overwrites the mask name, so set ADRMaskImageFilename
            ' after this if a custom mask name is wanted.
            m_ADRDarkImageFilename = value.Replace("\"c, "/"c)
            Try
                ' Drops the folder and extension, so "img/dark 1.tif" gives "dark 1_adrmask.jpg".
                ' If this throws, the error is logged and the previous mask name stays.
                m_ADRMaskImageFilename = System.IO.Path.GetFileNameWithoutExtension(m_ADRDarkImageFilename) & "_adrmask.jpg"
            Catch ex As Exception
                frmJATCMain.ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
            End Try
        End Set
    End Property
    Public Property ADRMaskImageFilename() As String
        Get
            Return m_ADRMaskImageFilename
        End Get
        Set(ByVal value As String)
            m_ADRMaskImageFilename = value.Replace("\"c, "/"c)
        End Set
    End Property
    Public Property ImgSize() As Size
        Get
            Return m_ImgSize
        End Get
        Set(ByVal Value As Size)
            m_ImgSize = Value
        End Set
    End Property
    Public Property Projection() As ProjectionType
        Get
            Return m_ProjectionType
        End Get
        Set(ByVal myValue As ProjectionType)
            m_ProjectionType = myValue
        End Set
    End Property
    Public Property Titel() As String
        Get
            Return m_Titel
        End Get
        Set(ByVal myValue As String)
            m_Titel = myValue
        End Set
    End Property
    Public Property Autor() As String
        Get
            Return m_Autor
        End Get
        Set(ByVal myValue As String)
            m_Autor = myValue
        End Set
    End Property
    Public Property XMLFile() As String
        Get
            Return m_XMLName
        End Get
        Set(ByVal myValue As String)
            m_XMLName = myValue.Replace("\"c, "/"c)
        End Set
    End Property
    Public Property CameraPan() As Single
        Get
            Return m_CameraPan
        End Get
        Set(ByVal myValue As Single)
            ' Out-of-range values are not clamped but reset: 200 becomes 0, while 180 and -180 are
            ' kept. The pan, tilt and roll setters below follow the same pattern with their own
            ' limits.
            If myValue < -180.0 Or myValue > 180.0 Then
                m_CameraPan = 0
            Else
                m_CameraPan = myValue
            End If
        End Set
    End Property
    Public Property CameraMaxPan() As Single
        Get
            Return m_CameraMaxPan
        End Get
        Set(ByVal myValue As Single)
            If myValue < -180.0 Or myValue > 180.0 Then
                m_CameraMaxPan = 0
            Else
                m_CameraMaxPan = myValue
            End If
        End Set
    End Property
    Public Property CameraMinPan() As Single
        Get
            Return m_CameraMinPan
        End Get
        Set(ByVal myValue As Single)
            If myValue < -180.0 Or myValue > 180.0 Then
                m_CameraMinPan = 0
            Else
                m_CameraMinPan = myValue
            End If
        End Set
    End Property
    Public Property CameraTilt() As Single
        Get
            Return m_CameraTilt
        End Get
        Set(ByVal myValue As Single)
            If myValue < -90.0 Or myValue > 90.0 Then
                m_CameraTilt = 0
            Else
                m_CameraTilt = myValue
            End If
        End Set
    End Property
    Public Property CameraMaxTilt() As Single
        Get
            Return m_CameraMaxTilt
        End Get
        Set(ByVal myValue As Single)
            If myValue < -90.0 Or myValue > 90.0 Then
                m_CameraMaxTilt = 0
            Else
                m_CameraMaxTilt = myValue
            End If
        End Set
    End Property
    Public Property CameraMinTilt() As Single
        Get
            Return m_CameraMinTilt
        End Get
        Set(ByVal myValue As Single)
            If myValue < -90.0 Or myValue > 90.0 Then
                m_CameraMinTilt = 0
            Else
                m_CameraMinTilt = myValue
            End If
        End Set
    End Property
    Public Property FOV() As Single
        Get
            Return m_FOV
        End Get
        Set(ByVal myValue As Single)
            ' An invalid FOV falls back to 100, not to the constructor default of 90. minFOV falls
            ' back to 50 and maxFOV to 150.
            If myValue < 0.0 Or myValue > 180.0 Then
                m_FOV = 100
            Else
                m_FOV = myValue
            End If
        End Set
    End Property
    Public Property minFOV() As Single
        Get
            Return m_minFOV
        End Get
        Set(ByVal myValue As Single)
            If myValue < 0.0 Or myValue > 180.0 Then
                m_minFOV = 50
            Else
                m_minFOV = myValue
            End If
        End Set
    End Property
    Public Property maxFOV() As Single
        Get
            Return m_maxFOV
        End Get
        Set(ByVal myValue As Single)
            If myValue < 0.0 Or myValue > 180.0 Then
                m_maxFOV = 150
            Else
                m_maxFOV = myValue
            End If
        End Set
    End Property
    Public Property Tilt() As Single
        Get
            Return m_Tilt
        End Get
        Set(ByVal myValue As Single)
            If myValue < -90.0 Or myValue > 90.0 Then
                m_Tilt = 0
            Else
                m_Tilt = myValue
            End If
        End Set
    End Property
    Public Property Pan() As Single
        Get
            Return m_Pan
        End Get
        Set(ByVal myValue As Single)
            If myValue < -180.0 Or myValue > 180.0 Then
                m_Pan = 0
            Else
                m_Pan = myValue
            End If
        End Set
    End Property
    Public Property Roll() As Single
        Get
            Return m_Roll
        End Get
        Set(ByVal myValue As Single)
            If myValue < -180.0 Or myValue > 180.0 Then
                m_Roll = 0
            Else
                m_Roll = myValue
            End If
        End Set
    End Property
    Public Property ImageFile() As String
        Get
            Return m_Dateiname
        End Get
        Set(ByVal myValue As String)
            m_Dateiname = myValue.Replace("\"c, "/"c)
        End Set
    End Property
    Public ReadOnly Property BaseImageFile() As String
        Get
            Try
                ' Any exception here, such as a missing parent or an illegal path character, makes
                ' the property return "".
                Dim FullFN As String = System.IO.Path.Combine(m_Parent.Settings.General.Basedir, m_Dateiname)
                Return System.IO.Path.GetFileName(FullFN)
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public Property FlatImage() As FlatImage
        Get
            ' The single FlatImage is simply slot 0 of FlatImages. The setter appends when the
            ' list is empty and otherwise replaces that slot.
            If FlatImages.Count < 1 Then Return Nothing
            Return FlatImages(0)
        End Get
        Set(ByVal value As FlatImage)
            If FlatImages.Count < 1 Then
                FlatImages.Add(value)
            Else
                FlatImages(0) = value
            End If
        End Set
    End Property
    Public Property FlatImages() As ArrayList
        Get
            Return m_FlatImages
        End Get
        Set(ByVal myValue As ArrayList)
            m_FlatImages = myValue
        End Set
    End Property
    Public Property SubPath() As String
        Get
            Return m_SubPath
        End Get
        Set(ByVal myValue As String)
            m_SubPath = myValue.Replace("\"c, "/"c)
        End Set
    End Property
    Public Property Autopath() As Boolean
        Get
            Return m_Autopath
        End Get
        Set(ByVal myValue As Boolean)
            m_Autopath = myValue
        End Set
    End Property
    Public Property AutopathMovement() As Single
        Get
            Return m_Autopath_Movement
        End Get
        Set(ByVal myValue As Single)
            ' Any step whose magnitude exceeds 180 becomes 1. Negative steps down to -180 are
            ' accepted, and the constructor's default is -5.
            If Math.Abs(myValue) > 180 Then
                m_Autopath_Movement = 1
            Else
                m_Autopath_Movement = myValue
            End If
        End Set
    End Property
    Public Property AutopathMovementDir() As MovementDir
        Get
            Return m_Autopath_Movement_Dir
        End Get
        Set(ByVal myValue As MovementDir)
            m_Autopath_Movement_Dir = myValue
        End Set
    End Property
    Public Property IsMap() As Boolean
        Get
            Return m_IsMap
        End Get
        Set(ByVal myValue As Boolean)
            m_IsMap = myValue
        End Set
    End Property

#End Region

    Public Sub AddHotspot(ByVal hs As Hotspot_2)
        Me.m_Hotspots.Add(hs)
    End Sub
    Public Sub RemoveHotspot(ByVal i As Integer)
        ' Unlike GetHotspot, an out-of-range index is not checked here, so ArrayList throws
        ' ArgumentOutOfRangeException.
        m_Hotspots.RemoveAt(i)
    End Sub
    Public Function GetHotspot(ByVal i As Integer) As Hotspot_2
        ' Returns Nothing for any index outside 0..Count-1 instead of throwing.
        If i > m_Hotspots.Count - 1 Or i < 0 Then
            Return Nothing
        Else
            Return CType(m_Hotspots(i), Hotspot_2)
        End If
    End Function
    Public ReadOnly Property NoOfHotspots() As Integer
        Get
            Return m_Hotspots.Count
        End Get
    End Property
    Public ReadOnly Property NoOfLinkHotspots() As Integer
        Get
            ' Counts every hotspot in the list, the same figure as NoOfHotspots.
            Return m_Hotspots.Count
        End Get
    End Property
    Public ReadOnly Property NoOfSoundHotspots() As Integer
        Get
            Dim i, iCount As Integer
            iCount = 0
            For i = 0 To m_Hotspots.Count - 1
                ' The list holds Object, so HasSound is resolved by late binding on each element.
                If m_Hotspots(i).HasSound Then
                    iCount += 1
                End If
            Next i
            Return iCount
        End Get
    End Property
    Public ReadOnly Property Parent() As Tour_2
        Get
            Return Me.m_Parent
        End Get
    End Property
    Public Property CompassDeclination() As Single
        Get
            Return m_CompassDeclination
        End Get
        Set(ByVal myValue As Single)
            m_CompassDeclination = myValue
        End Set
    End Property
    Public Property VFOV() As Single
        Get
            ' CInt rounds the stored text to a whole number, so a value set as 170.6 reads back as
            ' 171.
            Return CInt(m_VFOV)
        End Get
        Set(ByVal myValue As Single)
            m_VFOV = myValue
        End Set
    End Property
    Public Property MapPositionSPiV() As Integer
        Get
            Return m_MapPositionSPiV
        End Get
        Set(ByVal myValue As Integer)
            m_MapPositionSPiV = myValue
        End Set
    End Property
    Public Property MapPositionIVP() As Drawing.Point
        Get
            Return m_MapPositionIVP
        End Get
        Set(ByVal myValue As Drawing.Point)
            ' Setting IVP also overwrites FPP, so set MapPositionFPP afterwards when the two
            ' positions differ.
            m_MapPositionIVP = myValue
            m_MapPositionFPP = myValue
        End Set
    End Property
    Public Property MapPositionFPP() As Drawing.Point
        Get
            Return m_MapPositionFPP
        End Get
        Set(ByVal myValue As Drawing.Point)
            m_MapPositionFPP = myValue
        End Set
    End Property
    Public ReadOnly Property MapCoordinates() As Drawing.Point
        Get
            ' Return the coordinates in the map where the link to this pano is located
            Dim p As Drawing.Point
            Try
                ' Uses the first hotspot on the tour map whose LinkedPano equals this ID, and
                ' takes the first point of its shape.
                For i As Integer = 0 To Parent.GetMap.NoOfHotspots - 1
                    If Parent.GetMap.GetHotspot(i).LinkedPano = Me.ID Then
                        p = CType(Parent.GetMap.GetHotspot(i).Shape(0), Point)
                        ' Flips Y so it grows upward from the map's bottom edge: with a map 600
                        ' high, (100, 150) becomes (100, 450).
                        p.Y = Parent.GetMap.ImgSize.Height - p.Y
                        Return p
                    End If
                Next i
                ' With no matching hotspot, or on any exception such as the tour having no map,
                ' the default point (0, 0) is returned.
                Return p
            Catch ex As Exception
                Return p
            End Try
        End Get
    End Property
    Public Function Bearing(ByVal pFromPoint As Drawing.Point, ByVal pToPoint As Drawing.Point) As Double
        Dim deltaX As Double = pToPoint.X - pFromPoint.X
        Dim deltaY As Double = pToPoint.Y - pFromPoint.Y
        ' X is passed first, so the angle is measured clockwise from the +Y axis toward +X. With Y
        ' pointing up, as MapCoordinates gives it, 0 means up the map and 90 means to the right.
        Dim theta As Double = Math.Atan2(deltaX, deltaY)
        theta *= (180 / Math.PI)
        ' Moves negative results into 0..360: a target to the left gives atan2(-10, 0) = -90,
        ' which becomes 270.
        If theta < 0 Then
            theta += 360
        End If
        Return theta
    End Function
    ''' <summary>
    ''' Returns the pan, in -180..180, that faces pToPano from this pano. The raw map bearing is
    ''' also handed back through pRiWi.
    ''' </summary>
    Public Function PanTowards(ByVal pToPano As Pano_2, Optional ByRef pRiWi As Double = 0) As Single
        Dim sFromPoint, sToPoint As Drawing.Point
        Dim dCompass, dAngle As Double
        sFromPoint = Me.MapCoordinates
        sToPoint = pToPano.MapCoordinates
        pRiWi = Me.Bearing(sFromPoint, sToPoint)
        dCompass = CompassDeclination
        ' Subtracting the declination rotates the map bearing into this panorama's pan frame:
        ' bearing 350 with declination 20 gives 330, which wraps to -30.
        dAngle = pRiWi - dCompass
        ' A single wrap each way covers ordinary declinations: bearing 10 with declination 200
        ' gives -190, which becomes 170.
        If dAngle < -180.0 Then dAngle += 360.0
        If dAngle > 180.0 Then dAngle -= 360.0
        ' A very large declination can still be out of range after one wrap: 10 - 600 = -590
        ' becomes -230, and this line then returns 0.
        If Math.Abs(dAngle) > 180.0 Then dAngle = 0
        Return CType(dAngle, Single)
    End Function
    ''' <summary>
    ''' Returns the index of the first hotspot linking to sLinkTarget, or -1 when none does. Any
    ''' exception is logged and also yields -1.
    ''' </summary>
    Public Function FindHotspotByLinkTarget(ByVal sLinkTarget As String) As Integer
        Dim i As Integer
        Try
            For i = 0 To NoOfHotspots - 1
                With GetHotspot(i)
                    If .LinkedPano = sLinkTarget Then Return i
                End With
            Next
            Return -1
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
            Return -1
        End Try
    End Function
    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal myValue As String)
            m_Description = myValue
        End Set
    End Property
    Public Property PanoID() As Integer
        Get
            Return m_lfdnr
        End Get
        Set(ByVal myValue As Integer)
            m_lfdnr = myValue
        End Set
    End Property
    Public Enum MovementDir
        Pan
        Tilt
    End Enum
    ''' <summary>
    ''' relFn is relative to the tour's base directory. With an empty relFn only the defaults are
    ''' set: no ID, no XML name, no image read and no projection.
    ''' </summary>
    Public Sub New(ByVal relFn As String, ByRef pTour As Tour_2)
        Dim Img As Bitmap
        Dim blnIDIsUnique As Boolean = False
        Dim i As Integer
        m_Dateiname = relFn
        m_FlatImage = Nothing
        m_FlatImages = New ArrayList
        ' GetDirectoryName gives the folder part of the relative path, for example "sub" for
        ' "sub/p1.jpg".
        m_SubPath = If(relFn = "", "", System.IO.Path.GetDirectoryName(relFn))
        m_Hotspots = New ArrayList
        m_Titel = "Titel"
        m_Autor = "Autor"
        m_CameraPan = 0
        m_CameraTilt = 0
        m_Pan = 0
        m_Tilt = 0
        m_Roll = 0
        m_FOV = 90
        m_minFOV = 60
        m_maxFOV = 150
        m_CameraMaxTilt = 0
        m_CameraMinTilt = 0
        m_CameraMaxPan = 0
        m_CameraMinPan = 0
        m_Autopath = False
        m_Autopath_Movement = -5
        m_Autopath_Movement_Dir = MovementDir.Pan
        m_Parent = pTour
        IsMap = False
        CompassDeclination = 0.0
        ReferencingMap = New ArrayList
        m_Res_1 = "50"
        If relFn <> "" Then
            ' New ID
            Dim sPanoIDStem As String = System.IO.Path.GetFileNameWithoutExtension(relFn)
            sPanoIDStem = sPanoIDStem.Replace(" "c, "_"c)
            Dim newPanoID As String = sPanoIDStem
            If pTour.NoOfPanos > 0 Then
                ' Each clash prefixes "a" and rescans every pano from the start; the loop ends
                ' only after a full pass finds no match. If "My_Pano" and "aMy_Pano" both exist,
                ' the ID becomes "aaMy_Pano".
                Do While Not blnIDIsUnique
                    For i = 0 To pTour.NoOfPanos - 1
                        If pTour.GetPanoAt(i).ID = newPanoID Then
                            newPanoID = "a" & newPanoID
                            blnIDIsUnique = False
                            Exit For
                        Else
                            blnIDIsUnique = True
                        End If
                    Next i
                Loop
            End If
            m_ID = newPanoID
            m_XMLName = newPanoID & ".xml"
            ' Loading the bitmap only supplies the size. It is disposed at once so the file is not
            ' held open; a missing or unreadable file makes the constructor throw.
            Img = New Bitmap(System.IO.Path.Combine(pTour.Settings.General.Basedir, relFn))
            m_ImgSize = Img.Size
            Img.Dispose()
            ' Integer division in VB yields a Double here. 8000x4000 gives 2.0 and becomes a
            ' sphere with vertical FOV 180, while 10000x3000 gives about 3.33 and becomes a
            ' cylinder with 170.
            If (m_ImgSize.Width / m_ImgSize.Height) > 2.1 Then
                m_ProjectionType = ProjectionType.panoCylinder
                m_VFOV = "170"
            Else
                m_ProjectionType = ProjectionType.panoSphere
                m_VFOV = "180"
            End If
        End If
    End Sub
#Region "ProjectionType"
    Public Enum ProjectionType
        panoCube
        panoSphere
        panoCylinder
        panoFlat
    End Enum
#End Region
End Class
