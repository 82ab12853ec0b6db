Imports System.Drawing.Imaging

''' <summary>
''' Builds what a user sets up by hand: a basedir with pano images, the main form started on it,
''' and panos added the way the New button adds them once its file dialog has answered.
''' </summary>
Public Module TestTour
    ''' <summary>
    ''' A fresh basedir; it ends with "dswmedia" so SPi-V, the default format, takes it unasked.
    ''' </summary>
    Public Function NewBasedir() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "jatc" & Guid.NewGuid().ToString("N"), "dswmedia")
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Public Function MakeImage(ByVal basedir As String, ByVal rel As String, ByVal w As Integer, ByVal h As Integer) As String
        Dim fn As String = Path.Combine(basedir, rel)
        Directory.CreateDirectory(Path.GetDirectoryName(fn))
        Using bmp As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.SteelBlue)
            End Using
            bmp.Save(fn, ImageFormat.Jpeg)
        End Using
        Return fn
    End Function

    Public Function StartForm(ByVal basedir As String) As frmJATCMain
        Dim f As New frmJATCMain()
        f.Show()
        Application.DoEvents()
        f.txlBaseDir.Text = basedir
        Return f
    End Function

    Public Function StartOnPanoTab() As frmJATCMain
        Dim f As frmJATCMain = StartForm(NewBasedir())
        f.TabControl1.SelectedTab = f.TabPano
        Return f
    End Function

    ''' <summary>
    ''' What NewPano does with each chosen file; an image of that size is made first.
    ''' </summary>
    Public Function AddPano(ByVal f As frmJATCMain, ByVal rel As String, Optional ByVal w As Integer = 400, Optional ByVal h As Integer = 200) As Pano_2
        Dim fn As String = MakeImage(frmJATCMain.MyTour.Settings.General.Basedir, rel, w, h)
        Dim p As New Pano_2(rel, frmJATCMain.MyTour)
        frmJATCMain.MyTour.AddPano(p)
        CallPrivate(f, "AddPictureBox", fn, p.ID, -1)
        f.cbxLinkDestPano.Items.Add(p.ID)
        f.cbxLinkNadirPano.Items.Add(p.ID)
        CallPrivate(f, "SetActivePano", p.ID, 0)
        Return p
    End Function
End Module
