Partial Class frmSettingsPTV
    Inherits System.Windows.Forms.Form
    
    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private helpProvider1 As System.Windows.Forms.HelpProvider
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingsPTV))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.PanelHotspotColor = New System.Windows.Forms.Panel
        Me.txtHSImage = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnHSImage = New System.Windows.Forms.Button
        Me.btnSelecttxtHTMLTemplatePTV = New System.Windows.Forms.Button
        Me.txtHTMLTemplatePTV = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.btnLoadGUIFile = New System.Windows.Forms.Button
        Me.txtGUIFile = New System.Windows.Forms.TextBox
        Me.txtMapCompassImage = New System.Windows.Forms.TextBox
        Me.txtMapHSImage = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.btnCopyPTVResources = New System.Windows.Forms.Button
        Me.txtPTViewerPlugin = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.btnSelectPTViewer = New System.Windows.Forms.Button
        Me.btnMapCompassImage = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.btnMapHSImage = New System.Windows.Forms.Button
        Me.Label35 = New System.Windows.Forms.Label
        Me.chkApplyMapHSImageCompass = New System.Windows.Forms.CheckBox
        Me.PanelCompassPTVColor = New System.Windows.Forms.Panel
        Me.chkApplyIVU = New System.Windows.Forms.CheckBox
        Me.PanelHSPTVColor = New System.Windows.Forms.Panel
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.colorDialog1 = New System.Windows.Forms.ColorDialog
        Me.helpProvider1 = New System.Windows.Forms.HelpProvider
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(387, 218)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(103, 24)
        Me.btnOK.TabIndex = 66
        Me.btnOK.Text = "ok"
        Me.btnOK.UseVisualStyleBackColor = True
        AddHandler Me.btnOK.Click, New System.EventHandler(AddressOf Me.BtnOKClick)
        '
        'btnReset
        '
        Me.btnReset.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnReset.Location = New System.Drawing.Point(278, 218)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(103, 24)
        Me.btnReset.TabIndex = 65
        Me.btnReset.Text = "reset"
        Me.btnReset.UseVisualStyleBackColor = True
        AddHandler Me.btnReset.Click, New System.EventHandler(AddressOf Me.BtnResetClick)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.Location = New System.Drawing.Point(169, 218)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(103, 24)
        Me.btnCancel.TabIndex = 64
        Me.btnCancel.Text = "cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        AddHandler Me.btnCancel.Click, New System.EventHandler(AddressOf Me.BtnCancelClick)
        '
        'groupBox1
        '
        Me.groupBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.groupBox1.Controls.Add(Me.PanelHotspotColor)
        Me.groupBox1.Controls.Add(Me.txtHSImage)
        Me.groupBox1.Controls.Add(Me.Label2)
        Me.groupBox1.Controls.Add(Me.btnHSImage)
        Me.groupBox1.Controls.Add(Me.btnSelecttxtHTMLTemplatePTV)
        Me.groupBox1.Controls.Add(Me.txtHTMLTemplatePTV)
        Me.groupBox1.Controls.Add(Me.Label42)
        Me.groupBox1.Controls.Add(Me.btnLoadGUIFile)
        Me.groupBox1.Controls.Add(Me.txtGUIFile)
        Me.groupBox1.Controls.Add(Me.txtMapCompassImage)
        Me.groupBox1.Controls.Add(Me.txtMapHSImage)
        Me.groupBox1.Controls.Add(Me.Label29)
        Me.groupBox1.Controls.Add(Me.btnCopyPTVResources)
        Me.groupBox1.Controls.Add(Me.txtPTViewerPlugin)
        Me.groupBox1.Controls.Add(Me.Label18)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Controls.Add(Me.btnSelectPTViewer)
        Me.groupBox1.Controls.Add(Me.btnMapCompassImage)
        Me.groupBox1.Controls.Add(Me.Label34)
        Me.groupBox1.Controls.Add(Me.btnMapHSImage)
        Me.groupBox1.Controls.Add(Me.Label35)
        Me.groupBox1.Controls.Add(Me.chkApplyMapHSImageCompass)
        Me.groupBox1.Controls.Add(Me.PanelCompassPTVColor)
        Me.groupBox1.Controls.Add(Me.chkApplyIVU)
        Me.groupBox1.Controls.Add(Me.PanelHSPTVColor)
        Me.groupBox1.Location = New System.Drawing.Point(3, 0)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(487, 212)
        Me.groupBox1.TabIndex = 67
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "PTViewer"
        '
        'PanelHotspotColor
        '
        Me.PanelHotspotColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelHotspotColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelHotspotColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelHotspotColor.Location = New System.Drawing.Point(359, 47)
        Me.PanelHotspotColor.Name = "PanelHotspotColor"
        Me.PanelHotspotColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelHotspotColor.TabIndex = 129
        Me.toolTip1.SetToolTip(Me.PanelHotspotColor, "Color for hotspot image")
        AddHandler Me.PanelHotspotColor.Click, New System.EventHandler(AddressOf Me.PanelColor_Click)
        '
        'txtHSImage
        '
        Me.txtHSImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHSImage.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtHSImage.Location = New System.Drawing.Point(127, 47)
        Me.txtHSImage.Name = "txtHSImage"
        Me.txtHSImage.Size = New System.Drawing.Size(234, 20)
        Me.txtHSImage.TabIndex = 126
        Me.toolTip1.SetToolTip(Me.txtHSImage, "Image to be used for point hotspots")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 19)
        Me.Label2.TabIndex = 128
        Me.Label2.Text = "Image for hotspot:"
        '
        'btnHSImage
        '
        Me.btnHSImage.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnHSImage.Image = CType(resources.GetObject("btnHSImage.Image"), System.Drawing.Image)
        Me.btnHSImage.Location = New System.Drawing.Point(400, 47)
        Me.btnHSImage.Name = "btnHSImage"
        Me.btnHSImage.Size = New System.Drawing.Size(27, 21)
        Me.btnHSImage.TabIndex = 127
        Me.btnHSImage.Tag = "Hotspot base image "
        Me.toolTip1.SetToolTip(Me.btnHSImage, "Select image file")
        AddHandler Me.btnHSImage.Click, New System.EventHandler(AddressOf Me.btnHSImage_Click)
        '
        'btnSelecttxtHTMLTemplatePTV
        '
        Me.btnSelecttxtHTMLTemplatePTV.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnSelecttxtHTMLTemplatePTV.Image = CType(resources.GetObject("btnSelecttxtHTMLTemplatePTV.Image"), System.Drawing.Image)
        Me.btnSelecttxtHTMLTemplatePTV.Location = New System.Drawing.Point(401, 177)
        Me.btnSelecttxtHTMLTemplatePTV.Name = "btnSelecttxtHTMLTemplatePTV"
        Me.btnSelecttxtHTMLTemplatePTV.Size = New System.Drawing.Size(27, 20)
        Me.btnSelecttxtHTMLTemplatePTV.TabIndex = 119
        Me.btnSelecttxtHTMLTemplatePTV.Visible = False
        AddHandler Me.btnSelecttxtHTMLTemplatePTV.Click, New System.EventHandler(AddressOf Me.btnSelecttxtHTMLTemplatePTV_Click)
        '
        'txtHTMLTemplatePTV
        '
        Me.txtHTMLTemplatePTV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHTMLTemplatePTV.Location = New System.Drawing.Point(127, 177)
        Me.txtHTMLTemplatePTV.Name = "txtHTMLTemplatePTV"
        Me.txtHTMLTemplatePTV.Size = New System.Drawing.Size(268, 20)
        Me.txtHTMLTemplatePTV.TabIndex = 120
        Me.txtHTMLTemplatePTV.Visible = False
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(9, 180)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(100, 15)
        Me.Label42.TabIndex = 121
        Me.Label42.Text = "HTML template:"
        Me.Label42.Visible = False
        '
        'btnLoadGUIFile
        '
        Me.btnLoadGUIFile.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnLoadGUIFile.Image = CType(resources.GetObject("btnLoadGUIFile.Image"), System.Drawing.Image)
        Me.btnLoadGUIFile.Location = New System.Drawing.Point(400, 71)
        Me.btnLoadGUIFile.Name = "btnLoadGUIFile"
        Me.btnLoadGUIFile.Size = New System.Drawing.Size(27, 20)
        Me.btnLoadGUIFile.TabIndex = 105
        AddHandler Me.btnLoadGUIFile.Click, New System.EventHandler(AddressOf Me.btnLoadGUIFile_Click)
        '
        'txtGUIFile
        '
        Me.txtGUIFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGUIFile.Location = New System.Drawing.Point(127, 71)
        Me.txtGUIFile.Name = "txtGUIFile"
        Me.txtGUIFile.Size = New System.Drawing.Size(268, 20)
        Me.txtGUIFile.TabIndex = 106
        '
        'txtMapCompassImage
        '
        Me.txtMapCompassImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMapCompassImage.Location = New System.Drawing.Point(127, 140)
        Me.txtMapCompassImage.Name = "txtMapCompassImage"
        Me.txtMapCompassImage.Size = New System.Drawing.Size(234, 20)
        Me.txtMapCompassImage.TabIndex = 113
        '
        'txtMapHSImage
        '
        Me.txtMapHSImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMapHSImage.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtMapHSImage.Location = New System.Drawing.Point(127, 117)
        Me.txtMapHSImage.Name = "txtMapHSImage"
        Me.txtMapHSImage.Size = New System.Drawing.Size(234, 20)
        Me.txtMapHSImage.TabIndex = 113
        Me.toolTip1.SetToolTip(Me.txtMapHSImage, "Image must consist of base/hover/pressed image")
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(9, 75)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 16)
        Me.Label29.TabIndex = 107
        Me.Label29.Text = "GUI (*.xml):"
        '
        'btnCopyPTVResources
        '
        Me.btnCopyPTVResources.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnCopyPTVResources.Image = CType(resources.GetObject("btnCopyPTVResources.Image"), System.Drawing.Image)
        Me.btnCopyPTVResources.Location = New System.Drawing.Point(432, 23)
        Me.btnCopyPTVResources.Name = "btnCopyPTVResources"
        Me.btnCopyPTVResources.Size = New System.Drawing.Size(27, 20)
        Me.btnCopyPTVResources.TabIndex = 104
        Me.toolTip1.SetToolTip(Me.btnCopyPTVResources, "Copy all files in resource folder to basedir. Existing files will be overwritten.")
        AddHandler Me.btnCopyPTVResources.Click, New System.EventHandler(AddressOf Me.btnCopyPTVResources_Click)
        '
        'txtPTViewerPlugin
        '
        Me.txtPTViewerPlugin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPTViewerPlugin.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtPTViewerPlugin.Location = New System.Drawing.Point(127, 23)
        Me.txtPTViewerPlugin.Name = "txtPTViewerPlugin"
        Me.txtPTViewerPlugin.Size = New System.Drawing.Size(268, 20)
        Me.txtPTViewerPlugin.TabIndex = 101
        Me.toolTip1.SetToolTip(Me.txtPTViewerPlugin, "Folder with resource files for PTV. Must at least contain PTViewer.jar. May contai" & _
                "n hotspot images. Content will be copied automatically to basedir.")
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(9, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(111, 20)
        Me.Label18.TabIndex = 103
        Me.Label18.Text = "PTViewer resource:"
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(9, 143)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(113, 18)
        Me.label1.TabIndex = 115
        Me.label1.Text = "Compass:"
        '
        'btnSelectPTViewer
        '
        Me.btnSelectPTViewer.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnSelectPTViewer.Image = CType(resources.GetObject("btnSelectPTViewer.Image"), System.Drawing.Image)
        Me.btnSelectPTViewer.Location = New System.Drawing.Point(400, 23)
        Me.btnSelectPTViewer.Name = "btnSelectPTViewer"
        Me.btnSelectPTViewer.Size = New System.Drawing.Size(27, 20)
        Me.btnSelectPTViewer.TabIndex = 102
        Me.toolTip1.SetToolTip(Me.btnSelectPTViewer, "Select resource folder")
        AddHandler Me.btnSelectPTViewer.Click, New System.EventHandler(AddressOf Me.btnSelectPTViewer_Click)
        '
        'btnMapCompassImage
        '
        Me.btnMapCompassImage.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnMapCompassImage.Image = CType(resources.GetObject("btnMapCompassImage.Image"), System.Drawing.Image)
        Me.btnMapCompassImage.Location = New System.Drawing.Point(400, 140)
        Me.btnMapCompassImage.Name = "btnMapCompassImage"
        Me.btnMapCompassImage.Size = New System.Drawing.Size(27, 20)
        Me.btnMapCompassImage.TabIndex = 114
        Me.btnMapCompassImage.Tag = "Compass image"
        AddHandler Me.btnMapCompassImage.Click, New System.EventHandler(AddressOf Me.btnHSImage_Click)
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(9, 121)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(113, 18)
        Me.Label34.TabIndex = 115
        Me.Label34.Text = "Hotspot:"
        '
        'btnMapHSImage
        '
        Me.btnMapHSImage.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnMapHSImage.Image = CType(resources.GetObject("btnMapHSImage.Image"), System.Drawing.Image)
        Me.btnMapHSImage.Location = New System.Drawing.Point(400, 117)
        Me.btnMapHSImage.Name = "btnMapHSImage"
        Me.btnMapHSImage.Size = New System.Drawing.Size(27, 20)
        Me.btnMapHSImage.TabIndex = 114
        Me.btnMapHSImage.Tag = "Map hotspot base image"
        AddHandler Me.btnMapHSImage.Click, New System.EventHandler(AddressOf Me.btnHSImage_Click)
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(9, 101)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(183, 19)
        Me.Label35.TabIndex = 116
        Me.Label35.Text = "Images for map/floorplan"
        '
        'chkApplyMapHSImageCompass
        '
        Me.chkApplyMapHSImageCompass.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.chkApplyMapHSImageCompass.CausesValidation = False
        Me.chkApplyMapHSImageCompass.Checked = True
        Me.chkApplyMapHSImageCompass.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkApplyMapHSImageCompass.Location = New System.Drawing.Point(437, 142)
        Me.chkApplyMapHSImageCompass.Name = "chkApplyMapHSImageCompass"
        Me.chkApplyMapHSImageCompass.Size = New System.Drawing.Size(16, 17)
        Me.chkApplyMapHSImageCompass.TabIndex = 117
        Me.chkApplyMapHSImageCompass.TabStop = False
        '
        'PanelCompassPTVColor
        '
        Me.PanelCompassPTVColor.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.PanelCompassPTVColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelCompassPTVColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelCompassPTVColor.Location = New System.Drawing.Point(359, 140)
        Me.PanelCompassPTVColor.Name = "PanelCompassPTVColor"
        Me.PanelCompassPTVColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelCompassPTVColor.TabIndex = 118
        Me.PanelCompassPTVColor.Visible = False
        AddHandler Me.PanelCompassPTVColor.Click, New System.EventHandler(AddressOf Me.PanelColor_Click)
        '
        'chkApplyIVU
        '
        Me.chkApplyIVU.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.chkApplyIVU.Checked = True
        Me.chkApplyIVU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkApplyIVU.Location = New System.Drawing.Point(437, 73)
        Me.chkApplyIVU.Name = "chkApplyIVU"
        Me.chkApplyIVU.Size = New System.Drawing.Size(16, 17)
        Me.chkApplyIVU.TabIndex = 108
        '
        'PanelHSPTVColor
        '
        Me.PanelHSPTVColor.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.PanelHSPTVColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelHSPTVColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelHSPTVColor.Location = New System.Drawing.Point(359, 117)
        Me.PanelHSPTVColor.Name = "PanelHSPTVColor"
        Me.PanelHSPTVColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelHSPTVColor.TabIndex = 118
        Me.PanelHSPTVColor.Visible = False
        AddHandler Me.PanelHSPTVColor.Click, New System.EventHandler(AddressOf Me.PanelColor_Click)
        '
        'openFileDialog1
        '
        Me.openFileDialog1.FileName = "openFileDialog1"
        '
        'frmSettingsPTV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 255)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 280)
        Me.Name = "frmSettingsPTV"
        Me.Text = "JATC - settings for PTViewer output"
        AddHandler Me.Click, New System.EventHandler(AddressOf Me.btnSelecttxtHTMLTemplatePTV_Click)
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend txtMapHSImage As System.Windows.Forms.TextBox
    Friend btnMapHSImage As System.Windows.Forms.Button
    Friend btnHSImage As System.Windows.Forms.Button
    Friend txtMapCompassImage As System.Windows.Forms.TextBox
    Friend chkApplyMapHSImageCompass As System.Windows.Forms.CheckBox
    Friend btnLoadGUIFile As System.Windows.Forms.Button
    Friend txtGUIFile As System.Windows.Forms.TextBox
    Friend txtPTViewerPlugin As System.Windows.Forms.TextBox
    Friend btnSelectPTViewer As System.Windows.Forms.Button
    Friend btnMapCompassImage As System.Windows.Forms.Button
    Friend PanelCompassPTVColor As System.Windows.Forms.Panel
    Friend label1 As System.Windows.Forms.Label
    Friend Label2 As System.Windows.Forms.Label
    Friend txtHSImage As System.Windows.Forms.TextBox
    Friend PanelHotspotColor As System.Windows.Forms.Panel
    Private colorDialog1 As System.Windows.Forms.ColorDialog
    Private folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Private toolTip1 As System.Windows.Forms.ToolTip
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend PanelHSPTVColor As System.Windows.Forms.Panel
    Friend chkApplyIVU As System.Windows.Forms.CheckBox
    Friend Label35 As System.Windows.Forms.Label
    Friend Label34 As System.Windows.Forms.Label
    Friend Label18 As System.Windows.Forms.Label
    Friend btnCopyPTVResources As System.Windows.Forms.Button
    Friend Label29 As System.Windows.Forms.Label
    Friend Label42 As System.Windows.Forms.Label
    Friend txtHTMLTemplatePTV As System.Windows.Forms.TextBox
    Friend btnSelecttxtHTMLTemplatePTV As System.Windows.Forms.Button
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private btnCancel As System.Windows.Forms.Button
    Private btnReset As System.Windows.Forms.Button
    Private btnOK As System.Windows.Forms.Button
End Class
