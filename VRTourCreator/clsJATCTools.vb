' Shared helper routines for a tour-building application: converting colors to and from
' "0xFFRRGGBB" hex strings, copying resource directory trees into the output base directory,
' generating hotspots between panoramas linked from a map, and checking or copying the plugin
' resource directory for the selected output format. CopySystemFiles2Output picks a resource
' directory from a plugin name or the tour's OutputFormat and passes it to RecursiveCopyFiles.
' CheckSettingsForOutputFormat validates the same per-format settings and opens the matching
' settings dialog when that directory is missing. Shared state is read through frmJATCMain.MyTour
' and reported through frmJATCMain.ReportLog, and most methods catch exceptions and return a
' fallback value instead of throwing.
Imports System.IO
Imports VRTourCreator.ctrlPanoDisplay
''' <summary>
''' This module contains tool functions for general use.
''' </summary>
Public Class clsJATCTools

#Region " Color conversions"

    ''' <summary>
    ''' Converts a System.Color to hex RGB delimited string
    ''' </summary>
    ''' <param name="pColor">System.Color - The color to convert</param>
    ''' <returns>String - Color as Hex value</returns>
    ''' <remarks>No alpha channel</remarks>
    Public Shared Function ColorToHexString(ByVal pColor As System.Drawing.Color) As String
        Try
            Dim vHex As String
            Dim vReturn As String

            ' Hex$ gives one or two digits per byte, so padding keeps each channel two characters
            ' wide; R=10 becomes "0A", and color (10,255,0) yields "0xFF0AFF00". Alpha is always
            ' written as FF, whatever pColor.A is.
            vHex = Hex$(pColor.R).PadLeft(2, "0"c)
            vReturn = "0xFF" & vHex

            vHex = Hex$(pColor.G).PadLeft(2, "0"c)
            vReturn = vReturn & vHex

            vHex = Hex$(pColor.B).PadLeft(2, "0"c)
            vReturn = vReturn & vHex

            Dim vColor As System.Drawing.Color
            vColor = HexStringToColor(vReturn)
            ' vReturn is new HTML color string
            ' vColor is new vReturn string converted back to Color

            Return vReturn
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
            ' On failure the caller still gets a well-formed string, opaque black.
            Return "0xFF000000"
        End Try
    End Function

    ''' <summary>
    ''' Converts a RGB delimited String to System.Color
    ''' </summary>
    ''' <param name="sHexString">String RGB hex value</param>
    ''' <returns>Color value</returns>
    Public Shared Function HexStringToColor(ByVal sHexString As String) As System.Drawing.Color
        Try
            ' Only the last six characters are read as RR, GG and BB, so any prefix such as "0xFF"
            ' or "#" is ignored; "0xFF0AFF00" has length 10, giving substrings at 4, 6 and 8,
            ' which are 10, 255 and 0.
            Dim vL As Integer = sHexString.Length
            Dim r, g, b As Integer

            r = Convert.ToInt32(sHexString.Substring(vL - 6, 2), 16)
            g = Convert.ToInt32(sHexString.Substring(vL - 4, 2), 16)
            b = Convert.ToInt32(sHexString.Substring(vL - 2, 2), 16)

            ' FromArgb with three values gives an opaque color, so any alpha in the string is
            ' dropped.
            Return System.Drawing.Color.FromArgb(r, g, b)
        Catch e As Exception
            ' A string shorter than six characters, null input or a non-hex digit throws, and the
            ' result falls back to black.
            Return System.Drawing.Color.FromArgb(0, 0, 0)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Copy all files [and subdirectories] from source to destination
    ''' </summary>
    ''' <param name="sourceDir">Directory to copy from</param>
    ''' <param name="destDir">Directory to copy to</param>
    ''' <param name="fRecursive">True to include subdirectories</param>
    Public Shared Sub RecursiveCopyFiles(ByVal sourceDir As String, ByVal destDir As String, ByVal fRecursive As Boolean, ByVal overWrite As Boolean)
        Dim files() As String
        Try
            ' Make sure rightermost backslash is present
            If Not sourceDir.EndsWith(Path.DirectorySeparatorChar.ToString) Then sourceDir += Path.DirectorySeparatorChar
            If Not destDir.EndsWith(Path.DirectorySeparatorChar.ToString) Then destDir += Path.DirectorySeparatorChar

            ' Get list of subfolders
            If fRecursive = True Then

                ' Subdirectories are handled depth-first, before the files of the current
                ' directory are copied.
                Dim subDir() As String = Directory.GetDirectories(sourceDir)
                Dim i As Integer

                For i = 0 To subDir.GetUpperBound(0)
                    Dim n As Integer = subDir(i).LastIndexOf(Path.DirectorySeparatorChar)
                    ' s is the last path segment, the bare directory name.
                    Dim s As String = subDir(i).Substring(n + 1, subDir(i).Length - (n + 1))

                    ' Skip hidden directories
                    If (s.StartsWith(".") = False) Then
                        ' The target directory is created before recursing so the nested call has
                        ' somewhere to copy into; the recursion keeps the same recursive and
                        ' overwrite flags.
                        Directory.CreateDirectory(destDir & s)
                        RecursiveCopyFiles(subDir(i), destDir & s, fRecursive, overWrite)
                    End If
                Next

            End If

            ' Get list of files in the directory
            files = Directory.GetFiles(sourceDir)
        Catch e As Exception
            frmJATCMain.ReportLog.Append(e.Message)
        End Try

        'Copy all files in the directory
        Dim i2 As Integer
        For i2 = 0 To files.GetUpperBound(0)
            ' Skip hidden files
            If (Path.GetFileName(files(i2)).StartsWith(".") = False) Then
                Dim n As Integer = files(i2).LastIndexOf(Path.DirectorySeparatorChar)
                Dim s As String = files(i2).Substring(n + 1, files(i2).Length - (n + 1))

                Try
                    ' The first attempt never overwrites; File.Copy throws when the target exists,
                    ' and the handler below decides what to do. Any other copy failure also lands
                    ' in that handler.
                    File.Copy(files(i2), destDir & s, False)
                    frmJATCMain.ReportLog.Append("Copied " & s & " to " & destDir)
                Catch ex As Exception
                    If overWrite Then
                        Try
                            ' The retry overwrites only when the caller allowed it; a second
                            ' failure is logged and the loop moves on to the next file.
                            File.Copy(files(i2), destDir & s, True)
                            frmJATCMain.ReportLog.Append("Overwriting old " & s & " in " & destDir)
                        Catch ex2 As Exception
                            frmJATCMain.ReportLog.Append("Error copying resource file " & s & " to basedir")
                        End Try
                    Else
                        frmJATCMain.ReportLog.Append("Ressource file " & s & " already exists. Not overwritten.")
                    End If
                End Try
            End If
        Next 'i2
    End Sub

    ''' <summary>
    ''' For every ordered pair (i, j), with i different from j, of map hotspots that both load a
    ''' pano, adds to pano i a new hotspot leading to pano j. With n such map hotspots this adds
    ''' n*(n-1) hotspots, which is the returned count. Returns 0 without a map; an exception ends
    ''' the loops and returns the count reached so far.
    ''' </summary>
    Public Shared Function CalcPossibleHotspots(ByRef pMyTour As Tour_2) As Integer
        Dim i, j As Integer
        Dim iCount As Integer = 0

        Try
            Dim oMap As Pano_2 = pMyTour.GetMap
            If oMap Is Nothing Then Return 0
            For i = 0 To oMap.NoOfHotspots - 1
                If oMap.GetHotspot(i).Action = Hotspot_2.HotspotAction.loadpano Then
                    Dim oPano As Pano_2 = pMyTour.GetPano(oMap.GetHotspot(i).LinkedPano)
                    For j = 0 To oMap.NoOfHotspots - 1
                        If j <> i Then
                            If oMap.GetHotspot(j).Action = Hotspot_2.HotspotAction.loadpano Then
                                Dim oPanoTo As Pano_2 = pMyTour.GetPano(oMap.GetHotspot(j).LinkedPano)
                                ' The new hotspot is constructed with the source pano's current
                                ' hotspot count.
                                Dim oHS As New Hotspot_2(oPano.NoOfHotspots)
                                oHS.Titel = oPanoTo.Titel

                                Dim oShapeDeg As New ArrayList
                                Dim oShape As New ArrayList

                                Dim pPivot As Drawing.PointF = New Drawing.PointF
                                Dim pHotspot As Point = New Drawing.Point

                                Dim ThetaTo As Double
                                Dim ThetaDeg As Double = 0
                                Dim iThetaDeg As Integer = 0

                                ' get degrees for pan
                                iThetaDeg = CInt(oPano.PanTowards(oPanoTo, ThetaTo))
                                pPivot.X = iThetaDeg : pPivot.Y = 0

                                ' The degree position is turned into a pixel position from the
                                ' source pano's image size and vertical field of view, so the
                                ' hotspot shape is a single point kept in both degree and pixel
                                ' form.
                                pHotspot = Deg2XY(pPivot, oPano.ImgSize, CInt(oPano.VFOV), "SPIV")

                                ' add shape

                                oShapeDeg.Add(pPivot)
                                oShape.Add(pHotspot)

                                ' Shallow copies of the lists are stored on the hotspot.
                                oHS.ShapeDEG = CType(oShapeDeg.Clone, ArrayList)
                                oHS.Shape = CType(oShape.Clone, ArrayList)

                                ' link
                                oHS.LinkedPano = oPanoTo.ID

                                ' get open view
                                ThetaDeg = ThetaTo + 180
                                ' ThetaTo+180 gives the opposite direction, folded into the range
                                ' -180..180; ThetaTo=90 gives 270, then -90, ThetaTo=200 gives
                                ' 380, then 20, and ThetaTo=180 gives 360, then 0.
                                If ThetaDeg > 360 Then ThetaDeg = ThetaDeg - 360
                                If ThetaDeg > 180 Then ThetaDeg -= 360

                                ' The opposite direction is offset by the target pano's compass
                                ' declination, so the view on arrival is expressed in that pano's
                                ' own frame.
                                oHS.OpenView = CInt(ThetaDeg) - oPanoTo.CompassDeclination

                                ' add the hotspot
                                oPano.AddHotspot(oHS)
                                frmJATCMain.ReportLog.Append("HS: " & oPano.ID & "->" & oPanoTo.ID & " pan: " & iThetaDeg)

                                iCount += 1
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As System.Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
        End Try

        Return iCount
    End Function

    ''' <summary>
    ''' Casts each element to PointF; an empty list yields a zero-length array, while a null list or
    ''' an element of another type is logged and returns Nothing.
    ''' </summary>
    Public Shared Function ConvertArrayListToPointArray(ByVal pArray As ArrayList) As PointF()
        Try
            Dim vReturn(pArray.Count - 1) As PointF
            Dim i As Integer

            For i = 0 To pArray.Count - 1
                vReturn(i) = CType(pArray(i), PointF)
            Next

            Return vReturn
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError(ex.Message & vbNewLine & ex.StackTrace.ToString)
            Return Nothing
        End Try
    End Function

    Public Shared Function GetInstPath() As String
        ' The folder of the running executable, not the current working directory.
        Return Application.StartupPath
    End Function

#Region " Check output Setup"

    ''' <summary>
    ''' Returns False when no resource directory was chosen or an exception was caught, and True
    ''' otherwise, even if single files failed to copy, since RecursiveCopyFiles only logs those.
    ''' </summary>
    Public Shared Function CopySystemFiles2Output( _
        ByVal bOverWrite As Boolean, _
        ByVal bMakeAll As Boolean, _
        Optional ByVal sPlugin As String = "") As Boolean

        Dim sResDir As String

        frmJATCMain.ReportLog.Append("Copying resource files to basedir")

        Try
            ' Forward slashes are normalized to backslashes, both for the base directory and for
            ' every plugin directory below.
            Dim sDestDir As String = frmJATCMain.MyTour.Settings.General.Basedir.Replace("/", "\")
            ' A named plugin takes precedence. Otherwise the resource dir is chosen from
            ' OutputFormat.
            If sPlugin <> "" Then
                ' An unrecognized plugin name or output format leaves sResDir as Nothing, and in
                ' VB Nothing <> "" is False, so the method then returns False without copying.
                If sPlugin = "SPIV" Then
                    sResDir = frmJATCMain.MyTour.Settings.SPIV.SPIVPlugin.Replace("/", "\")
                ElseIf sPlugin = "IVP" Then
                    sResDir = frmJATCMain.MyTour.Settings.IVP.IVPPlugin.Replace("/", "\")
                ElseIf sPlugin = "IVPPRO" Then
                    sResDir = frmJATCMain.MyTour.Settings.IVP.IVPProPlugin.Replace("/", "\")
                ElseIf sPlugin = "PTV" Then
                    sResDir = frmJATCMain.MyTour.Settings.PTV.PTVPlugin.Replace("/", "\")
                ElseIf sPlugin = "FPP" Then
                    sResDir = frmJATCMain.MyTour.Settings.FPP.FPPPlugin.Replace("/", "\")
                End If
            Else
                Select Case frmJATCMain.MyTour.Settings.General.OutputFormat
                    Case "SPIV"
                        sResDir = frmJATCMain.MyTour.Settings.SPIV.SPIVPlugin.Replace("/", "\")

                    Case "IVP"
                        sResDir = frmJATCMain.MyTour.Settings.IVP.IVPPlugin.Replace("/", "\")

                    Case "IVPPRO"
                        sResDir = frmJATCMain.MyTour.Settings.IVP.IVPProPlugin.Replace("/", "\")
                        ' check if we need to delete gui to copy a new one
                        If bMakeAll Then
                            Try
                                Dim sPath As String = Path.Combine(sDestDir, "gui.xml")
                                If File.Exists(sPath) Then
                                    File.Delete(sPath)
                                End If
                            Catch ex As Exception
                                frmJATCMain.ReportLog.ShowError("Can't delete <gui.xml> in output dir. Can't update map/floorplan.")
                            End Try
                        End If

                    Case "PTV"
                        sResDir = frmJATCMain.MyTour.Settings.PTV.PTVPlugin.Replace("/", "\")

                    Case "FPP"
                        sResDir = frmJATCMain.MyTour.Settings.FPP.FPPPlugin.Replace("/", "\")

                End Select
            End If

            If sResDir <> "" Then
                frmJATCMain.ReportLog.Append("Resource: " & sResDir)
                frmJATCMain.ReportLog.Append("Dest: " & sDestDir)
                RecursiveCopyFiles((sResDir), (sDestDir), True, bOverWrite)
            Else
                Return False
            End If
        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError("Error copying resource files to basedir")
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Returns True only when the plugin directory for the current output format exists.
    ''' </summary>
    Public Shared Function CheckSettingsForOutputFormat() As Boolean
        Dim sPluginDir As String
        Try
            Select Case frmJATCMain.MyTour.Settings.General.OutputFormat
                Case "SPIV"
                    sPluginDir = frmJATCMain.MyTour.Settings.SPIV.SPIVPlugin.Replace("/", "\")

                Case "IVP"
                    sPluginDir = frmJATCMain.MyTour.Settings.IVP.IVPPlugin.Replace("/", "\")

                Case "IVPPRO"
                    sPluginDir = frmJATCMain.MyTour.Settings.IVP.IVPProPlugin.Replace("/", "\")

                Case "PTV"
                    sPluginDir = frmJATCMain.MyTour.Settings.PTV.PTVPlugin.Replace("/", "\")

                Case "FPP"
                    sPluginDir = frmJATCMain.MyTour.Settings.FPP.FPPPlugin.Replace("/", "\")

            End Select

            ' Directory.Exists returns False for Nothing, so an unknown format also shows the
            ' message, but no dialog matches it below.
            If System.IO.Directory.Exists(sPluginDir) = False Then
                MsgBox("Ressource dir is not valid. Please select dir with plugin." & vbCrLf & _
                    "Will now open settings dialog." & vbCrLf & _
                    "Need help? Press 'F1' on opened settings dialog.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, "JATC")

                Select Case frmJATCMain.MyTour.Settings.General.OutputFormat
                    Case "SPIV"
                        Dim frm As New frmSettingsSPIV()
                        frm.ShowDialog()

                    Case "IVP"
                        Dim frm As New frmSettingsIVP()
                        frm.ShowDialog()

                    Case "IVPPRO"
                        Dim frm As New frmSettingsIVP()
                        frm.ShowDialog()

                    Case "PTV"
                        Dim frm As New frmSettingsPTV()
                        frm.ShowDialog()

                    Case "FPP"
                        Dim frm As New frmSettingsFPP()
                        frm.ShowDialog()

                End Select
                ' False is returned even if the user fixes the directory in the dialog, so a
                ' caller has to run this check again to continue.
                Return False
            End If

        Catch ex As Exception
            frmJATCMain.ReportLog.ShowError("Error copying resource files to basedir")
            Return False
        End Try

        Return True
    End Function

#End Region
End Class
