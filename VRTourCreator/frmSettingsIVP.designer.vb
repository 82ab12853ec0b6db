Partial Class frmSettingsIVP
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	
	Private helpProvider1 As System.Windows.Forms.HelpProvider
	Friend btnSelectHSImage As System.Windows.Forms.Button
	Friend Label2 As System.Windows.Forms.Label
	Friend txtHSImage As System.Windows.Forms.TextBox
	Friend PanelHotspotColor As System.Windows.Forms.Panel
	' ''' <summary>
	' ''' Disposes resources used by the form.
	' ''' </summary>
	' ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	' ''' <summary>
	' ''' This method is required for Windows Forms designer support.
	' ''' Do not change the method contents inside the source code editor. The Forms designer might
	' ''' not be able to load this method if it was changed manually.
	' ''' </summary>
	Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingsIVP))
    Me.btnOK = New System.Windows.Forms.Button()
    Me.btnReset = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.groupBox1 = New System.Windows.Forms.GroupBox()
    Me.PanelHotspotColor = New System.Windows.Forms.Panel()
    Me.txtHSImage = New System.Windows.Forms.TextBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.btnSelectHSImage = New System.Windows.Forms.Button()
    Me.txtHTMLTemplateIVPPro = New System.Windows.Forms.TextBox()
    Me.Label47 = New System.Windows.Forms.Label()
    Me.btnSelecttxtHTMLTemplateIVPPro = New System.Windows.Forms.Button()
    Me.Label46 = New System.Windows.Forms.Label()
    Me.btnSelecttxtHTMLTemplateIVP = New System.Windows.Forms.Button()
    Me.txtHTMLTemplateIVP = New System.Windows.Forms.TextBox()
    Me.Label42 = New System.Windows.Forms.Label()
    Me.txtPurePlayerProPlugin = New System.Windows.Forms.TextBox()
    Me.btnLoadIVUFile = New System.Windows.Forms.Button()
    Me.txtIVUFile = New System.Windows.Forms.TextBox()
    Me.txtMapHSImageIVP = New System.Windows.Forms.TextBox()
    Me.Label29 = New System.Windows.Forms.Label()
    Me.btnCopyIVPResources = New System.Windows.Forms.Button()
    Me.txtPurePlayerPlugin = New System.Windows.Forms.TextBox()
    Me.Label18 = New System.Windows.Forms.Label()
    Me.btnSelectPurePlayer = New System.Windows.Forms.Button()
    Me.Label34 = New System.Windows.Forms.Label()
    Me.btnMapHSImageIVP = New System.Windows.Forms.Button()
    Me.Label35 = New System.Windows.Forms.Label()
    Me.Label32 = New System.Windows.Forms.Label()
    Me.btnCopyIVPProResources = New System.Windows.Forms.Button()
    Me.CheckBox1 = New System.Windows.Forms.CheckBox()
    Me.btnSelectPurePlayerPro = New System.Windows.Forms.Button()
    Me.chkApplyIVU = New System.Windows.Forms.CheckBox()
    Me.PanelHSIVPColor = New System.Windows.Forms.Panel()
    Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
    Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
    Me.colorDialog1 = New System.Windows.Forms.ColorDialog()
    Me.helpProvider1 = New System.Windows.Forms.HelpProvider()
    Me.groupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnOK
    '
    Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnOK.Location = New System.Drawing.Point(387, 287)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(103, 24)
    Me.btnOK.TabIndex = 66
    Me.btnOK.Text = "ok"
    Me.btnOK.UseVisualStyleBackColor = True
    AddHandler Me.btnOK.Click, AddressOf Me.BtnOKClick
    '
    'btnReset
    '
    Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnReset.Location = New System.Drawing.Point(278, 287)
    Me.btnReset.Name = "btnReset"
    Me.btnReset.Size = New System.Drawing.Size(103, 24)
    Me.btnReset.TabIndex = 65
    Me.btnReset.Text = "reset"
    Me.btnReset.UseVisualStyleBackColor = True
    AddHandler Me.btnReset.Click, AddressOf Me.BtnResetClick
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.Location = New System.Drawing.Point(169, 287)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(103, 24)
    Me.btnCancel.TabIndex = 64
    Me.btnCancel.Text = "cancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    AddHandler Me.btnCancel.Click, AddressOf Me.BtnCancelClick
    '
    'groupBox1
    '
    Me.groupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.groupBox1.Controls.Add(Me.PanelHotspotColor)
    Me.groupBox1.Controls.Add(Me.txtHSImage)
    Me.groupBox1.Controls.Add(Me.Label2)
    Me.groupBox1.Controls.Add(Me.btnSelectHSImage)
    Me.groupBox1.Controls.Add(Me.txtHTMLTemplateIVPPro)
    Me.groupBox1.Controls.Add(Me.Label47)
    Me.groupBox1.Controls.Add(Me.btnSelecttxtHTMLTemplateIVPPro)
    Me.groupBox1.Controls.Add(Me.Label46)
    Me.groupBox1.Controls.Add(Me.btnSelecttxtHTMLTemplateIVP)
    Me.groupBox1.Controls.Add(Me.txtHTMLTemplateIVP)
    Me.groupBox1.Controls.Add(Me.Label42)
    Me.groupBox1.Controls.Add(Me.txtPurePlayerProPlugin)
    Me.groupBox1.Controls.Add(Me.btnLoadIVUFile)
    Me.groupBox1.Controls.Add(Me.txtIVUFile)
    Me.groupBox1.Controls.Add(Me.txtMapHSImageIVP)
    Me.groupBox1.Controls.Add(Me.Label29)
    Me.groupBox1.Controls.Add(Me.btnCopyIVPResources)
    Me.groupBox1.Controls.Add(Me.txtPurePlayerPlugin)
    Me.groupBox1.Controls.Add(Me.Label18)
    Me.groupBox1.Controls.Add(Me.btnSelectPurePlayer)
    Me.groupBox1.Controls.Add(Me.Label34)
    Me.groupBox1.Controls.Add(Me.btnMapHSImageIVP)
    Me.groupBox1.Controls.Add(Me.Label35)
    Me.groupBox1.Controls.Add(Me.Label32)
    Me.groupBox1.Controls.Add(Me.btnCopyIVPProResources)
    Me.groupBox1.Controls.Add(Me.CheckBox1)
    Me.groupBox1.Controls.Add(Me.btnSelectPurePlayerPro)
    Me.groupBox1.Controls.Add(Me.chkApplyIVU)
    Me.groupBox1.Controls.Add(Me.PanelHSIVPColor)
    Me.groupBox1.Location = New System.Drawing.Point(3, 2)
    Me.groupBox1.Name = "groupBox1"
    Me.groupBox1.Size = New System.Drawing.Size(487, 269)
    Me.groupBox1.TabIndex = 67
    Me.groupBox1.TabStop = False
    Me.groupBox1.Text = "PurePlayer/Pro"
    '
    'PanelHotspotColor
    '
    Me.PanelHotspotColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PanelHotspotColor.BackColor = System.Drawing.Color.OrangeRed
    Me.PanelHotspotColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.PanelHotspotColor.Location = New System.Drawing.Point(359, 80)
    Me.PanelHotspotColor.Name = "PanelHotspotColor"
    Me.PanelHotspotColor.Size = New System.Drawing.Size(36, 20)
    Me.PanelHotspotColor.TabIndex = 129
    Me.toolTip1.SetToolTip(Me.PanelHotspotColor, "Color for hotspot image")
    AddHandler Me.PanelHotspotColor.Click, AddressOf Me.PanelColor_Click
    '
    'txtHSImage
    '
    Me.txtHSImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtHSImage.Location = New System.Drawing.Point(127, 80)
    Me.txtHSImage.Name = "txtHSImage"
    Me.txtHSImage.Size = New System.Drawing.Size(234, 20)
    Me.txtHSImage.TabIndex = 126
    Me.toolTip1.SetToolTip(Me.txtHSImage, "Image to be used for point hotspots")
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(9, 81)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(100, 19)
    Me.Label2.TabIndex = 128
    Me.Label2.Text = "Image for hotspot:"
    '
    'btnSelectHSImage
    '
    Me.btnSelectHSImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSelectHSImage.Image = CType(resources.GetObject("btnSelectHSImage.Image"), System.Drawing.Image)
    Me.btnSelectHSImage.Location = New System.Drawing.Point(400, 80)
    Me.btnSelectHSImage.Name = "btnSelectHSImage"
    Me.btnSelectHSImage.Size = New System.Drawing.Size(27, 21)
    Me.btnSelectHSImage.TabIndex = 127
    Me.toolTip1.SetToolTip(Me.btnSelectHSImage, "Select image file")
    AddHandler Me.btnSelectHSImage.Click, AddressOf Me.BtnSelectHSImageClick
    '
    'txtHTMLTemplateIVPPro
    '
    Me.txtHTMLTemplateIVPPro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtHTMLTemplateIVPPro.Location = New System.Drawing.Point(127, 236)
    Me.txtHTMLTemplateIVPPro.Name = "txtHTMLTemplateIVPPro"
    Me.txtHTMLTemplateIVPPro.Size = New System.Drawing.Size(268, 20)
    Me.txtHTMLTemplateIVPPro.TabIndex = 124
    Me.txtHTMLTemplateIVPPro.Visible = False
    '
    'Label47
    '
    Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label47.Location = New System.Drawing.Point(44, 239)
    Me.Label47.Name = "Label47"
    Me.Label47.Size = New System.Drawing.Size(85, 15)
    Me.Label47.TabIndex = 125
    Me.Label47.Text = "PurePlayerPro:"
    Me.Label47.Visible = False
    '
    'btnSelecttxtHTMLTemplateIVPPro
    '
    Me.btnSelecttxtHTMLTemplateIVPPro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSelecttxtHTMLTemplateIVPPro.Image = CType(resources.GetObject("btnSelecttxtHTMLTemplateIVPPro.Image"), System.Drawing.Image)
    Me.btnSelecttxtHTMLTemplateIVPPro.Location = New System.Drawing.Point(401, 236)
    Me.btnSelecttxtHTMLTemplateIVPPro.Name = "btnSelecttxtHTMLTemplateIVPPro"
    Me.btnSelecttxtHTMLTemplateIVPPro.Size = New System.Drawing.Size(27, 20)
    Me.btnSelecttxtHTMLTemplateIVPPro.TabIndex = 123
    Me.btnSelecttxtHTMLTemplateIVPPro.Visible = False
    AddHandler Me.btnSelecttxtHTMLTemplateIVPPro.Click, AddressOf Me.btnSelecttxtHTMLTemplateIVPPro_Click
    '
    'Label46
    '
    Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label46.Location = New System.Drawing.Point(44, 218)
    Me.Label46.Name = "Label46"
    Me.Label46.Size = New System.Drawing.Size(71, 15)
    Me.Label46.TabIndex = 122
    Me.Label46.Text = "PurePlayer:"
    Me.Label46.Visible = False
    '
    'btnSelecttxtHTMLTemplateIVP
    '
    Me.btnSelecttxtHTMLTemplateIVP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSelecttxtHTMLTemplateIVP.Image = CType(resources.GetObject("btnSelecttxtHTMLTemplateIVP.Image"), System.Drawing.Image)
    Me.btnSelecttxtHTMLTemplateIVP.Location = New System.Drawing.Point(401, 215)
    Me.btnSelecttxtHTMLTemplateIVP.Name = "btnSelecttxtHTMLTemplateIVP"
    Me.btnSelecttxtHTMLTemplateIVP.Size = New System.Drawing.Size(27, 20)
    Me.btnSelecttxtHTMLTemplateIVP.TabIndex = 119
    Me.btnSelecttxtHTMLTemplateIVP.Visible = False
    AddHandler Me.btnSelecttxtHTMLTemplateIVP.Click, AddressOf Me.btnSelecttxtHTMLTemplateIVP_Click
    '
    'txtHTMLTemplateIVP
    '
    Me.txtHTMLTemplateIVP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtHTMLTemplateIVP.Location = New System.Drawing.Point(127, 215)
    Me.txtHTMLTemplateIVP.Name = "txtHTMLTemplateIVP"
    Me.txtHTMLTemplateIVP.Size = New System.Drawing.Size(268, 20)
    Me.txtHTMLTemplateIVP.TabIndex = 120
    Me.txtHTMLTemplateIVP.Visible = False
    '
    'Label42
    '
    Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label42.Location = New System.Drawing.Point(9, 199)
    Me.Label42.Name = "Label42"
    Me.Label42.Size = New System.Drawing.Size(100, 15)
    Me.Label42.TabIndex = 121
    Me.Label42.Text = "HTML template:"
    Me.Label42.Visible = False
    '
    'txtPurePlayerProPlugin
    '
    Me.txtPurePlayerProPlugin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtPurePlayerProPlugin.Location = New System.Drawing.Point(127, 47)
    Me.txtPurePlayerProPlugin.Name = "txtPurePlayerProPlugin"
    Me.txtPurePlayerProPlugin.Size = New System.Drawing.Size(268, 20)
    Me.txtPurePlayerProPlugin.TabIndex = 109
    '
    'btnLoadIVUFile
    '
    Me.btnLoadIVUFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnLoadIVUFile.Image = CType(resources.GetObject("btnLoadIVUFile.Image"), System.Drawing.Image)
    Me.btnLoadIVUFile.Location = New System.Drawing.Point(400, 113)
    Me.btnLoadIVUFile.Name = "btnLoadIVUFile"
    Me.btnLoadIVUFile.Size = New System.Drawing.Size(27, 20)
    Me.btnLoadIVUFile.TabIndex = 105
    AddHandler Me.btnLoadIVUFile.Click, AddressOf Me.btnLoadIVUFile_Click
    '
    'txtIVUFile
    '
    Me.txtIVUFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtIVUFile.Location = New System.Drawing.Point(127, 113)
    Me.txtIVUFile.Name = "txtIVUFile"
    Me.txtIVUFile.Size = New System.Drawing.Size(268, 20)
    Me.txtIVUFile.TabIndex = 106
    '
    'txtMapHSImageIVP
    '
    Me.txtMapHSImageIVP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtMapHSImageIVP.Location = New System.Drawing.Point(127, 157)
    Me.txtMapHSImageIVP.Name = "txtMapHSImageIVP"
    Me.txtMapHSImageIVP.Size = New System.Drawing.Size(234, 20)
    Me.txtMapHSImageIVP.TabIndex = 113
    Me.toolTip1.SetToolTip(Me.txtMapHSImageIVP, "Image must consist of base/hover/pressed image")
    '
    'Label29
    '
    Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label29.Location = New System.Drawing.Point(9, 113)
    Me.Label29.Name = "Label29"
    Me.Label29.Size = New System.Drawing.Size(96, 16)
    Me.Label29.TabIndex = 107
    Me.Label29.Text = "GUI (*.ivu/*.xml):"
    '
    'btnCopyIVPResources
    '
    Me.btnCopyIVPResources.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCopyIVPResources.Image = CType(resources.GetObject("btnCopyIVPResources.Image"), System.Drawing.Image)
    Me.btnCopyIVPResources.Location = New System.Drawing.Point(432, 23)
    Me.btnCopyIVPResources.Name = "btnCopyIVPResources"
    Me.btnCopyIVPResources.Size = New System.Drawing.Size(27, 20)
    Me.btnCopyIVPResources.TabIndex = 104
    Me.toolTip1.SetToolTip(Me.btnCopyIVPResources, "Copy all files in resource folder to basedir. Existing files will be overwritten" & _
            ".")
    AddHandler Me.btnCopyIVPResources.Click, AddressOf Me.btnCopyIVPResources_Click
    '
    'txtPurePlayerPlugin
    '
    Me.txtPurePlayerPlugin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtPurePlayerPlugin.Location = New System.Drawing.Point(127, 23)
    Me.txtPurePlayerPlugin.Name = "txtPurePlayerPlugin"
    Me.txtPurePlayerPlugin.Size = New System.Drawing.Size(268, 20)
    Me.txtPurePlayerPlugin.TabIndex = 101
    Me.toolTip1.SetToolTip(Me.txtPurePlayerPlugin, "Folder with resource files for IVP." & vbCrLf & "Must at least contain PurePlayer.jar." & vbCrLf & "May contain hotspot images. " & vbCrLf & "Content will be copied automatically to basedir.")
    '
    'Label18
    '
    Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label18.Location = New System.Drawing.Point(9, 23)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.Size(111, 20)
    Me.Label18.TabIndex = 103
    Me.Label18.Text = "PurePlayer resource:"
    '
    'btnSelectPurePlayer
    '
    Me.btnSelectPurePlayer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSelectPurePlayer.Image = CType(resources.GetObject("btnSelectPurePlayer.Image"), System.Drawing.Image)
    Me.btnSelectPurePlayer.Location = New System.Drawing.Point(400, 23)
    Me.btnSelectPurePlayer.Name = "btnSelectPurePlayer"
    Me.btnSelectPurePlayer.Size = New System.Drawing.Size(27, 20)
    Me.btnSelectPurePlayer.TabIndex = 102
    Me.toolTip1.SetToolTip(Me.btnSelectPurePlayer, "Select resource folder")
    AddHandler Me.btnSelectPurePlayer.Click, AddressOf Me.btnSelectPurePlayer_Click
    '
    'Label34
    '
    Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label34.Location = New System.Drawing.Point(9, 157)
    Me.Label34.Name = "Label34"
    Me.Label34.Size = New System.Drawing.Size(113, 18)
    Me.Label34.TabIndex = 115
    Me.Label34.Text = "base/hover/pressed:"
    '
    'btnMapHSImageIVP
    '
    Me.btnMapHSImageIVP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnMapHSImageIVP.Image = CType(resources.GetObject("btnMapHSImageIVP.Image"), System.Drawing.Image)
    Me.btnMapHSImageIVP.Location = New System.Drawing.Point(400, 157)
    Me.btnMapHSImageIVP.Name = "btnMapHSImageIVP"
    Me.btnMapHSImageIVP.Size = New System.Drawing.Size(27, 20)
    Me.btnMapHSImageIVP.TabIndex = 114
    AddHandler Me.btnMapHSImageIVP.Click, AddressOf Me.btnMapHSImageIVP_Click
    '
    'Label35
    '
    Me.Label35.Location = New System.Drawing.Point(9, 141)
    Me.Label35.Name = "Label35"
    Me.Label35.Size = New System.Drawing.Size(183, 19)
    Me.Label35.TabIndex = 116
    Me.Label35.Text = "Hotspot images for map/floorplan"
    '
    'Label32
    '
    Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label32.Location = New System.Drawing.Point(9, 47)
    Me.Label32.Name = "Label32"
    Me.Label32.Size = New System.Drawing.Size(128, 20)
    Me.Label32.TabIndex = 111
    Me.Label32.Text = "PurePlayerPro resource:"
    '
    'btnCopyIVPProResources
    '
    Me.btnCopyIVPProResources.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCopyIVPProResources.Image = CType(resources.GetObject("btnCopyIVPProResources.Image"), System.Drawing.Image)
    Me.btnCopyIVPProResources.Location = New System.Drawing.Point(432, 47)
    Me.btnCopyIVPProResources.Name = "btnCopyIVPProResources"
    Me.btnCopyIVPProResources.Size = New System.Drawing.Size(27, 20)
    Me.btnCopyIVPProResources.TabIndex = 112
    Me.toolTip1.SetToolTip(Me.btnCopyIVPProResources, "Copy all files in resource folder to basedir. Existing files will be overwritten" & _
            ".")
    AddHandler Me.btnCopyIVPProResources.Click, AddressOf Me.btnCopyIVPProResources_Click
    '
    'CheckBox1
    '
    Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.CheckBox1.CausesValidation = False
    Me.CheckBox1.Checked = True
    Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
    Me.CheckBox1.Enabled = False
    Me.CheckBox1.Location = New System.Drawing.Point(437, 159)
    Me.CheckBox1.Name = "CheckBox1"
    Me.CheckBox1.Size = New System.Drawing.Size(16, 17)
    Me.CheckBox1.TabIndex = 117
    Me.CheckBox1.TabStop = False
    Me.CheckBox1.Visible = False
    '
    'btnSelectPurePlayerPro
    '
    Me.btnSelectPurePlayerPro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSelectPurePlayerPro.Image = CType(resources.GetObject("btnSelectPurePlayerPro.Image"), System.Drawing.Image)
    Me.btnSelectPurePlayerPro.Location = New System.Drawing.Point(400, 47)
    Me.btnSelectPurePlayerPro.Name = "btnSelectPurePlayerPro"
    Me.btnSelectPurePlayerPro.Size = New System.Drawing.Size(27, 20)
    Me.btnSelectPurePlayerPro.TabIndex = 110
    Me.toolTip1.SetToolTip(Me.btnSelectPurePlayerPro, "Select resource folder")
    AddHandler Me.btnSelectPurePlayerPro.Click, AddressOf Me.btnSelectPurePlayerPro_Click
    '
    'chkApplyIVU
    '
    Me.chkApplyIVU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.chkApplyIVU.Checked = True
    Me.chkApplyIVU.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkApplyIVU.Location = New System.Drawing.Point(437, 115)
    Me.chkApplyIVU.Name = "chkApplyIVU"
    Me.chkApplyIVU.Size = New System.Drawing.Size(16, 17)
    Me.chkApplyIVU.TabIndex = 108
    '
    'PanelHSIVPColor
    '
    Me.PanelHSIVPColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PanelHSIVPColor.BackColor = System.Drawing.Color.OrangeRed
    Me.PanelHSIVPColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.PanelHSIVPColor.Location = New System.Drawing.Point(359, 157)
    Me.PanelHSIVPColor.Name = "PanelHSIVPColor"
    Me.PanelHSIVPColor.Size = New System.Drawing.Size(36, 20)
    Me.PanelHSIVPColor.TabIndex = 118
    Me.PanelHSIVPColor.Visible = False
    AddHandler Me.PanelHSIVPColor.Click, AddressOf Me.PanelColor_Click
    '
    'openFileDialog1
    '
    Me.openFileDialog1.FileName = "openFileDialog1"
    '
    'frmSettingsIVP
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(494, 315)
    Me.Controls.Add(Me.groupBox1)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.btnReset)
    Me.Controls.Add(Me.btnCancel)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(500, 340)
    Me.Name = "frmSettingsIVP"
    Me.Text = "JATC - settings for PurePlayer/Pro output"
    AddHandler Me.Click, AddressOf Me.btnSelecttxtHTMLTemplateIVP_Click
    Me.groupBox1.ResumeLayout(False)
    Me.groupBox1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
	Friend btnSelectPurePlayerPro As System.Windows.Forms.Button
	Friend CheckBox1 As System.Windows.Forms.CheckBox
	Friend btnCopyIVPProResources As System.Windows.Forms.Button
	
Private colorDialog1 As System.Windows.Forms.ColorDialog
Private folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
Private toolTip1 As System.Windows.Forms.ToolTip
Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
Friend PanelHSIVPColor As System.Windows.Forms.Panel
	Friend chkApplyIVU As System.Windows.Forms.CheckBox
	Friend btnSelectPurePlayer As System.Windows.Forms.Button
	Friend Label18 As System.Windows.Forms.Label
Friend Label32 As System.Windows.Forms.Label
Friend Label35 As System.Windows.Forms.Label
Friend btnMapHSImageIVP As System.Windows.Forms.Button
Friend Label34 As System.Windows.Forms.Label
Friend btnCopyIVPResources As System.Windows.Forms.Button
Friend Label29 As System.Windows.Forms.Label
Friend txtMapHSImageIVP As System.Windows.Forms.TextBox
	Friend txtIVUFile As System.Windows.Forms.TextBox
	Friend btnLoadIVUFile As System.Windows.Forms.Button
	Friend txtPurePlayerPlugin As System.Windows.Forms.TextBox
	Friend Label42 As System.Windows.Forms.Label
	Friend txtHTMLTemplateIVP As System.Windows.Forms.TextBox
	Friend btnSelecttxtHTMLTemplateIVP As System.Windows.Forms.Button
	Friend Label46 As System.Windows.Forms.Label
	Friend btnSelecttxtHTMLTemplateIVPPro As System.Windows.Forms.Button
	Friend Label47 As System.Windows.Forms.Label
	Friend txtHTMLTemplateIVPPro As System.Windows.Forms.TextBox
	Friend txtPurePlayerProPlugin As System.Windows.Forms.TextBox
	
	Private groupBox1 As System.Windows.Forms.GroupBox
	Private btnCancel As System.Windows.Forms.Button
	Private btnReset As System.Windows.Forms.Button
	Private btnOK As System.Windows.Forms.Button
	
End Class
