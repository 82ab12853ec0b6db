''' <summary>
''' Holds the editable settings of one panorama hotspot and the image styling it uses. Both classes
''' are marked serializable so they can be saved with the tour. Hotspot_2 keeps most values in plain
''' fields behind properties. Its six sound settings are packed into one semicolon-separated string
''' in m_Res_1, and its sound flag is kept in m_Res_3 as text, so the sound properties split, read
''' or rebuild those strings on every access. Path setters in both classes turn backslashes into
''' forward slashes before storing. HSImage keeps colours as Color values and offers hex-string
''' views of them through clsJATCTools.
''' </summary>
<Serializable()> Public Class Hotspot_2
    ''' <summary>
    ''' The stored numeric values are fixed explicitly, so renumbering the members would change what
    ''' saved hotspots mean.
    ''' </summary>
    Public Enum HotspotAction
        open = 0
        loadpano = 1
        showmap = 2
    End Enum
    ''' <summary>
    ''' This field is excluded from serialization, so the outline in this list is not written out
    ''' with the object; only ShapeDEG is persisted.
    ''' </summary>
    <NonSerialized()> Private m_Shape As New ArrayList
    ''' <summary>
    ''' This list is serialized, unlike m_Shape, so it is the outline that survives a save and load.
    ''' </summary>
    Private m_ShapeDEG As New ArrayList
    Private m_Target As String
    ''' <summary>
    ''' These initializers give empty strings rather than Nothing for hotspots that never assign a
    ''' link.
    ''' </summary>
    Private m_LinkedFile As String = ""
    Private m_LinkedPano As String = ""
    Private m_titel As String
    Private m_show As Boolean
    ''' <summary>
    ''' This is the number passed to the constructor, and it can only be read back through LfdNr.
    ''' </summary>
    Private m_lfdnr As Integer
    Private m_action As HotspotAction
    ''' <summary>
    ''' Nothing here means the hotspot has no custom image, which UseDefaultImage reports.
    ''' </summary>
    Private m_HSImage As HSImage
    Private m_HSSize As Integer
    Private m_OpenView As Single
    ''' <summary>
    ''' Field order is fixed as index 0 volume, 1 ambient, 2 streaming, 3 loop, 4 directional, 5
    ''' radius, and every sound property reads or rewrites its own index.
    ''' </summary>
    Private m_Res_1 As String            'Soundsettings (seperator ";") "Volume";"Ambient";"Streaming";"Loop";"Is Directional";"Soundradius" 
    Private m_Res_2 As String            'Soundfile
    ''' <summary>
    ''' The flag is kept as the text "true" or "false", not as a Boolean, and only HasSound
    ''' interprets it.
    ''' </summary>
    Private m_Res_3 As String            'HasSound
    Private m_Res_4 As String            'ResourseString
    Private m_Res_5 As String            'ResourseString
    Private m_Res_6 As String            'ResourseString
    Private m_Res_7 As String            'ResourseString
    Private m_Res_8 As String            'ResourseString
    Private m_Res_9 As String            'ResourseString
    Private m_Res_10 As String           'ResourseString
    Private m_Res_11 As String           'ResourseString
    Private m_Res_12 As String           'ResourseString
    Private m_Res_13 As String           'ResourseString
    Private m_Res_14 As String           'ResourseString
    Private m_Res_15 As String           'ResourseString

    Public Property HSImage() As HSImage
        Get
            Return m_HSImage
        End Get
        Set(ByVal value As HSImage)
            m_HSImage = value
        End Set
    End Property

    ''' <summary>
    ''' The result is True exactly when no HSImage is assigned, which is the state a new hotspot
    ''' starts in.
    ''' </summary>
    Public ReadOnly Property UseDefaultImage() As Boolean
        Get
            Return m_HSImage Is Nothing
        End Get
    End Property

    Public Property Action() As HotspotAction
        Get
            Return m_action
        End Get
        Set(ByVal value As HotspotAction)
            m_action = value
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

    Public ReadOnly Property LfdNr() As Integer
        Get
            Return m_lfdnr
        End Get
    End Property

    ''' <summary>
    ''' The list is returned by reference, so callers that add points change this hotspot's outline
    ''' directly.
    ''' </summary>
    Public Property Shape() As ArrayList
        Get
            Return m_Shape
        End Get
        Set(ByVal value As ArrayList)
            m_Shape = value
        End Set
    End Property

    Public Property ShapeDEG() As ArrayList
        Get
            Return m_ShapeDEG
        End Get
        Set(ByVal value As ArrayList)
            m_ShapeDEG = value
        End Set
    End Property

    Public Property LinkedFile() As String
        Get
            Return m_LinkedFile
        End Get
        Set(ByVal value As String)
            ' A Windows path such as a\b.html is stored as a/b.html. Passing Nothing throws,
            ' because Replace is called on the value.
            m_LinkedFile = value.Replace("\", "/")
        End Set
    End Property

    Public Property Target() As String
        Get
            Return m_Target
        End Get
        Set(ByVal value As String)
            m_Target = value
        End Set
    End Property

    Public Property Titel() As String
        Get
            Return m_titel
        End Get
        Set(ByVal value As String)
            m_titel = value
        End Set
    End Property

    Public Property Show() As Boolean
        Get
            Return m_show
        End Get
        Set(ByVal value As Boolean)
            m_show = value
        End Set
    End Property

    ''' <summary>
    ''' This property exposes m_HSSize under the name Radius; the constructor sets it to 8.
    ''' </summary>
    Public Property Radius() As Integer
        Get
            Return m_HSSize
        End Get
        Set(ByVal value As Integer)
            m_HSSize = value
        End Set
    End Property
    Public Property OpenView() As Single
        Get
            Return m_OpenView
        End Get
        Set(ByVal value As Single)
            m_OpenView = value
        End Set
    End Property

    Public Property HasSound() As Boolean
        Get
            ' A missing flag is written back as "false" on first read, so the getter itself fills
            ' the field.
            If m_Res_3 Is Nothing Then
                m_Res_3 = "false"
                Return False
            Else
                ' The comparison ignores case, so "True" and "TRUE" both count as set, and any
                ' other text counts as not set.
                If m_Res_3.ToUpper = "TRUE" Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
        Set(ByVal value As Boolean)
            If m_Res_3 Is Nothing Then m_Res_3 = ""
            If value Then
                m_Res_3 = "true"
            Else
                m_Res_3 = "false"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Without packed settings the getter returns 90, matching the first field of the default
    ''' string.
    ''' </summary>
    Public Property SoundVolume() As Integer
        Get
            If m_Res_1 Is Nothing Then
                Return 90
            Else
                ' The getter expects a numeric first field; text that cannot convert makes CType
                ' throw.
                Dim split() As String = m_Res_1.Split(";")
                Return CType(split(0), Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            ' A missing settings string is seeded with the defaults first, so the rebuild below
            ' always has six fields to copy.
            If m_Res_1 Is Nothing Then m_Res_1 = "90;20;false;true;false;100"
            If IsNumeric(value) Then
                Dim split() As String = m_Res_1.Split(";")
                ' Only field 0 is replaced and the others are copied back. For example, setting 75
                ' on "90;20;false;true;false;100" gives "75;20;false;true;false;100".
                Me.m_Res_1 = value & ";" & split(1) & ";" & split(2) & ";" & split(3) & ";" & split(4) & ";" & split(5)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Without packed settings the getter returns 20; a setter rewrites only field 1, keeping the
    ''' rest.
    ''' </summary>
    Public Property SoundAmbient() As Integer
        Get
            If m_Res_1 Is Nothing Then
                Return 20
            Else
                Dim split() As String = m_Res_1.Split(";")
                Return CType(split(1), Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            If m_Res_1 Is Nothing Then m_Res_1 = "90;20;false;true;false;100"
            If IsNumeric(value) Then
                Dim split() As String = m_Res_1.Split(";")
                Me.m_Res_1 = split(0) & ";" & value & ";" & split(2) & ";" & split(3) & ";" & split(4) & ";" & split(5)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Without packed settings the getter returns True without storing anything, so m_Res_1 stays
    ''' Nothing until a setter runs.
    ''' </summary>
    Public Property SoundStreaming() As Boolean
        Get
            If m_Res_1 Is Nothing Then
                Return True
            Else
                Dim split() As String = m_Res_1.Split(";")
                ' Field 2 counts as True only when its text equals "true" ignoring case.
                If split(2).ToUpper = "TRUE" Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
        Set(ByVal value As Boolean)
            If m_Res_1 Is Nothing Then m_Res_1 = "90;20;false;true;false;100"
            ' A stored string with fewer than six parts makes the indexing below throw
            ' IndexOutOfRangeException.
            Dim split() As String = m_Res_1.Split(";")
            If value Then
                ' The literal ";true;" replaces field 2 together with its surrounding separators.
                ' For example, "90;20;false;true;false;100" becomes "90;20;true;true;false;100".
                Me.m_Res_1 = split(0) & ";" & split(1) & ";true;" & split(3) & ";" & split(4) & ";" & split(5)
            Else
                Me.m_Res_1 = split(0) & ";" & split(1) & ";false;" & split(3) & ";" & split(4) & ";" & split(5)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Field 3 is handled like streaming but at index 3; when m_Res_1 is Nothing the getter returns
    ''' True.
    ''' </summary>
    Public Property SoundLoop() As Boolean
        Get
            If m_Res_1 Is Nothing Then
                Return True
            Else
                Dim split() As String = m_Res_1.Split(";")
                If split(3).ToUpper = "TRUE" Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
        Set(ByVal value As Boolean)
            If m_Res_1 Is Nothing Then m_Res_1 = "90;20;false;true;false;100"
            Dim split() As String = m_Res_1.Split(";")
            If value Then
                Me.m_Res_1 = split(0) & ";" & split(1) & ";" & split(2) & ";true;" & split(4) & ";" & split(5)
            Else
                Me.m_Res_1 = split(0) & ";" & split(1) & ";" & split(2) & ";false;" & split(4) & ";" & split(5)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Field 4 is handled the same way at index 4, and the setter keeps field 5 by appending
    ''' split(5) after the new value.
    ''' </summary>
    Public Property SoundIsDirectional() As Boolean
        Get
            If m_Res_1 Is Nothing Then
                Return True
            Else
                Dim split() As String = m_Res_1.Split(";")
                If split(4).ToUpper = "TRUE" Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
        Set(ByVal value As Boolean)
            If m_Res_1 Is Nothing Then m_Res_1 = "90;20;false;true;false;100"
            Dim split() As String = m_Res_1.Split(";")
            If value Then
                Me.m_Res_1 = split(0) & ";" & split(1) & ";" & split(2) & ";" & split(3) & ";true;" & split(5)
            Else
                Me.m_Res_1 = split(0) & ";" & split(1) & ";" & split(2) & ";" & split(3) & ";false;" & split(5)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Without packed settings the getter returns 100, the last default field.
    ''' </summary>
    Public Property SoundRadius() As Integer
        Get
            If m_Res_1 Is Nothing Then
                Return 100
            Else
                Dim split() As String = m_Res_1.Split(";")
                Return CType(split(5), Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            If m_Res_1 Is Nothing Then m_Res_1 = "90;20;false;true;false;100"
            If IsNumeric(value) Then
                Dim split() As String = m_Res_1.Split(";")
                ' The new radius becomes the last field, so any text after a sixth separator in
                ' the old string is dropped.
                Me.m_Res_1 = split(0) & ";" & split(1) & ";" & split(2) & ";" & split(3) & ";" & split(4) & ";" & value.ToString
            End If
        End Set
    End Property
    Public Property SoundFile() As String
        Get
            ' A missing sound path is replaced by an empty string on first read, so callers never
            ' receive Nothing here.
            If m_Res_2 Is Nothing Then
                m_Res_2 = ""
                Return ""
            Else
                Return m_Res_2
            End If
        End Get
        Set(ByVal value As String)
            ' The sound path is normalised to forward slashes, like LinkedFile.
            m_Res_2 = value.Replace("\", "/")
        End Set
    End Property

    ''' <summary>
    ''' The argument becomes both the read-only LfdNr and the default title. For example, i = 3
    ''' gives the title "Hotspot3".
    ''' </summary>
    Public Sub New(ByVal i As Integer)
        m_Target = ""
        m_titel = "Hotspot" & i
        m_show = False
        m_lfdnr = i
        ' New hotspots default to loading a panorama, not opening a link.
        m_action = HotspotAction.loadpano
        m_HSSize = 8
        m_OpenView = 0
        m_HSImage = Nothing
        ' Seeding both sound fields here lets the sound getters parse a full six-field string from
        ' the start.
        m_Res_1 = "90;20;false;true;false;100"
        m_Res_2 = ""

    End Sub
End Class
''' <summary>
''' Describes the look of a hotspot marker: image paths for its states, a colour per state, and
''' flags that say whether each colour is applied.
''' </summary>
<Serializable()> Public Class HSImage
    'used for XML file (color Val to Text)
    Private m_BaseImg As String = ""
    Private m_HoverImg As String = ""
    Private m_PressedImg As String = ""
    Private m_CompassImg As String = ""
    ''' <summary>
    ''' The Color fields are set in the constructor and exposed publicly only as hex strings,
    ''' because their Color properties are Friend.
    ''' </summary>
    Private m_BaseColor As Color
    Private m_HoverColor As Color
    Private m_PressedColor As Color
    Private m_CompassColor As Color
    Private m_ApplyBase As Boolean
    Private m_ApplyHover As Boolean
    Private m_ApplyPressed As Boolean
    Private m_ApplyCompass As Boolean
    ''' <summary>
    ''' This path is normalised like the other image paths but has no colour or apply flag of its
    ''' own.
    ''' </summary>
    Private m_TrippleImg As String = ""
    Private m_Res_1 As String 'ResourseString
    Private m_Res_2 As String 'ResourseString
    Private m_Res_3 As String 'ResourseString
    Private m_Res_4 As String 'ResourseString
    Private m_Res_5 As String 'ResourseString
    Private m_Res_6 As String 'ResourseString
    Private m_Res_7 As String 'ResourseString
    Private m_Res_8 As String 'ResourseString
    Private m_Res_9 As String 'ResourseString
    Private m_Res_10 As String 'ResourseString
    Private m_Res_11 As String 'ResourseString
    Private m_Res_12 As String 'ResourseString
    Private m_Res_13 As String 'ResourseString
    Private m_Res_14 As String 'ResourseString
    Private m_Res_15 As String 'ResourseString


    Public Property BaseImg() As String
        Get
            Return m_BaseImg
        End Get
        Set(ByVal value As String)
            m_BaseImg = value.Replace("\", "/")
        End Set
    End Property
    Public Property HoverImg() As String
        Get
            Return m_HoverImg
        End Get
        Set(ByVal value As String)
            m_HoverImg = value.Replace("\", "/")
        End Set
    End Property
    Public Property PressedImg() As String
        Get
            Return m_PressedImg
        End Get
        Set(ByVal value As String)
            m_PressedImg = value.Replace("\", "/")
        End Set
    End Property
    Public Property CompassImg() As String
        Get
            Return m_CompassImg
        End Get
        Set(ByVal value As String)
            m_CompassImg = value.Replace("\", "/")
        End Set
    End Property
    Public Property TrippleImg() As String
        Get
            Return m_TrippleImg
        End Get
        Set(ByVal value As String)
            m_TrippleImg = value.Replace("\", "/")
        End Set
    End Property


    Friend Property BaseColor() As Color
        Get
            Return m_BaseColor
        End Get
        Set(ByVal value As Color)
            m_BaseColor = value
        End Set
    End Property
    ''' <summary>
    ''' Reading converts the stored Color through clsJATCTools, and writing stores whatever that
    ''' helper parses from the text. The three hex properties below work the same way for their own
    ''' colours.
    ''' </summary>
    Public Property BaseColorHex() As String
        Get
            Return clsJATCTools.ColorToHexString(m_BaseColor)
        End Get
        Set(ByVal value As String)
            m_BaseColor = clsJATCTools.HexStringToColor(value)
        End Set
    End Property

    Friend Property HoverColor() As Color
        Get
            Return m_HoverColor
        End Get
        Set(ByVal value As Color)
            m_HoverColor = value
        End Set
    End Property
    Public Property HoverColorHex() As String
        Get
            Return clsJATCTools.ColorToHexString(m_HoverColor)
        End Get
        Set(ByVal value As String)
            m_HoverColor = clsJATCTools.HexStringToColor(value)
        End Set
    End Property

    Friend Property PressedColor() As Color
        Get
            Return m_PressedColor
        End Get
        Set(ByVal value As Color)
            m_PressedColor = value
        End Set
    End Property
    Public Property PressedColorHex() As String
        Get
            Return clsJATCTools.ColorToHexString(m_PressedColor)
        End Get
        Set(ByVal value As String)
            m_PressedColor = clsJATCTools.HexStringToColor(value)
        End Set
    End Property
    Friend Property CompassColor() As Color
        Get
            Return m_CompassColor
        End Get
        Set(ByVal value As Color)
            m_CompassColor = value
        End Set
    End Property
    Public Property CompassColorHex() As String
        Get
            Return clsJATCTools.ColorToHexString(m_CompassColor)
        End Get
        Set(ByVal value As String)
            m_CompassColor = clsJATCTools.HexStringToColor(value)
        End Set
    End Property

    'these are used in HSEditor
    Friend Property ApplyBase() As Boolean
        Get
            Return m_ApplyBase
        End Get
        Set(ByVal value As Boolean)
            m_ApplyBase = value
        End Set
    End Property
    Friend Property ApplyHover() As Boolean
        Get
            Return m_ApplyHover
        End Get
        Set(ByVal value As Boolean)
            m_ApplyHover = value
        End Set
    End Property
    Friend Property ApplyPressed() As Boolean
        Get
            Return m_ApplyPressed
        End Get
        Set(ByVal value As Boolean)
            m_ApplyPressed = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other apply flags, this one is Public rather than Friend.
    ''' </summary>
    Public Property ApplyCompass() As Boolean
        Get
            Return m_ApplyCompass
        End Get
        Set(ByVal value As Boolean)
            m_ApplyCompass = value
        End Set
    End Property
    ''' <summary>
    ''' MemberwiseClone makes a shallow copy. Since every field is a string, a Color or a Boolean,
    ''' the copy can be edited without changing the source.
    ''' </summary>
    Public ReadOnly Property Clone() As HSImage
        Get
            Return CType(Me.MemberwiseClone(), HSImage)
        End Get
    End Property
#Region " Core "

    ''' <summary>
    ''' These colours are the defaults a fresh image shows until an editor or a hex setter replaces
    ''' them; the compass shares the base colour.
    ''' </summary>
    Public Sub New()
        m_BaseColor = Color.DarkSlateBlue
        m_HoverColor = Color.DeepSkyBlue
        m_PressedColor = Color.DarkRed
        m_CompassColor = Color.DarkSlateBlue
    End Sub


#End Region

End Class
