''' <summary>
''' J10: the ADR sub-tab of a SPi-V pano: the Apply ADR box, its per-pano values, the mask
''' buttons and the blur of the mask.
''' </summary>
Public Class AdrTests
    Private Shared Function Box(ByVal f As frmJATCMain) As CheckBox
        Return Ctl(Of CheckBox)(f, "chkApplyADR")
    End Function

    ''' <summary>
    ''' The form on a fresh basedir with its Panoramas tab open: SetActivePano fills only the open tab.
    ''' </summary>
    Private Shared Function MainXml() As String
        SPIV.WriteMainXML(frmJATCMain.MyTour)
        Return File.ReadAllText(Path.Combine(frmJATCMain.MyTour.Settings.General.Basedir, "main.xml"))
    End Function

    <Fact>
    Public Sub BlurWeightsEachPixelByItsKernelEntry()
        ' White, with one black pixel in the top-left corner: the window centred on (1,1) holds
        ' it, the one centred on (1,2) is all white.
        Using bmp As New Bitmap(3, 4)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
            End Using
            bmp.SetPixel(0, 0, Color.Black)
            Dim ip As New ImageProcessor
            Dim mean As Bitmap = ip.Blur(bmp, ip.KernelMean)
            Dim gauss As Bitmap = ip.Blur(bmp, ip.KernelGauss)
            Assert.Equal(255, CInt(mean.GetPixel(1, 2).R))
            Assert.Equal(255, CInt(gauss.GetPixel(1, 2).B))
            Assert.Equal(227, CInt(mean.GetPixel(1, 1).G))   ' 8 x 255 / 9
            Assert.Equal(239, CInt(gauss.GetPixel(1, 1).R))  ' 15 x 255 / 16
        End Using
    End Sub

    <Fact>
    Public Sub ApplyAdrFollowsTheBoxIntoMainXml()
        Using f As frmJATCMain = StartOnPanoTab()
            Dim p As Pano_2 = AddPano(f, "hall.jpg")
            Raise(Box(f), "Click", EventArgs.Empty)
            Assert.Contains("pano_hall_dark", MainXml())
            Raise(Box(f), "Click", EventArgs.Empty)
            Assert.False(p.ApplyADR)
            Assert.DoesNotContain("pano_hall_dark", MainXml())
            Raise(Box(f), "Click", EventArgs.Empty)
            Assert.Contains("pano_hall_dark", MainXml())
        End Using
    End Sub

    <Fact>
    Public Sub StepIncreaseShowsTheSelectedPanosValue()
        Using f As frmJATCMain = StartOnPanoTab()
            Dim a As Pano_2 = AddPano(f, "a.jpg")
            Dim b As Pano_2 = AddPano(f, "b.jpg")
            Dim stepBox As TextBox = Ctl(Of TextBox)(f, "txtADRStepIncrease")
            CallPrivate(f, "SetActivePano", a.ID, 0)
            stepBox.Text = "7"
            Raise(stepBox, "Leave", EventArgs.Empty)
            CallPrivate(f, "SetActivePano", b.ID, 0)
            Assert.Equal("1", stepBox.Text)
            Raise(stepBox, "Leave", EventArgs.Empty)
            Assert.Equal(7, a.ADRStepincrease)
            Assert.Equal(1, b.ADRStepincrease)
        End Using
    End Sub

    <Fact>
    Public Sub LoadMaskButtonIsOnWhileAutoMaskIsOff()
        Using f As frmJATCMain = StartOnPanoTab()
            Dim p As Pano_2 = AddPano(f, "hall.jpg")
            Dim loadMask As Button = Ctl(Of Button)(f, "btnADRLoadMaskImage")
            Dim auto As CheckBox = Ctl(Of CheckBox)(f, "chkAutoBlendMask")
            Dim tabs As TabControl = f.TabControlPano
            Raise(Box(f), "Click", EventArgs.Empty)
            Assert.False(loadMask.Enabled)
            Raise(auto, "Click", EventArgs.Empty)
            Assert.True(loadMask.Enabled)
            ' the unticked box is the pano's: selecting the pano again keeps it unticked
            Assert.False(p.ADRAutoMask)
            CallPrivate(f, "SetActivePano", p.ID, 0)
            Assert.False(auto.Checked)
            ' Selecting the ADR tab sets the buttons again (frmJATCMain.NadirAndTourFile.vb), and so does ticking the box.
            tabs.SelectedTab = Ctl(Of TabPage)(f, "TabPanoADR")
            Raise(tabs, "Click", EventArgs.Empty)
            Assert.True(loadMask.Enabled)
            Raise(Box(f), "Click", EventArgs.Empty)
            Raise(Box(f), "Click", EventArgs.Empty)
            Assert.True(loadMask.Enabled)
        End Using
    End Sub
End Class
