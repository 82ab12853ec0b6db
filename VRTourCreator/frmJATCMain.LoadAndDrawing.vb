' Sets up the tour editor's main form and turns mouse input on the panorama display into hotspot
' shapes. The Load handler creates the report log, reads settings, builds the tour from them,
' copies tour settings into the controls and, when a command-line argument names an existing file,
' loads that tour before checking the base directory. Shared properties give other code the log,
' the tour and the display's current panorama, hotspot and sound, turning failures into -1, an
' empty string or Nothing. The mouse handlers share ptlist and ptlistDEG, which collect pixel
' points and their degree values across events until a polygon, rectangle or point hotspot is
' finished and stored on the current hotspot.
Imports System.IO

Partial Public Class frmJATCMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub frmJATCMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The log is created and bound to the message box first, because every later step and
            ' the Catch below report through ReportLog.
            m_pReportLog = New clsReportLog
            m_pReportLog.init(tbxMessage)

            ReportLog.Clear()
            ReportLog.Append("Starting JATC")

            Dim major, minor, build As Integer
            major = Reflection.Assembly.GetExecutingAssembly().GetName.Version.Major
            minor = Reflection.Assembly.GetExecutingAssembly().GetName.Version.Minor
            build = Reflection.Assembly.GetExecutingAssembly().GetName.Version.Build
            Me.Text = "JATC - Just Another TourCreator v" & major & "." & minor & "." & build
            Dim IniPfad As String
            Dim args As String()
            Dim currentDirectory As String
            Dim bTourFileExists As Boolean

            ' GetCommandLineArgs puts the program path at index 0, so a tour file can only come
            ' from index 1; any further arguments are ignored.
            args = System.Environment.GetCommandLineArgs()

            ' The pixel and degree point lists start empty and are filled in parallel by the
            ' drawing handlers below.
            ptlist = New ArrayList
            ptlistDEG = New ArrayList

            If args.Length > 1 Then
                currentDirectory = System.Environment.CurrentDirectory
                IniPfad = args(1)
                ' Path.Combine returns the argument unchanged when it is already rooted, so both
                ' relative and absolute paths work. Without an argument bTourFileExists stays
                ' False and IniPfad is never read.
                IniPfad = Path.Combine(currentDirectory, IniPfad)
                bTourFileExists = File.Exists(IniPfad)
            End If

            saveToolStripMenuItem.Enabled = False

            ' Settings must be loaded before the tour is created, since Init receives
            ' m_JATCSettings and the controls below read back MyTour.Settings.
            LoadSettings()
            ReportLog.Append("Settings loaded")

            m_pTour = New Tour_2
            m_pTour.Init(m_JATCSettings)

            txlBaseDir.Text = MyTour.Settings.General.Basedir
            txlTitel.Text = MyTour.Settings.General.TourTitle
            txlStartseite.Text = MyTour.Settings.General.Startpage
            txlScreen_Width.Text = MyTour.Settings.General.OutputWidth
            txlScreen_Height.Text = MyTour.Settings.General.OutputHeight

            ' The format is compared in upper case, so "spiv" and "SPIV" both select the SPIV
            ' option; a value matching no case leaves the radio buttons as they are.
            Select Case MyTour.Settings.General.OutputFormat.ToUpper
                Case "SPIV"
                    radSPIV.Checked = True
                Case "IVP"
                    radPurePlayer.Checked = True
                Case "IVPPRO"
                    radPurePlayerPro.Checked = True
                Case "PTV"
                    radPTviewer.Checked = True
                Case "FPP"
                    radFPP.Checked = True
            End Select

            '/* Panodaten */
            m_prev_pano = ""
            m_prev_HsLinkDest = ""
            ' "-----" becomes the first entry of both panorama lists, ahead of any panorama names
            ' added later.
            cbxLinkDestPano.Items.Add("-----")
            cbxLinkNadirPano.Items.Add("-----")

            CtrlPanoDisplay.DrawHotspots = True

            '/* Nadir */
            cbxMoveDir.DataSource = System.Enum.GetNames(GetType(Pano_2.MovementDir))
            chkAutoMovement.CheckState = System.Windows.Forms.CheckState.Unchecked
            ' Calling the handler directly makes the controls tied to auto movement match the
            ' unchecked state, because CheckStateChanged is not raised when the state is already
            ' Unchecked.
            chkAutoMovement_CheckStateChanged(sender, e)

            btnNew.Enabled = True
            tolDrawPoly.Enabled = False
            tolDrawRect.Enabled = False
            tolDrawPoint.Enabled = False
            btnLoadCapImage.Enabled = False
            btnRemoveCapImage.Enabled = False
            chkGlobalCapImage.Enabled = True

            chkIsSoundHotspot.Checked = False
            chkIsDirectionalSound.Checked = False
            ' Sound hotspot fields are only editable for the FPP and SPIV formats; every other
            ' format disables all six of them.
            If MyTour.Settings.General.OutputFormat.ToUpper = "FPP" Or MyTour.Settings.General.OutputFormat.ToUpper = "SPIV" Then
                chkIsSoundHotspot.Enabled = True
                chkIsDirectionalSound.Enabled = True
                txtSoundAmbient.Enabled = True
                txtSoundFile.Enabled = True
                txtSoundVolume.Enabled = True
                txtSoundRadius.Enabled = True
            Else
                chkIsSoundHotspot.Enabled = False
                chkIsDirectionalSound.Enabled = False
                txtSoundAmbient.Enabled = False
                txtSoundFile.Enabled = False
                txtSoundVolume.Enabled = False
                txtSoundRadius.Enabled = False
            End If

            '/* Thumbnail Gallery */
            txtGalleryHeight.Text = MyTour.Settings.Gallery.GalleryHeight.ToString
            txtAlpha.Text = MyTour.Settings.Gallery.Alpha.ToString
            cbxGalleryPosition.SelectedItem = MyTour.Settings.Gallery.Position
            txtFontName.Text = MyTour.Settings.Gallery.Font
            PanelTextColor.BackColor = MyTour.Settings.Gallery.TextColor
            PanelColor.BackColor = MyTour.Settings.Gallery.BackColor
            chkCreateThumbGallery.Checked = MyTour.Settings.Gallery.CreateGallery
            txtNavLeftImage.Text = MyTour.Settings.Gallery.NavImageLeft
            txtNavRightImage.Text = MyTour.Settings.Gallery.NavImageRight

            txtMapAlphaValue.Text = "50"

            m_bIsLoading = False

            If bTourFileExists Then LoadTourFromFile(IniPfad)

            ' Runs after the optional tour load, so it checks whatever base directory the text box
            ' holds once that file has been read.
            VerifyBaseDir()

            ' This code is needed to set the path to the chm file without installation.
            Dim hlpFileName As String
            Dim hlpFilePath As String

            hlpFilePath = Application.StartupPath.ToString
            hlpFileName = hlpFilePath & "\jatc.chm"
            helpProvider1.HelpNamespace = hlpFileName
            helpProvider1.SetHelpNavigator(Me, HelpNavigator.TableOfContents)

        Catch myException As Exception
            ' A failure anywhere above skips the rest of the setup and is shown with its stack
            ' trace, while the form itself still opens.
            ReportLog.ShowError(myException.Message + vbCrLf _
                    + myException.StackTrace.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Gates editing on the base directory: while the text box does not name an existing directory,
    ''' the settings menu and the panorama, gallery and nadir tabs are disabled and the box turns
    ''' red; once it exists they are enabled and the tooltip is cleared.
    ''' </summary>
    Private Sub VerifyBaseDir()
        If Not Directory.Exists(txlBaseDir.Text) Then
            settingsToolStripMenuItem.Enabled = False
            TabPano.Enabled = False
            TabThumbGallery.Enabled = False
            TabNadirLayer.Enabled = False

            settingsToolStripMenuItem.ToolTipText = "First set Basedir of tour"
            txlBaseDir.BackColor = Color.Red
        Else
            settingsToolStripMenuItem.Enabled = True
            TabPano.Enabled = True
            TabNadirLayer.Enabled = True
            TabThumbGallery.Enabled = True
            settingsToolStripMenuItem.ToolTipText = ""
            txlBaseDir.BackColor = Color.FromKnownColor(KnownColor.GradientActiveCaption)
        End If
    End Sub

    Public Shared ReadOnly Property ReportLog() As clsReportLog
        Get
            Return m_pReportLog
        End Get
    End Property

    ''' <summary>
    ''' MyTour and m_pTour are the same reference, so setting MyTour replaces the tour that every
    ''' shared caller sees.
    ''' </summary>
    Public Shared Property MyTour() As Tour_2
        Get
            Return m_pTour
        End Get
        Set(ByVal Value As Tour_2)
            m_pTour = Value

        End Set
    End Property

    ''' <summary>
    ''' ctrlPanoDisplay and CtrlPanoDisplay name the same member, since Visual Basic ignores case;
    ''' used from a Shared property, it is reached without a form instance.
    ''' </summary>
    Public Shared ReadOnly Property CurrentPanoID() As String
        Get
            Try
                'get PanoDisplay.CurrentPanoID
                Return ctrlPanoDisplay.CurrentPanoID
            Catch myException As Exception
                ReportLog.ShowError(myException.Message + vbCrLf _
                        + myException.StackTrace.ToString())
            End Try
        End Get
    End Property

    ''' <summary>
    ''' On any exception the error is shown and Nothing is returned, so callers must check for
    ''' Nothing.
    ''' </summary>
    Public Shared ReadOnly Property CurrentPano() As Pano_2
        Get
            Try
                Return ctrlPanoDisplay.CurrentPano
            Catch myException As Exception
                ReportLog.ShowError(myException.Message + vbCrLf _
                        + myException.StackTrace.ToString())
                Return Nothing
            End Try
        End Get
    End Property

    Public Shared Property CurrentHSID() As Integer

        Get
            Try
                ' With no current panorama this call fails and the Catch returns -1; any other
                ' exception is also mapped to -1, without a message.
                Return CurrentPano.CurrentHSID
            Catch
                Return -1
            End Try
        End Get

        Set(ByVal Value As Integer)
            Try
                ' Setting is ignored while no panorama is current; the value itself is passed on
                ' without checks.
                If CurrentPano IsNot Nothing Then
                    CurrentPano.CurrentHSID = Value
                End If
            Catch myException As Exception
                ReportLog.ShowError(myException.Message + vbCrLf _
                        + myException.StackTrace.ToString())
            End Try
        End Set
    End Property

    Public Shared Property CurrentSoundID() As Integer

        Get
            Try
                ' Same -1 fallback as CurrentHSID when no panorama is current or the call throws.
                Return CurrentPano.CurrentSoundID
            Catch
                Return -1
            End Try
        End Get

        Set(ByVal Value As Integer)
            Try
                If CurrentPano IsNot Nothing Then
                    CurrentPano.CurrentSoundID = Value
                End If
            Catch myException As Exception
                ReportLog.ShowError(myException.Message + vbCrLf _
                        + myException.StackTrace.ToString())
            End Try
        End Set
    End Property

    Public Shared ReadOnly Property CurrentHSLinkDestID() As String
        Get
            Try
                ' Returns the linked panorama of the current hotspot, or "" when there is no
                ' panorama, the hotspot lookup fails or anything else throws.
                Return CurrentPano.GetHotspot(CurrentPano.CurrentHSID).LinkedPano
            Catch
                Return ""
            End Try
        End Get
    End Property

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        Try
            ' Each click multiplies the zoom; 1.2 and 0.8 are not inverses, so one zoom in
            ' followed by one zoom out leaves 0.96 of the starting zoom.
            CtrlPanoDisplay.Zoom *= 1.2
        Catch myException As Exception
            ReportLog.ShowError(myException.Message + vbCrLf _
                    + myException.StackTrace.ToString())
        End Try
    End Sub

    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        Try
            CtrlPanoDisplay.Zoom *= 0.8
        Catch myException As Exception
            ReportLog.ShowError(myException.Message + vbCrLf _
                    + myException.StackTrace.ToString())
        End Try
    End Sub

    Private Sub CtrlPanoDisplay_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Coordinates are shown only while an image is loaded.
            If CtrlPanoDisplay.Image IsNot Nothing Then
                Dim CoordsDeg As PointF
                Dim CoordsPixel As Point

                CoordsPixel = CtrlPanoDisplay.MouseCoordsPixel
                CoordsDeg = CtrlPanoDisplay.MouseCoordsDEG

                ' For SPIV the pan degree is shown as the display computes it; every other output
                ' format shows it with the sign flipped, so 30 becomes -30.
                If radSPIV.Checked = True Then
                    txlCoords.Text = "X: " & CoordsPixel.X.ToString() & _
                                     " Y: " & CoordsPixel.Y.ToString() & _
                                     " / Pan: " & CoordsDeg.X.ToString() & _
                                     " Tilt: " & CoordsDeg.Y.ToString()
                Else
                    txlCoords.Text = "X: " & CoordsPixel.X.ToString() & _
                                     " Y: " & CoordsPixel.Y.ToString() & _
                                     " / Pan: " & (-1 * CoordsDeg.X).ToString() & _
                                     " Tilt: " & CoordsDeg.Y.ToString()
                End If
            End If
        Catch myException As Exception
            ReportLog.ShowError(myException.Message + vbCrLf _
                    + myException.StackTrace.ToString())
        End Try
    End Sub

    Private Sub CtrlPanoDisplay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The press position is kept for the point tool, which uses it as the circle centre when
        ' the button is released.
        CoordsAtMouseDownEvent.X = CtrlPanoDisplay.MouseCoordsPixel.X
        CoordsAtMouseDownEvent.Y = CtrlPanoDisplay.MouseCoordsPixel.Y
    End Sub

    Private Sub CtrlPanoDisplay_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            Dim Coords_px As Point

            ' Only one drawing tool is acted on, tested in the order polygon, point, rectangle;
            ' with none checked only the refresh below runs.
            If tolDrawPoly.Checked Then
                '/* Draw polygon and storing coordinates */
                Coords_px = CtrlPanoDisplay.MouseCoordsPixel
                ' Each release adds a vertex, and the hotspot gets cloned lists at once, so the
                ' polygon shows while drawing and later Add or Clear calls on ptlist do not alter
                ' the stored shape.
                ptlist.Add(Coords_px)
                ' Degrees are always computed with the "SPIV" convention, whatever output format
                ' is selected.
                ptlistDEG.Add(ctrlPanoDisplay.XY2Deg(Coords_px, CtrlPanoDisplay.ImageSize, CtrlPanoDisplay.VFOV, "SPIV"))
                '/* Saving coordinates */
                CurrentPano.GetHotspot(CurrentHSID).Shape = ptlist.Clone
                CurrentPano.GetHotspot(CurrentHSID).ShapeDEG = ptlistDEG.Clone

            ElseIf tolDrawPoint.Checked Then
                Dim CoordsAtMouseUpEvent As Point
                Dim CoordsCenter As Point
                CoordsAtMouseUpEvent = CtrlPanoDisplay.MouseCoordsPixel
                CoordsCenter = CoordsAtMouseDownEvent
                '/* Getting radius in degree*/
                Dim EdgePointDeg As PointF = ctrlPanoDisplay.XY2Deg(CoordsAtMouseUpEvent, CtrlPanoDisplay.ImageSize, CtrlPanoDisplay.VFOV, "SPIV")
                Dim Middlepoint As PointF = ctrlPanoDisplay.XY2Deg(CoordsCenter, CtrlPanoDisplay.ImageSize, CtrlPanoDisplay.VFOV, "SPIV")
                ' The distance between the two degree points, rounded by CInt. For example, centre
                ' (10,5) and edge (13,9) give sqrt(9+16) = 5, which the minimum below raises to 6.
                Dim RadiusDeg As Integer = CInt(Math.Sqrt((Middlepoint.X - EdgePointDeg.X) ^ 2 + (Middlepoint.Y - EdgePointDeg.Y) ^ 2))

                '/* Minimal radius for point */
                If RadiusDeg < 6 Then
                    RadiusDeg = 6
                End If

                '/* Saving Coords */
                ptlist.Add(CoordsCenter)
                ptlistDEG.Add(Middlepoint)
                ' A point hotspot is stored as a single centre in both lists, plus the radius in
                ' degrees.
                ctrlPanoDisplay.CurrentPano.GetHotspot(CurrentHSID).Shape = ptlist.Clone
                ctrlPanoDisplay.CurrentPano.GetHotspot(CurrentHSID).ShapeDEG = ptlistDEG.Clone
                ctrlPanoDisplay.CurrentPano.GetHotspot(CurrentHSID).Radius = RadiusDeg

                '/* reset drawing stage (mouse down and up) variables */
                ptlistDEG.Clear()
                ' Clearing both lists and switching to the pan tool ends the drawing, so the next
                ' release starts a fresh shape.
                ptlist.Clear()
                tolPan.Checked = True
                tolPan_Click(tolPan, EventArgs.Empty)
                SetActiveHotspot(CurrentHSID)

            ElseIf tolDrawRect.Checked Then
                Coords_px = CtrlPanoDisplay.MouseCoordsPixel
                ptlist.Add(Coords_px)

                ' The first release only stores one corner and adds nothing to ptlistDEG; the
                ' second release builds the rectangle.
                If ptlist.Count = 2 Then
                    '/* Sortierung */
                    Dim x_min, y_min, x_max, y_max As Single

                    ' Sorting lets the rectangle be drawn in any direction. For example, corners
                    ' (200,50) and (100,150) give x from 100 to 200 and y from 50 to 150.
                    If CType(ptlist.Item(0), Point).X < CType(ptlist.Item(1), Point).X Then
                        x_min = CType(ptlist.Item(0), Point).X
                        x_max = CType(ptlist.Item(1), Point).X
                    Else
                        x_min = CType(ptlist.Item(1), Point).X
                        x_max = CType(ptlist.Item(0), Point).X
                    End If

                    If CType(ptlist.Item(0), Point).Y < CType(ptlist.Item(1), Point).Y Then
                        y_min = CType(ptlist.Item(0), Point).Y
                        y_max = CType(ptlist.Item(1), Point).Y
                    Else
                        y_min = CType(ptlist.Item(1), Point).Y
                        y_max = CType(ptlist.Item(0), Point).Y
                    End If

                    ptlist.Clear()
                    Dim pHotspot As New Point

                    ' The two clicks are replaced by four corners in the order (x_min,y_min),
                    ' (x_min,y_max), (x_max,y_max), (x_max,y_min); the example above gives
                    ' (100,50), (100,150), (200,150), (200,50).
                    pHotspot.X = CType(x_min, Integer)
                    pHotspot.Y = CType(y_min, Integer)
                    ptlist.Add(pHotspot)
                    ptlistDEG.Add(ctrlPanoDisplay.XY2Deg(pHotspot, CtrlPanoDisplay.ImageSize, CtrlPanoDisplay.VFOV, "SPIV"))

                    pHotspot.X = CType(x_min, Integer)
                    pHotspot.Y = CType(y_max, Integer)
                    ptlist.Add(pHotspot)
                    ptlistDEG.Add(ctrlPanoDisplay.XY2Deg(pHotspot, CtrlPanoDisplay.ImageSize, CtrlPanoDisplay.VFOV, "SPIV"))

                    pHotspot.X = CType(x_max, Integer)
                    pHotspot.Y = CType(y_max, Integer)
                    ptlist.Add(pHotspot)
                    ptlistDEG.Add(ctrlPanoDisplay.XY2Deg(pHotspot, CtrlPanoDisplay.ImageSize, CtrlPanoDisplay.VFOV, "SPIV"))

                    pHotspot.X = CType(x_max, Integer)
                    pHotspot.Y = CType(y_min, Integer)
                    ptlist.Add(pHotspot)
                    ptlistDEG.Add(ctrlPanoDisplay.XY2Deg(pHotspot, CtrlPanoDisplay.ImageSize, CtrlPanoDisplay.VFOV, "SPIV"))

                    CurrentPano.GetHotspot(CurrentHSID).Shape = ptlist.Clone
                    CurrentPano.GetHotspot(CurrentHSID).ShapeDEG = ptlistDEG.Clone

                    ptlist.Clear()
                    ptlistDEG.Clear()
                    tolPan.Checked = True
                    tolPan_Click(tolPan, EventArgs.Empty)
                    SetActiveHotspot(CurrentHSID)
                End If
            End If

            ' Redraws after every release, so new or updated hotspot shapes appear.
            CtrlPanoDisplay.Refresh()
        Catch myException As Exception
            ReportLog.ShowError(myException.Message + vbCrLf _
                    + myException.StackTrace.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Finishes a polygon built by the mouse-up handler; with any other tool the double click only
    ''' triggers the refresh.
    ''' </summary>
    Public Sub CtrlPanoDisplayDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim Coords_px As Point
            Dim Coords_deg As PointF

            If tolDrawPoly.Checked Then
                '/* Auto close polygon */
                If ptlist.Count > 2 Then
                    ' Closing appends a copy of the first vertex to both lists, so a triangle is
                    ' stored as four points, the last equal to the first.
                    Coords_px = ptlist.Item(0)
                    ptlist.Add(Coords_px)

                    Coords_deg = ptlistDEG.Item(0)
                    ptlistDEG.Add(Coords_deg)
                ElseIf ptlist.Count < 3 Then
                    ' With fewer than three vertices the polygon stays open with its lists
                    ' untouched, so the user can keep adding points; Return also skips the
                    ' refresh.
                    ReportLog.Notify("Please enter a minimum of three points")
                    Return
                End If

                '/* Saving Coords */
                CurrentPano.GetHotspot(CurrentHSID).Shape = ptlist.Clone
                ' The pixel list is cleared only after its clone is stored, and the degree list
                ' below follows the same order, keeping both aligned for the next shape.
                ptlist.Clear()

                '/* Saving Coordinates as degree */
                CurrentPano.GetHotspot(CurrentHSID).ShapeDEG = ptlistDEG.Clone
                ptlistDEG.Clear()

                '/* reset drawing stage (last and double click) variables */
                tolPan.Checked = True
                tolPan_Click(tolPan, EventArgs.Empty)

                SetActiveHotspot(CurrentHSID)
            End If

            CtrlPanoDisplay.Refresh()
        Catch myException As Exception
            ReportLog.ShowError(myException.Message + vbCrLf _
                    + myException.StackTrace.ToString())
        End Try
    End Sub

End Class
