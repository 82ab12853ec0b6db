Partial Class frmJATCMain
	Inherits System.Windows.Forms.Form

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJATCMain))
        Me.txlCoords = New System.Windows.Forms.Label
        Me.btnZoomIn = New System.Windows.Forms.Button
        Me.btnZoomOut = New System.Windows.Forms.Button
        Me.tolPan = New System.Windows.Forms.RadioButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabMain = New System.Windows.Forms.TabPage
        Me.txlTitel = New System.Windows.Forms.TextBox
        Me.picBox_Logo = New System.Windows.Forms.PictureBox
        Me.txlScreen_Width = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txlScreen_Height = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txlBaseDir = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txlStartseite = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnBasedir = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.AxWebBrowser_Prv = New AxSHDocVw.AxWebBrowser
        Me.radPurePlayer = New System.Windows.Forms.RadioButton
        Me.radFPP = New System.Windows.Forms.RadioButton
        Me.radPTviewer = New System.Windows.Forms.RadioButton
        Me.radSPIV = New System.Windows.Forms.RadioButton
        Me.radPurePlayerPro = New System.Windows.Forms.RadioButton
        Me.btnMakeTour = New System.Windows.Forms.Button
        Me.TabPano = New System.Windows.Forms.TabPage
        Me.pBoxPanTiltHelp = New System.Windows.Forms.PictureBox
        Me.btnNew = New System.Windows.Forms.Button
        Me.CtrlPanoDisplay = New ctrlPanoDisplay
        Me.TabControlPano = New System.Windows.Forms.TabControl
        Me.TabPanoPano = New System.Windows.Forms.TabPage
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.btnCalcVFOV = New System.Windows.Forms.Button
        Me.txtVFOV = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkLoadFirst = New System.Windows.Forms.CheckBox
        Me.radCylindrical = New System.Windows.Forms.RadioButton
        Me.txlPanoTitel = New System.Windows.Forms.TextBox
        Me.radEquirect = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCompassDeclination = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.chkAutoMovement = New System.Windows.Forms.CheckBox
        Me.gbxAutoMove = New System.Windows.Forms.GroupBox
        Me.txlMoveAmount = New System.Windows.Forms.TextBox
        Me.cbxMoveDir = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txlmaxFOV = New System.Windows.Forms.TextBox
        Me.txlminFOV = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txlFOV = New System.Windows.Forms.TextBox
        Me.txlCameraTilt = New System.Windows.Forms.TextBox
        Me.txlCameraPan = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabPanoHS = New System.Windows.Forms.TabPage
        Me.groupBox3 = New System.Windows.Forms.GroupBox
        Me.txtSoundAmbient = New System.Windows.Forms.TextBox
        Me.label57 = New System.Windows.Forms.Label
        Me.txtSoundFile = New System.Windows.Forms.TextBox
        Me.chkIsDirectionalSound = New System.Windows.Forms.CheckBox
        Me.chkIsSoundHotspot = New System.Windows.Forms.CheckBox
        Me.btnSelectSoundFile = New System.Windows.Forms.Button
        Me.txtSoundRadius = New System.Windows.Forms.TextBox
        Me.txtSoundVolume = New System.Windows.Forms.TextBox
        Me.label54 = New System.Windows.Forms.Label
        Me.label56 = New System.Windows.Forms.Label
        Me.panelPressedColor = New System.Windows.Forms.Panel
        Me.PicBoxHSImagePressed = New System.Windows.Forms.PictureBox
        Me.panelHoverColor = New System.Windows.Forms.Panel
        Me.PicBoxHSImageHover = New System.Windows.Forms.PictureBox
        Me.panelBaseColor = New System.Windows.Forms.Panel
        Me.PicBoxHSImageBase = New System.Windows.Forms.PictureBox
        Me.label44 = New System.Windows.Forms.Label
        Me.label43 = New System.Windows.Forms.Label
        Me.label42 = New System.Windows.Forms.Label
        Me.txtHSPan = New System.Windows.Forms.TextBox
        Me.txtHSSize = New System.Windows.Forms.TextBox
        Me.txtHSTilt = New System.Windows.Forms.TextBox
        Me.lblHSSize = New System.Windows.Forms.Label
        Me.lblHSTilt = New System.Windows.Forms.Label
        Me.lblHSPan = New System.Windows.Forms.Label
        Me.chkHSImageDefaults = New System.Windows.Forms.CheckBox
        Me.txlLinkHTMLDest = New System.Windows.Forms.TextBox
        Me.txlHSTitel = New System.Windows.Forms.TextBox
        Me.cbxCurrentHotspot = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cbxLinkDestPano = New System.Windows.Forms.ComboBox
        Me.radLinkToHTML = New System.Windows.Forms.RadioButton
        Me.radLinkToPano = New System.Windows.Forms.RadioButton
        Me.Label23 = New System.Windows.Forms.Label
        Me.txlHSLinkTarget = New System.Windows.Forms.TextBox
        Me.TabPanoMap = New System.Windows.Forms.TabPage
        Me.txtMapAlphaValue = New System.Windows.Forms.TextBox
        Me.label53 = New System.Windows.Forms.Label
        Me.btnMakeAutoHotspots = New System.Windows.Forms.Button
        Me.gBoxMapPos = New System.Windows.Forms.GroupBox
        Me.txtPTVViewer_Width = New System.Windows.Forms.TextBox
        Me.txtPTVViewer_Left = New System.Windows.Forms.TextBox
        Me.txtMapPosIVP_X = New System.Windows.Forms.TextBox
        Me.txtPTVViewer_Height = New System.Windows.Forms.TextBox
        Me.txtPTVViewer_Top = New System.Windows.Forms.TextBox
        Me.label34 = New System.Windows.Forms.Label
        Me.txtMapPosIVP_Y = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.radRightBottom = New System.Windows.Forms.RadioButton
        Me.radCenterBottom = New System.Windows.Forms.RadioButton
        Me.radLeftBottom = New System.Windows.Forms.RadioButton
        Me.radRightCenter = New System.Windows.Forms.RadioButton
        Me.radCenterCenter = New System.Windows.Forms.RadioButton
        Me.radLeftCenter = New System.Windows.Forms.RadioButton
        Me.radRightTop = New System.Windows.Forms.RadioButton
        Me.radCenterTop = New System.Windows.Forms.RadioButton
        Me.label41 = New System.Windows.Forms.Label
        Me.radLeftTop = New System.Windows.Forms.RadioButton
        Me.label32 = New System.Windows.Forms.Label
        Me.label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.label29 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.gBoxDeclination = New System.Windows.Forms.GroupBox
        Me.CtrlBearing = New ctrlRotaryKnob
        Me.cbxHSMap = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtDeclination = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.chkUIControl4Map = New System.Windows.Forms.CheckBox
        Me.TabPanoADR = New System.Windows.Forms.TabPage
        Me.txtADRStepIncrease = New System.Windows.Forms.TextBox
        Me.txtADRMaxStep = New System.Windows.Forms.TextBox
        Me.txtADRMax = New System.Windows.Forms.TextBox
        Me.cbxADRDistribution = New System.Windows.Forms.ComboBox
        Me.cbxADRSpots = New System.Windows.Forms.ComboBox
        Me.label26 = New System.Windows.Forms.Label
        Me.label24 = New System.Windows.Forms.Label
        Me.label25 = New System.Windows.Forms.Label
        Me.label22 = New System.Windows.Forms.Label
        Me.label21 = New System.Windows.Forms.Label
        Me.label18 = New System.Windows.Forms.Label
        Me.label14 = New System.Windows.Forms.Label
        Me.btnADRBlurMean = New System.Windows.Forms.Button
        Me.btnADRBlurGauss = New System.Windows.Forms.Button
        Me.btnADRMaskReset = New System.Windows.Forms.Button
        Me.txtADRMin = New System.Windows.Forms.TextBox
        Me.label15 = New System.Windows.Forms.Label
        Me.tBarContrast = New System.Windows.Forms.TrackBar
        Me.PicBoxADRMask = New System.Windows.Forms.PictureBox
        Me.chkAutoBlendMask = New System.Windows.Forms.CheckBox
        Me.btnADRSaveBlendMask = New System.Windows.Forms.Button
        Me.btnADRLoadMaskImage = New System.Windows.Forms.Button
        Me.btnADRLoadDarkImage = New System.Windows.Forms.Button
        Me.PicBoxADRDarkImage = New System.Windows.Forms.PictureBox
        Me.label13 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.chkApplyADR = New System.Windows.Forms.CheckBox
        Me.tolDrawPoly = New System.Windows.Forms.RadioButton
        Me.tolDrawPoint = New System.Windows.Forms.RadioButton
        Me.tolDrawRect = New System.Windows.Forms.RadioButton
        Me.btnDel = New System.Windows.Forms.Button
        Me.TabNadirLayer = New System.Windows.Forms.TabPage
        Me.btnRemoveCapImage = New System.Windows.Forms.Button
        Me.btnLoadCapImage = New System.Windows.Forms.Button
        Me.PicBoxCap = New System.Windows.Forms.PictureBox
        Me.chkGlobalCapImage = New System.Windows.Forms.CheckBox
        Me.gBoxNadirCap = New System.Windows.Forms.GroupBox
        Me.cbxLinkNadirPano = New System.Windows.Forms.ComboBox
        Me.txtLinkNadirHTML = New System.Windows.Forms.TextBox
        Me.radNadirLinkToHTML = New System.Windows.Forms.RadioButton
        Me.radNadirLinkToPano = New System.Windows.Forms.RadioButton
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtNadirSize = New System.Windows.Forms.TextBox
        Me.txtNadirTilt = New System.Windows.Forms.TextBox
        Me.txtNadirPan = New System.Windows.Forms.TextBox
        Me.txtNadirRoll = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.chkKeepOriented = New System.Windows.Forms.CheckBox
        Me.TabThumbGallery = New System.Windows.Forms.TabPage
        Me.cbxGalleryPosition = New System.Windows.Forms.ComboBox
        Me.txtNavRightImage = New System.Windows.Forms.TextBox
        Me.label52 = New System.Windows.Forms.Label
        Me.txtNavLeftImage = New System.Windows.Forms.TextBox
        Me.btnNavRightImage = New System.Windows.Forms.Button
        Me.label51 = New System.Windows.Forms.Label
        Me.btnNavLeftImage = New System.Windows.Forms.Button
        Me.txtFontName = New System.Windows.Forms.TextBox
        Me.txtAlpha = New System.Windows.Forms.TextBox
        Me.PanelTextColor = New System.Windows.Forms.Panel
        Me.PanelColor = New System.Windows.Forms.Panel
        Me.label45 = New System.Windows.Forms.Label
        Me.txtGalleryHeight = New System.Windows.Forms.TextBox
        Me.label46 = New System.Windows.Forms.Label
        Me.label47 = New System.Windows.Forms.Label
        Me.label48 = New System.Windows.Forms.Label
        Me.label49 = New System.Windows.Forms.Label
        Me.label50 = New System.Windows.Forms.Label
        Me.chkCreateThumbGallery = New System.Windows.Forms.CheckBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.PanelPanolist = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.newTourToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.openTourToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.saveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.saveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.exitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.makeADonationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.settingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_OutputIndependent = New System.Windows.Forms.ToolStripMenuItem
        Me.sPiVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.purePlayerProToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PTViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.flashPanoramaPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.thumbGalleryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.helpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.contextHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.helpToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.aboutJATCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.helpProvider1 = New System.Windows.Forms.HelpProvider
        Me.tbxMessage = New System.Windows.Forms.TextBox
        Me.TabControl1.SuspendLayout()
        Me.TabMain.SuspendLayout()
        CType(Me.picBox_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.AxWebBrowser_Prv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPano.SuspendLayout()
        CType(Me.pBoxPanTiltHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPano.SuspendLayout()
        Me.TabPanoPano.SuspendLayout()
        Me.gbxAutoMove.SuspendLayout()
        Me.TabPanoHS.SuspendLayout()
        CType(Me.PicBoxHSImagePressed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxHSImageHover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxHSImageBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPanoMap.SuspendLayout()
        Me.gBoxMapPos.SuspendLayout()
        Me.gBoxDeclination.SuspendLayout()
        Me.TabPanoADR.SuspendLayout()
        CType(Me.tBarContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxADRMask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxADRDarkImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabNadirLayer.SuspendLayout()
        CType(Me.PicBoxCap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gBoxNadirCap.SuspendLayout()
        Me.TabThumbGallery.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.menuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txlCoords
        '
        Me.txlCoords.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txlCoords.BackColor = System.Drawing.Color.Transparent
        Me.txlCoords.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlCoords.Location = New System.Drawing.Point(253, 241)
        Me.txlCoords.Name = "txlCoords"
        Me.txlCoords.Size = New System.Drawing.Size(237, 16)
        Me.txlCoords.TabIndex = 4
        '
        'btnZoomIn
        '
        Me.btnZoomIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZoomIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZoomIn.Image = CType(resources.GetObject("btnZoomIn.Image"), System.Drawing.Image)
        Me.btnZoomIn.Location = New System.Drawing.Point(451, 4)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(36, 27)
        Me.btnZoomIn.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnZoomIn, "Zoom in (Shift)")
        '
        'btnZoomOut
        '
        Me.btnZoomOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZoomOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZoomOut.Image = CType(resources.GetObject("btnZoomOut.Image"), System.Drawing.Image)
        Me.btnZoomOut.Location = New System.Drawing.Point(451, 31)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(36, 27)
        Me.btnZoomOut.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnZoomOut, "Zoom out (Strg)")
        '
        'tolPan
        '
        Me.tolPan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tolPan.Appearance = System.Windows.Forms.Appearance.Button
        Me.tolPan.Cursor = System.Windows.Forms.Cursors.Default
        Me.tolPan.Image = CType(resources.GetObject("tolPan.Image"), System.Drawing.Image)
        Me.tolPan.Location = New System.Drawing.Point(451, 59)
        Me.tolPan.Name = "tolPan"
        Me.tolPan.Size = New System.Drawing.Size(36, 27)
        Me.tolPan.TabIndex = 9
        Me.tolPan.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabMain)
        Me.TabControl1.Controls.Add(Me.TabPano)
        Me.TabControl1.Controls.Add(Me.TabNadirLayer)
        Me.TabControl1.Controls.Add(Me.TabThumbGallery)
        Me.helpProvider1.SetHelpKeyword(Me.TabControl1, "30")
        Me.helpProvider1.SetHelpNavigator(Me.TabControl1, System.Windows.Forms.HelpNavigator.TopicId)
        Me.helpProvider1.SetHelpString(Me.TabControl1, "30")
        Me.TabControl1.Location = New System.Drawing.Point(0, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.helpProvider1.SetShowHelp(Me.TabControl1, True)
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(501, 486)
        Me.TabControl1.TabIndex = 11
        AddHandler Me.TabControl1.KeyDown, AddressOf Me.TabControl1KeyDown
        AddHandler Me.TabControl1.KeyUp, AddressOf Me.TabControl1KeyUp
        '
        'TabMain
        '
        Me.TabMain.Controls.Add(Me.txlTitel)
        Me.TabMain.Controls.Add(Me.picBox_Logo)
        Me.TabMain.Controls.Add(Me.txlScreen_Width)
        Me.TabMain.Controls.Add(Me.Label10)
        Me.TabMain.Controls.Add(Me.txlScreen_Height)
        Me.TabMain.Controls.Add(Me.Label9)
        Me.TabMain.Controls.Add(Me.txlBaseDir)
        Me.TabMain.Controls.Add(Me.Label8)
        Me.TabMain.Controls.Add(Me.txlStartseite)
        Me.TabMain.Controls.Add(Me.Label5)
        Me.TabMain.Controls.Add(Me.Label6)
        Me.TabMain.Controls.Add(Me.btnBasedir)
        Me.TabMain.Controls.Add(Me.GroupBox2)
        Me.TabMain.Controls.Add(Me.radPurePlayer)
        Me.TabMain.Controls.Add(Me.radFPP)
        Me.TabMain.Controls.Add(Me.radPTviewer)
        Me.TabMain.Controls.Add(Me.radSPIV)
        Me.TabMain.Controls.Add(Me.radPurePlayerPro)
        Me.TabMain.Controls.Add(Me.btnMakeTour)
        Me.TabMain.Location = New System.Drawing.Point(4, 22)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.Size = New System.Drawing.Size(493, 460)
        Me.TabMain.TabIndex = 0
        Me.TabMain.Text = "Tour"
        Me.TabMain.UseVisualStyleBackColor = True
        '
        'txlTitel
        '
        Me.txlTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.helpProvider1.SetHelpKeyword(Me.txlTitel, "290")
        Me.helpProvider1.SetHelpNavigator(Me.txlTitel, System.Windows.Forms.HelpNavigator.TopicId)
        Me.txlTitel.Location = New System.Drawing.Point(70, 31)
        Me.txlTitel.Name = "txlTitel"
        Me.helpProvider1.SetShowHelp(Me.txlTitel, True)
        Me.txlTitel.Size = New System.Drawing.Size(333, 20)
        Me.txlTitel.TabIndex = 11
        Me.txlTitel.Text = "Maintitle"
        AddHandler Me.txlTitel.Leave, AddressOf Me.txlTitel_Leave
        '
        'picBox_Logo
        '
        Me.picBox_Logo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picBox_Logo.Image = CType(resources.GetObject("picBox_Logo.Image"), System.Drawing.Image)
        Me.picBox_Logo.Location = New System.Drawing.Point(410, 32)
        Me.picBox_Logo.Name = "picBox_Logo"
        Me.picBox_Logo.Size = New System.Drawing.Size(80, 81)
        Me.picBox_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBox_Logo.TabIndex = 43
        Me.picBox_Logo.TabStop = False
        AddHandler Me.picBox_Logo.MouseHover, AddressOf Me.picBox_Logo_MouseHover
        '
        'txlScreen_Width
        '
        Me.txlScreen_Width.Location = New System.Drawing.Point(70, 97)
        Me.txlScreen_Width.Name = "txlScreen_Width"
        Me.txlScreen_Width.Size = New System.Drawing.Size(33, 20)
        Me.txlScreen_Width.TabIndex = 13
        Me.txlScreen_Width.Text = "100%"
        AddHandler Me.txlScreen_Width.Leave, AddressOf Me.txlScreen_Width_Leave
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(105, 97)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(11, 20)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "x"
        '
        'txlScreen_Height
        '
        Me.txlScreen_Height.Location = New System.Drawing.Point(118, 97)
        Me.txlScreen_Height.Name = "txlScreen_Height"
        Me.txlScreen_Height.Size = New System.Drawing.Size(34, 20)
        Me.txlScreen_Height.TabIndex = 19
        Me.txlScreen_Height.Text = "100%"
        AddHandler Me.txlScreen_Height.Leave, AddressOf Me.txlScreen_Height_Leave
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(7, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 18)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Basedir"
        '
        'txlBaseDir
        '
        Me.txlBaseDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txlBaseDir.Location = New System.Drawing.Point(70, 53)
        Me.txlBaseDir.Name = "txlBaseDir"
        Me.txlBaseDir.ReadOnly = True
        Me.txlBaseDir.Size = New System.Drawing.Size(300, 20)
        Me.txlBaseDir.TabIndex = 17
        Me.txlBaseDir.Text = "TextBox4"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(7, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 20)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Mainpage"
        '
        'txlStartseite
        '
        Me.txlStartseite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txlStartseite.Location = New System.Drawing.Point(70, 75)
        Me.txlStartseite.Name = "txlStartseite"
        Me.txlStartseite.Size = New System.Drawing.Size(333, 20)
        Me.txlStartseite.TabIndex = 15
        Me.txlStartseite.Text = "TextBox3"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(7, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Title"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(7, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 20)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Output size"
        '
        'btnBasedir
        '
        Me.btnBasedir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBasedir.Image = CType(resources.GetObject("btnBasedir.Image"), System.Drawing.Image)
        Me.btnBasedir.Location = New System.Drawing.Point(374, 52)
        Me.btnBasedir.Name = "btnBasedir"
        Me.btnBasedir.Size = New System.Drawing.Size(29, 23)
        Me.btnBasedir.TabIndex = 32
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.AxWebBrowser_Prv)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 130)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(486, 327)
        Me.GroupBox2.TabIndex = 39
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Preview  (click on thumb ->)"
        '
        'AxWebBrowser_Prv
        '
        Me.AxWebBrowser_Prv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxWebBrowser_Prv.Enabled = True
        Me.AxWebBrowser_Prv.Location = New System.Drawing.Point(3, 16)
        Me.AxWebBrowser_Prv.OcxState = CType(resources.GetObject("AxWebBrowser_Prv.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser_Prv.Size = New System.Drawing.Size(480, 308)
        Me.AxWebBrowser_Prv.TabIndex = 36
        '
        'radPurePlayer
        '
        Me.radPurePlayer.Location = New System.Drawing.Point(11, 7)
        Me.radPurePlayer.Name = "radPurePlayer"
        Me.radPurePlayer.Size = New System.Drawing.Size(80, 24)
        Me.radPurePlayer.TabIndex = 44
        Me.radPurePlayer.Text = "PurePlayer"
        AddHandler Me.radPurePlayer.Click, AddressOf Me.radPurePlayer_Click
        '
        'radFPP
        '
        Me.radFPP.Location = New System.Drawing.Point(406, 7)
        Me.radFPP.Name = "radFPP"
        Me.radFPP.Size = New System.Drawing.Size(60, 24)
        Me.radFPP.TabIndex = 45
        Me.radFPP.Text = "FPP"
        Me.ToolTip1.SetToolTip(Me.radFPP, "Flash Panorama Player")
        AddHandler Me.radFPP.Click, AddressOf Me.radFPP_Click
        '
        'radPTviewer
        '
        Me.radPTviewer.Location = New System.Drawing.Point(301, 7)
        Me.radPTviewer.Name = "radPTviewer"
        Me.radPTviewer.Size = New System.Drawing.Size(87, 24)
        Me.radPTviewer.TabIndex = 45
        Me.radPTviewer.Text = "PTViewer"
        AddHandler Me.radPTviewer.Click, AddressOf Me.radPTViewer_Click
        '
        'radSPIV
        '
        Me.radSPIV.Location = New System.Drawing.Point(227, 7)
        Me.radSPIV.Name = "radSPIV"
        Me.radSPIV.Size = New System.Drawing.Size(56, 24)
        Me.radSPIV.TabIndex = 45
        Me.radSPIV.Text = "SPi-V"
        AddHandler Me.radSPIV.Click, AddressOf Me.radSPIV_Click
        '
        'radPurePlayerPro
        '
        Me.radPurePlayerPro.Location = New System.Drawing.Point(109, 7)
        Me.radPurePlayerPro.Name = "radPurePlayerPro"
        Me.radPurePlayerPro.Size = New System.Drawing.Size(100, 24)
        Me.radPurePlayerPro.TabIndex = 46
        Me.radPurePlayerPro.Text = "PurePlayerPro"
        AddHandler Me.radPurePlayerPro.Click, AddressOf Me.radPurePlayerPro_Click
        '
        'btnMakeTour
        '
        Me.btnMakeTour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMakeTour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.helpProvider1.SetHelpKeyword(Me.btnMakeTour, "280")
        Me.helpProvider1.SetHelpNavigator(Me.btnMakeTour, System.Windows.Forms.HelpNavigator.TopicId)
        Me.btnMakeTour.Location = New System.Drawing.Point(161, 97)
        Me.btnMakeTour.Name = "btnMakeTour"
        Me.helpProvider1.SetShowHelp(Me.btnMakeTour, True)
        Me.btnMakeTour.Size = New System.Drawing.Size(242, 20)
        Me.btnMakeTour.TabIndex = 22
        Me.btnMakeTour.Text = "create tour with current settings"
        '
        'TabPano
        '
        Me.TabPano.Controls.Add(Me.txlCoords)
        Me.TabPano.Controls.Add(Me.pBoxPanTiltHelp)
        Me.TabPano.Controls.Add(Me.btnNew)
        Me.TabPano.Controls.Add(Me.CtrlPanoDisplay)
        Me.TabPano.Controls.Add(Me.TabControlPano)
        Me.TabPano.Controls.Add(Me.tolPan)
        Me.TabPano.Controls.Add(Me.btnZoomOut)
        Me.TabPano.Controls.Add(Me.btnZoomIn)
        Me.TabPano.Controls.Add(Me.tolDrawPoly)
        Me.TabPano.Controls.Add(Me.tolDrawPoint)
        Me.TabPano.Controls.Add(Me.tolDrawRect)
        Me.TabPano.Controls.Add(Me.btnDel)
        Me.TabPano.Location = New System.Drawing.Point(4, 22)
        Me.TabPano.Name = "TabPano"
        Me.TabPano.Size = New System.Drawing.Size(493, 460)
        Me.TabPano.TabIndex = 1
        Me.TabPano.Text = "Panoramas"
        Me.TabPano.UseVisualStyleBackColor = True
        '
        'pBoxPanTiltHelp
        '
        Me.pBoxPanTiltHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.helpProvider1.SetHelpKeyword(Me.pBoxPanTiltHelp, "290")
        Me.helpProvider1.SetHelpNavigator(Me.pBoxPanTiltHelp, System.Windows.Forms.HelpNavigator.TopicId)
        Me.helpProvider1.SetHelpString(Me.pBoxPanTiltHelp, "290")
        Me.pBoxPanTiltHelp.Image = CType(resources.GetObject("pBoxPanTiltHelp.Image"), System.Drawing.Image)
        Me.pBoxPanTiltHelp.Location = New System.Drawing.Point(445, 204)
        Me.pBoxPanTiltHelp.Name = "pBoxPanTiltHelp"
        Me.helpProvider1.SetShowHelp(Me.pBoxPanTiltHelp, True)
        Me.pBoxPanTiltHelp.Size = New System.Drawing.Size(46, 33)
        Me.pBoxPanTiltHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pBoxPanTiltHelp.TabIndex = 42
        Me.pBoxPanTiltHelp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pBoxPanTiltHelp, "Show definition of pan/tilt used in JATC")
        AddHandler Me.pBoxPanTiltHelp.Click, AddressOf Me.PBoxPanTiltHelpClick
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.SystemColors.Info
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.Location = New System.Drawing.Point(454, 260)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(36, 41)
        Me.btnNew.TabIndex = 33
        Me.btnNew.Text = "Pano"
        '
        'CtrlPanoDisplay
        '
        Me.CtrlPanoDisplay.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrlPanoDisplay.AutoScroll = True
        Me.CtrlPanoDisplay.AutoScrollMargin = New System.Drawing.Size(439, 233)
        Me.CtrlPanoDisplay.BackColor = System.Drawing.Color.DarkGray
        Me.CtrlPanoDisplay.DrawHotspots = False
        Me.CtrlPanoDisplay.Image = Nothing
        Me.CtrlPanoDisplay.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Bilinear
        Me.CtrlPanoDisplay.Location = New System.Drawing.Point(6, 4)
        Me.CtrlPanoDisplay.Name = "CtrlPanoDisplay"
        Me.CtrlPanoDisplay.Size = New System.Drawing.Size(439, 233)
        Me.CtrlPanoDisplay.TabIndex = 41
        Me.CtrlPanoDisplay.TransformationMatrix = Nothing
        Me.CtrlPanoDisplay.Zoom = 0.0!
        AddHandler Me.CtrlPanoDisplay.DoubleClick, AddressOf Me.CtrlPanoDisplayDoubleClick
        AddHandler Me.CtrlPanoDisplay.MouseLeave, AddressOf Me.CtrlPanoDisplayMouseLeave
        AddHandler Me.CtrlPanoDisplay.MouseDown, AddressOf Me.CtrlPanoDisplay_MouseDown
        AddHandler Me.CtrlPanoDisplay.MouseMove, AddressOf Me.CtrlPanoDisplay_MouseMove
        AddHandler Me.CtrlPanoDisplay.MouseHover, AddressOf Me.CtrlPanoDisplayMouseHover
        AddHandler Me.CtrlPanoDisplay.MouseUp, AddressOf Me.CtrlPanoDisplay_MouseUp
        '
        'TabControlPano
        '
        Me.TabControlPano.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlPano.Controls.Add(Me.TabPanoPano)
        Me.TabControlPano.Controls.Add(Me.TabPanoHS)
        Me.TabControlPano.Controls.Add(Me.TabPanoMap)
        Me.TabControlPano.Controls.Add(Me.TabPanoADR)
        Me.TabControlPano.Location = New System.Drawing.Point(3, 240)
        Me.TabControlPano.Name = "TabControlPano"
        Me.TabControlPano.SelectedIndex = 0
        Me.TabControlPano.Size = New System.Drawing.Size(443, 218)
        Me.TabControlPano.TabIndex = 40
        '
        'TabPanoPano
        '
        Me.TabPanoPano.Controls.Add(Me.txtDescription)
        Me.TabPanoPano.Controls.Add(Me.btnCalcVFOV)
        Me.TabPanoPano.Controls.Add(Me.txtVFOV)
        Me.TabPanoPano.Controls.Add(Me.Label31)
        Me.TabPanoPano.Controls.Add(Me.GroupBox4)
        Me.TabPanoPano.Controls.Add(Me.chkLoadFirst)
        Me.TabPanoPano.Controls.Add(Me.radCylindrical)
        Me.TabPanoPano.Controls.Add(Me.txlPanoTitel)
        Me.TabPanoPano.Controls.Add(Me.radEquirect)
        Me.TabPanoPano.Controls.Add(Me.Label3)
        Me.TabPanoPano.Controls.Add(Me.txtCompassDeclination)
        Me.TabPanoPano.Controls.Add(Me.Label28)
        Me.TabPanoPano.Controls.Add(Me.Label20)
        Me.TabPanoPano.Controls.Add(Me.chkAutoMovement)
        Me.TabPanoPano.Controls.Add(Me.gbxAutoMove)
        Me.TabPanoPano.Controls.Add(Me.txlmaxFOV)
        Me.TabPanoPano.Controls.Add(Me.txlminFOV)
        Me.TabPanoPano.Controls.Add(Me.Label11)
        Me.TabPanoPano.Controls.Add(Me.txlFOV)
        Me.TabPanoPano.Controls.Add(Me.txlCameraTilt)
        Me.TabPanoPano.Controls.Add(Me.txlCameraPan)
        Me.TabPanoPano.Controls.Add(Me.Label4)
        Me.TabPanoPano.Location = New System.Drawing.Point(4, 22)
        Me.TabPanoPano.Name = "TabPanoPano"
        Me.TabPanoPano.Size = New System.Drawing.Size(435, 192)
        Me.TabPanoPano.TabIndex = 0
        Me.TabPanoPano.Text = "Panorama"
        Me.TabPanoPano.UseVisualStyleBackColor = True
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(246, 89)
        Me.txtDescription.MaxLength = 5000
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(176, 98)
        Me.txtDescription.TabIndex = 64
        Me.txtDescription.Text = "Description"
        Me.ToolTip1.SetToolTip(Me.txtDescription, "Description of pano. Will be written to <meta> tag")
        '
        'btnCalcVFOV
        '
        Me.btnCalcVFOV.Location = New System.Drawing.Point(341, 36)
        Me.btnCalcVFOV.Name = "btnCalcVFOV"
        Me.btnCalcVFOV.Size = New System.Drawing.Size(58, 19)
        Me.btnCalcVFOV.TabIndex = 63
        Me.btnCalcVFOV.Text = "calculate"
        '
        'txtVFOV
        '
        Me.txtVFOV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVFOV.Location = New System.Drawing.Point(290, 36)
        Me.txtVFOV.Name = "txtVFOV"
        Me.txtVFOV.Size = New System.Drawing.Size(36, 20)
        Me.txtVFOV.TabIndex = 61
        Me.txtVFOV.Text = "180"
        AddHandler Me.txtVFOV.Leave, AddressOf Me.txtVFOV_Leave
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(250, 39)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(72, 14)
        Me.Label31.TabIndex = 62
        Me.Label31.Text = "VFOV"
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(234, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(3, 167)
        Me.GroupBox4.TabIndex = 60
        Me.GroupBox4.TabStop = False
        '
        'chkLoadFirst
        '
        Me.chkLoadFirst.Location = New System.Drawing.Point(248, 62)
        Me.chkLoadFirst.Name = "chkLoadFirst"
        Me.chkLoadFirst.Size = New System.Drawing.Size(116, 23)
        Me.chkLoadFirst.TabIndex = 59
        Me.chkLoadFirst.Text = "Load this first"
        '
        'radCylindrical
        '
        Me.radCylindrical.Location = New System.Drawing.Point(328, 13)
        Me.radCylindrical.Name = "radCylindrical"
        Me.radCylindrical.Size = New System.Drawing.Size(86, 17)
        Me.radCylindrical.TabIndex = 58
        Me.radCylindrical.Text = "cylindrical"
        '
        'txlPanoTitel
        '
        Me.txlPanoTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlPanoTitel.Location = New System.Drawing.Point(43, 10)
        Me.txlPanoTitel.Name = "txlPanoTitel"
        Me.txlPanoTitel.Size = New System.Drawing.Size(179, 20)
        Me.txlPanoTitel.TabIndex = 14
        Me.txlPanoTitel.Text = "Titel"
        '
        'radEquirect
        '
        Me.radEquirect.Location = New System.Drawing.Point(245, 13)
        Me.radEquirect.Name = "radEquirect"
        Me.radEquirect.Size = New System.Drawing.Size(70, 17)
        Me.radEquirect.TabIndex = 57
        Me.radEquirect.Text = "spherical"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 20)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Title:"
        '
        'txtCompassDeclination
        '
        Me.txtCompassDeclination.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompassDeclination.Location = New System.Drawing.Point(111, 108)
        Me.txtCompassDeclination.Name = "txtCompassDeclination"
        Me.txtCompassDeclination.ReadOnly = True
        Me.txtCompassDeclination.Size = New System.Drawing.Size(32, 20)
        Me.txtCompassDeclination.TabIndex = 55
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(8, 103)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(121, 30)
        Me.Label28.TabIndex = 56
        Me.Label28.Text = "False orientation, bearing"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(73, 17)
        Me.Label20.TabIndex = 54
        Me.Label20.Text = "Camera"
        '
        'chkAutoMovement
        '
        Me.chkAutoMovement.Location = New System.Drawing.Point(11, 144)
        Me.chkAutoMovement.Name = "chkAutoMovement"
        Me.chkAutoMovement.Size = New System.Drawing.Size(88, 18)
        Me.chkAutoMovement.TabIndex = 53
        Me.chkAutoMovement.Text = "Auto-Play"
        '
        'gbxAutoMove
        '
        Me.gbxAutoMove.Controls.Add(Me.txlMoveAmount)
        Me.gbxAutoMove.Controls.Add(Me.cbxMoveDir)
        Me.gbxAutoMove.Controls.Add(Me.Label1)
        Me.gbxAutoMove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gbxAutoMove.Location = New System.Drawing.Point(12, 150)
        Me.gbxAutoMove.Name = "gbxAutoMove"
        Me.gbxAutoMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbxAutoMove.Size = New System.Drawing.Size(215, 37)
        Me.gbxAutoMove.TabIndex = 52
        Me.gbxAutoMove.TabStop = False
        '
        'txlMoveAmount
        '
        Me.txlMoveAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlMoveAmount.Location = New System.Drawing.Point(96, 13)
        Me.txlMoveAmount.Name = "txlMoveAmount"
        Me.txlMoveAmount.Size = New System.Drawing.Size(32, 20)
        Me.txlMoveAmount.TabIndex = 0
        Me.txlMoveAmount.Text = "5"
        AddHandler Me.txlMoveAmount.Leave, AddressOf Me.TxlMoveAmountLeave
        '
        'cbxMoveDir
        '
        Me.cbxMoveDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMoveDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxMoveDir.Location = New System.Drawing.Point(136, 13)
        Me.cbxMoveDir.Name = "cbxMoveDir"
        Me.cbxMoveDir.Size = New System.Drawing.Size(72, 21)
        Me.cbxMoveDir.TabIndex = 38
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Increment"
        '
        'txlmaxFOV
        '
        Me.txlmaxFOV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlmaxFOV.Location = New System.Drawing.Point(150, 80)
        Me.txlmaxFOV.Name = "txlmaxFOV"
        Me.txlmaxFOV.Size = New System.Drawing.Size(32, 20)
        Me.txlmaxFOV.TabIndex = 51
        AddHandler Me.txlmaxFOV.Validated, AddressOf Me.txlmaxFOV_Leave
        AddHandler Me.txlmaxFOV.Validating, AddressOf Me.txlmaxFOV_Validating
        '
        'txlminFOV
        '
        Me.txlminFOV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlminFOV.Location = New System.Drawing.Point(111, 80)
        Me.txlminFOV.Name = "txlminFOV"
        Me.txlminFOV.Size = New System.Drawing.Size(32, 20)
        Me.txlminFOV.TabIndex = 49
        AddHandler Me.txlminFOV.Validated, AddressOf Me.txlminFOV_Leave
        AddHandler Me.txlminFOV.Validating, AddressOf Me.txlminFOV_Validating
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(16, 81)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 20)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "FOV min/max"
        '
        'txlFOV
        '
        Me.txlFOV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlFOV.Location = New System.Drawing.Point(190, 56)
        Me.txlFOV.Name = "txlFOV"
        Me.txlFOV.Size = New System.Drawing.Size(32, 20)
        Me.txlFOV.TabIndex = 48
        Me.txlFOV.Text = "110"
        AddHandler Me.txlFOV.Validated, AddressOf Me.txlFOV_Leave
        AddHandler Me.txlFOV.Validating, AddressOf Me.txlFOV_Validating
        '
        'txlCameraTilt
        '
        Me.txlCameraTilt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlCameraTilt.Location = New System.Drawing.Point(150, 56)
        Me.txlCameraTilt.Name = "txlCameraTilt"
        Me.txlCameraTilt.Size = New System.Drawing.Size(32, 20)
        Me.txlCameraTilt.TabIndex = 47
        AddHandler Me.txlCameraTilt.Validated, AddressOf Me.txlCameraTilt_Leave
        AddHandler Me.txlCameraTilt.Validating, AddressOf Me.txlCameraTilt_Validating
        '
        'txlCameraPan
        '
        Me.txlCameraPan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlCameraPan.Location = New System.Drawing.Point(111, 56)
        Me.txlCameraPan.Name = "txlCameraPan"
        Me.txlCameraPan.Size = New System.Drawing.Size(32, 20)
        Me.txlCameraPan.TabIndex = 45
        AddHandler Me.txlCameraPan.Validated, AddressOf Me.txlCameraPan_Leave
        AddHandler Me.txlCameraPan.Validating, AddressOf Me.txlCameraPan_Validating
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Pan/Tilt/FOV"
        '
        'TabPanoHS
        '
        Me.TabPanoHS.Controls.Add(Me.groupBox3)
        Me.TabPanoHS.Controls.Add(Me.txtSoundAmbient)
        Me.TabPanoHS.Controls.Add(Me.label57)
        Me.TabPanoHS.Controls.Add(Me.txtSoundFile)
        Me.TabPanoHS.Controls.Add(Me.chkIsDirectionalSound)
        Me.TabPanoHS.Controls.Add(Me.chkIsSoundHotspot)
        Me.TabPanoHS.Controls.Add(Me.btnSelectSoundFile)
        Me.TabPanoHS.Controls.Add(Me.txtSoundRadius)
        Me.TabPanoHS.Controls.Add(Me.txtSoundVolume)
        Me.TabPanoHS.Controls.Add(Me.label54)
        Me.TabPanoHS.Controls.Add(Me.label56)
        Me.TabPanoHS.Controls.Add(Me.panelPressedColor)
        Me.TabPanoHS.Controls.Add(Me.PicBoxHSImagePressed)
        Me.TabPanoHS.Controls.Add(Me.panelHoverColor)
        Me.TabPanoHS.Controls.Add(Me.PicBoxHSImageHover)
        Me.TabPanoHS.Controls.Add(Me.panelBaseColor)
        Me.TabPanoHS.Controls.Add(Me.PicBoxHSImageBase)
        Me.TabPanoHS.Controls.Add(Me.label44)
        Me.TabPanoHS.Controls.Add(Me.label43)
        Me.TabPanoHS.Controls.Add(Me.label42)
        Me.TabPanoHS.Controls.Add(Me.txtHSPan)
        Me.TabPanoHS.Controls.Add(Me.txtHSSize)
        Me.TabPanoHS.Controls.Add(Me.txtHSTilt)
        Me.TabPanoHS.Controls.Add(Me.lblHSSize)
        Me.TabPanoHS.Controls.Add(Me.lblHSTilt)
        Me.TabPanoHS.Controls.Add(Me.lblHSPan)
        Me.TabPanoHS.Controls.Add(Me.chkHSImageDefaults)
        Me.TabPanoHS.Controls.Add(Me.txlLinkHTMLDest)
        Me.TabPanoHS.Controls.Add(Me.txlHSTitel)
        Me.TabPanoHS.Controls.Add(Me.cbxCurrentHotspot)
        Me.TabPanoHS.Controls.Add(Me.Label12)
        Me.TabPanoHS.Controls.Add(Me.Label7)
        Me.TabPanoHS.Controls.Add(Me.cbxLinkDestPano)
        Me.TabPanoHS.Controls.Add(Me.radLinkToHTML)
        Me.TabPanoHS.Controls.Add(Me.radLinkToPano)
        Me.TabPanoHS.Controls.Add(Me.Label23)
        Me.TabPanoHS.Controls.Add(Me.txlHSLinkTarget)
        Me.TabPanoHS.Location = New System.Drawing.Point(4, 22)
        Me.TabPanoHS.Name = "TabPanoHS"
        Me.TabPanoHS.Size = New System.Drawing.Size(435, 192)
        Me.TabPanoHS.TabIndex = 2
        Me.TabPanoHS.Text = "Hotspots"
        Me.TabPanoHS.UseVisualStyleBackColor = True
        '
        'groupBox3
        '
        Me.groupBox3.Location = New System.Drawing.Point(221, 13)
        Me.groupBox3.Name = "groupBox3"
        Me.groupBox3.Size = New System.Drawing.Size(3, 167)
        Me.groupBox3.TabIndex = 76
        Me.groupBox3.TabStop = False
        '
        'txtSoundAmbient
        '
        Me.txtSoundAmbient.Enabled = False
        Me.txtSoundAmbient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoundAmbient.Location = New System.Drawing.Point(392, 168)
        Me.txtSoundAmbient.Name = "txtSoundAmbient"
        Me.txtSoundAmbient.Size = New System.Drawing.Size(36, 20)
        Me.txtSoundAmbient.TabIndex = 74
        Me.txtSoundAmbient.Text = "90"
        AddHandler Me.txtSoundAmbient.Leave, AddressOf Me.TxtSoundAmbientLeave
        '
        'label57
        '
        Me.label57.Location = New System.Drawing.Point(342, 171)
        Me.label57.Name = "label57"
        Me.label57.Size = New System.Drawing.Size(52, 17)
        Me.label57.TabIndex = 75
        Me.label57.Text = "Ambient:"
        '
        'txtSoundFile
        '
        Me.txtSoundFile.Enabled = False
        Me.txtSoundFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoundFile.Location = New System.Drawing.Point(252, 98)
        Me.txtSoundFile.Name = "txtSoundFile"
        Me.txtSoundFile.Size = New System.Drawing.Size(144, 20)
        Me.txtSoundFile.TabIndex = 67
        '
        'chkIsDirectionalSound
        '
        Me.chkIsDirectionalSound.Location = New System.Drawing.Point(252, 123)
        Me.chkIsDirectionalSound.Name = "chkIsDirectionalSound"
        Me.chkIsDirectionalSound.Size = New System.Drawing.Size(131, 17)
        Me.chkIsDirectionalSound.TabIndex = 73
        Me.chkIsDirectionalSound.Text = "Directional sound"
        Me.ToolTip1.SetToolTip(Me.chkIsDirectionalSound, "Sound depends on view direction?")
        Me.chkIsDirectionalSound.UseVisualStyleBackColor = True
        AddHandler Me.chkIsDirectionalSound.Click, AddressOf Me.chkIsDirectionalSoundClick
        '
        'chkIsSoundHotspot
        '
        Me.chkIsSoundHotspot.Location = New System.Drawing.Point(233, 83)
        Me.chkIsSoundHotspot.Name = "chkIsSoundHotspot"
        Me.chkIsSoundHotspot.Size = New System.Drawing.Size(131, 17)
        Me.chkIsSoundHotspot.TabIndex = 73
        Me.chkIsSoundHotspot.Text = "Sound file"
        Me.ToolTip1.SetToolTip(Me.chkIsSoundHotspot, "Link sound to active hotspot?")
        Me.chkIsSoundHotspot.UseVisualStyleBackColor = True
        AddHandler Me.chkIsSoundHotspot.Click, AddressOf Me.chkIsSoundHotspotClick
        '
        'btnSelectSoundFile
        '
        Me.btnSelectSoundFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectSoundFile.Image = CType(resources.GetObject("btnSelectSoundFile.Image"), System.Drawing.Image)
        Me.btnSelectSoundFile.Location = New System.Drawing.Point(402, 96)
        Me.btnSelectSoundFile.Name = "btnSelectSoundFile"
        Me.btnSelectSoundFile.Size = New System.Drawing.Size(26, 22)
        Me.btnSelectSoundFile.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.btnSelectSoundFile, "Load dark pano of scene")
        Me.btnSelectSoundFile.UseVisualStyleBackColor = True
        AddHandler Me.btnSelectSoundFile.Click, AddressOf Me.BtnSelectSoundFileClick
        '
        'txtSoundRadius
        '
        Me.txtSoundRadius.Enabled = False
        Me.txtSoundRadius.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoundRadius.Location = New System.Drawing.Point(293, 168)
        Me.txtSoundRadius.Name = "txtSoundRadius"
        Me.txtSoundRadius.Size = New System.Drawing.Size(36, 20)
        Me.txtSoundRadius.TabIndex = 68
        Me.txtSoundRadius.Text = "90"
        AddHandler Me.txtSoundRadius.Leave, AddressOf Me.TxtSoundRadiusLeave
        '
        'txtSoundVolume
        '
        Me.txtSoundVolume.Enabled = False
        Me.txtSoundVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoundVolume.Location = New System.Drawing.Point(293, 146)
        Me.txtSoundVolume.Name = "txtSoundVolume"
        Me.txtSoundVolume.Size = New System.Drawing.Size(36, 20)
        Me.txtSoundVolume.TabIndex = 66
        Me.txtSoundVolume.Text = "90"
        AddHandler Me.txtSoundVolume.Leave, AddressOf Me.TxtSoundVolumeLeave
        '
        'label54
        '
        Me.label54.Location = New System.Drawing.Point(249, 171)
        Me.label54.Name = "label54"
        Me.label54.Size = New System.Drawing.Size(70, 18)
        Me.label54.TabIndex = 71
        Me.label54.Text = "Radius:"
        '
        'label56
        '
        Me.label56.Location = New System.Drawing.Point(249, 149)
        Me.label56.Name = "label56"
        Me.label56.Size = New System.Drawing.Size(70, 24)
        Me.label56.TabIndex = 70
        Me.label56.Text = "Volume:"
        '
        'panelPressedColor
        '
        Me.panelPressedColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPressedColor.Location = New System.Drawing.Point(392, 23)
        Me.panelPressedColor.Name = "panelPressedColor"
        Me.panelPressedColor.Size = New System.Drawing.Size(15, 30)
        Me.panelPressedColor.TabIndex = 64
        Me.panelPressedColor.Tag = "Pressed"
        AddHandler Me.panelPressedColor.Click, AddressOf Me.PanelColor_Click
        '
        'PicBoxHSImagePressed
        '
        Me.PicBoxHSImagePressed.BackColor = System.Drawing.Color.White
        Me.PicBoxHSImagePressed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBoxHSImagePressed.Location = New System.Drawing.Point(362, 23)
        Me.PicBoxHSImagePressed.Name = "PicBoxHSImagePressed"
        Me.PicBoxHSImagePressed.Size = New System.Drawing.Size(30, 30)
        Me.PicBoxHSImagePressed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicBoxHSImagePressed.TabIndex = 57
        Me.PicBoxHSImagePressed.TabStop = False
        Me.PicBoxHSImagePressed.Tag = "Pressed"
        Me.ToolTip1.SetToolTip(Me.PicBoxHSImagePressed, "Pressed  image for current hotspot")
        AddHandler Me.PicBoxHSImagePressed.Click, AddressOf Me.PicBoxHSImage_Click
        '
        'panelHoverColor
        '
        Me.panelHoverColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHoverColor.Location = New System.Drawing.Point(337, 23)
        Me.panelHoverColor.Name = "panelHoverColor"
        Me.panelHoverColor.Size = New System.Drawing.Size(15, 30)
        Me.panelHoverColor.TabIndex = 64
        Me.panelHoverColor.Tag = "Hover"
        AddHandler Me.panelHoverColor.Click, AddressOf Me.PanelColor_Click
        '
        'PicBoxHSImageHover
        '
        Me.PicBoxHSImageHover.BackColor = System.Drawing.Color.White
        Me.PicBoxHSImageHover.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBoxHSImageHover.Location = New System.Drawing.Point(307, 23)
        Me.PicBoxHSImageHover.Name = "PicBoxHSImageHover"
        Me.PicBoxHSImageHover.Size = New System.Drawing.Size(30, 30)
        Me.PicBoxHSImageHover.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicBoxHSImageHover.TabIndex = 57
        Me.PicBoxHSImageHover.TabStop = False
        Me.PicBoxHSImageHover.Tag = "Hover"
        Me.ToolTip1.SetToolTip(Me.PicBoxHSImageHover, "Hover  image for current hotspot")
        AddHandler Me.PicBoxHSImageHover.Click, AddressOf Me.PicBoxHSImage_Click
        '
        'panelBaseColor
        '
        Me.panelBaseColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBaseColor.Location = New System.Drawing.Point(282, 23)
        Me.panelBaseColor.Name = "panelBaseColor"
        Me.panelBaseColor.Size = New System.Drawing.Size(15, 30)
        Me.panelBaseColor.TabIndex = 64
        Me.panelBaseColor.Tag = "Base"
        AddHandler Me.panelBaseColor.Click, AddressOf Me.PanelColor_Click
        '
        'PicBoxHSImageBase
        '
        Me.PicBoxHSImageBase.BackColor = System.Drawing.Color.White
        Me.PicBoxHSImageBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBoxHSImageBase.Location = New System.Drawing.Point(252, 23)
        Me.PicBoxHSImageBase.Name = "PicBoxHSImageBase"
        Me.PicBoxHSImageBase.Size = New System.Drawing.Size(30, 30)
        Me.PicBoxHSImageBase.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicBoxHSImageBase.TabIndex = 57
        Me.PicBoxHSImageBase.TabStop = False
        Me.PicBoxHSImageBase.Tag = "Base"
        Me.ToolTip1.SetToolTip(Me.PicBoxHSImageBase, "Base image for current hotspot")
        AddHandler Me.PicBoxHSImageBase.Click, AddressOf Me.PicBoxHSImage_Click
        '
        'label44
        '
        Me.label44.Location = New System.Drawing.Point(363, 53)
        Me.label44.Name = "label44"
        Me.label44.Size = New System.Drawing.Size(44, 21)
        Me.label44.TabIndex = 65
        Me.label44.Text = "pressed"
        '
        'label43
        '
        Me.label43.Location = New System.Drawing.Point(315, 53)
        Me.label43.Name = "label43"
        Me.label43.Size = New System.Drawing.Size(36, 21)
        Me.label43.TabIndex = 65
        Me.label43.Text = "hover"
        '
        'label42
        '
        Me.label42.Location = New System.Drawing.Point(261, 53)
        Me.label42.Name = "label42"
        Me.label42.Size = New System.Drawing.Size(34, 21)
        Me.label42.TabIndex = 65
        Me.label42.Text = "base"
        '
        'txtHSPan
        '
        Me.txtHSPan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHSPan.Location = New System.Drawing.Point(32, 33)
        Me.txtHSPan.Name = "txtHSPan"
        Me.txtHSPan.Size = New System.Drawing.Size(41, 20)
        Me.txtHSPan.TabIndex = 58
        Me.txtHSPan.Text = "Titel"
        Me.ToolTip1.SetToolTip(Me.txtHSPan, "Pan value of current hotspot ")
        AddHandler Me.txtHSPan.Leave, AddressOf Me.txtHSPan_Leave
        '
        'txtHSSize
        '
        Me.txtHSSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHSSize.Location = New System.Drawing.Point(173, 33)
        Me.txtHSSize.Name = "txtHSSize"
        Me.txtHSSize.Size = New System.Drawing.Size(37, 20)
        Me.txtHSSize.TabIndex = 60
        Me.txtHSSize.Text = "Titel"
        Me.ToolTip1.SetToolTip(Me.txtHSSize, "Size of current hotspot")
        AddHandler Me.txtHSSize.Leave, AddressOf Me.txtHSSize_Leave
        '
        'txtHSTilt
        '
        Me.txtHSTilt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHSTilt.Location = New System.Drawing.Point(100, 33)
        Me.txtHSTilt.Name = "txtHSTilt"
        Me.txtHSTilt.Size = New System.Drawing.Size(41, 20)
        Me.txtHSTilt.TabIndex = 59
        Me.txtHSTilt.Text = "Titel"
        Me.ToolTip1.SetToolTip(Me.txtHSTilt, "Tilt value of current hotspot")
        AddHandler Me.txtHSTilt.Leave, AddressOf Me.txtHSTilt_Leave
        '
        'lblHSSize
        '
        Me.lblHSSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHSSize.Location = New System.Drawing.Point(141, 35)
        Me.lblHSSize.Name = "lblHSSize"
        Me.lblHSSize.Size = New System.Drawing.Size(48, 20)
        Me.lblHSSize.TabIndex = 63
        Me.lblHSSize.Text = "FOV:"
        '
        'lblHSTilt
        '
        Me.lblHSTilt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHSTilt.Location = New System.Drawing.Point(76, 35)
        Me.lblHSTilt.Name = "lblHSTilt"
        Me.lblHSTilt.Size = New System.Drawing.Size(48, 20)
        Me.lblHSTilt.TabIndex = 62
        Me.lblHSTilt.Text = "Tilt:"
        '
        'lblHSPan
        '
        Me.lblHSPan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHSPan.Location = New System.Drawing.Point(6, 35)
        Me.lblHSPan.Name = "lblHSPan"
        Me.lblHSPan.Size = New System.Drawing.Size(48, 20)
        Me.lblHSPan.TabIndex = 61
        Me.lblHSPan.Text = "Pan:"
        '
        'chkHSImageDefaults
        '
        Me.chkHSImageDefaults.Location = New System.Drawing.Point(233, 4)
        Me.chkHSImageDefaults.Name = "chkHSImageDefaults"
        Me.chkHSImageDefaults.Size = New System.Drawing.Size(132, 21)
        Me.chkHSImageDefaults.TabIndex = 0
        Me.chkHSImageDefaults.Text = "Default images/ color"
        Me.ToolTip1.SetToolTip(Me.chkHSImageDefaults, "Wether or not using of default hotspot images")
        Me.chkHSImageDefaults.UseVisualStyleBackColor = True
        AddHandler Me.chkHSImageDefaults.Click, AddressOf Me.ChkHSImageDefaults_Click
        '
        'txlLinkHTMLDest
        '
        Me.txlLinkHTMLDest.Enabled = False
        Me.txlLinkHTMLDest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlLinkHTMLDest.Location = New System.Drawing.Point(20, 112)
        Me.txlLinkHTMLDest.Name = "txlLinkHTMLDest"
        Me.txlLinkHTMLDest.Size = New System.Drawing.Size(190, 20)
        Me.txlLinkHTMLDest.TabIndex = 3
        Me.txlLinkHTMLDest.Text = "newhtml"
        '
        'txlHSTitel
        '
        Me.txlHSTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlHSTitel.Location = New System.Drawing.Point(32, 168)
        Me.txlHSTitel.Name = "txlHSTitel"
        Me.txlHSTitel.Size = New System.Drawing.Size(178, 20)
        Me.txlHSTitel.TabIndex = 28
        Me.txlHSTitel.Text = "Titel"
        '
        'cbxCurrentHotspot
        '
        Me.cbxCurrentHotspot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCurrentHotspot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxCurrentHotspot.ItemHeight = 13
        Me.cbxCurrentHotspot.Location = New System.Drawing.Point(102, 4)
        Me.cbxCurrentHotspot.Name = "cbxCurrentHotspot"
        Me.cbxCurrentHotspot.Size = New System.Drawing.Size(108, 21)
        Me.cbxCurrentHotspot.TabIndex = 56
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 20)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Active hotspot:"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 20)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Title:"
        '
        'cbxLinkDestPano
        '
        Me.cbxLinkDestPano.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLinkDestPano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxLinkDestPano.ItemHeight = 13
        Me.cbxLinkDestPano.Location = New System.Drawing.Point(20, 72)
        Me.cbxLinkDestPano.Name = "cbxLinkDestPano"
        Me.cbxLinkDestPano.Size = New System.Drawing.Size(190, 21)
        Me.cbxLinkDestPano.TabIndex = 2
        '
        'radLinkToHTML
        '
        Me.radLinkToHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radLinkToHTML.Location = New System.Drawing.Point(11, 93)
        Me.radLinkToHTML.Name = "radLinkToHTML"
        Me.radLinkToHTML.Size = New System.Drawing.Size(104, 24)
        Me.radLinkToHTML.TabIndex = 1
        Me.radLinkToHTML.Text = "Link to HTML"
        '
        'radLinkToPano
        '
        Me.radLinkToPano.Checked = True
        Me.radLinkToPano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radLinkToPano.Location = New System.Drawing.Point(11, 53)
        Me.radLinkToPano.Name = "radLinkToPano"
        Me.radLinkToPano.Size = New System.Drawing.Size(88, 24)
        Me.radLinkToPano.TabIndex = 0
        Me.radLinkToPano.TabStop = True
        Me.radLinkToPano.Text = "Link to pano"
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(27, 137)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 20)
        Me.Label23.TabIndex = 27
        Me.Label23.Text = "Target:"
        '
        'txlHSLinkTarget
        '
        Me.txlHSLinkTarget.Enabled = False
        Me.txlHSLinkTarget.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txlHSLinkTarget.Location = New System.Drawing.Point(75, 134)
        Me.txlHSLinkTarget.Name = "txlHSLinkTarget"
        Me.txlHSLinkTarget.Size = New System.Drawing.Size(135, 20)
        Me.txlHSLinkTarget.TabIndex = 26
        Me.txlHSLinkTarget.Text = "newhtml"
        '
        'TabPanoMap
        '
        Me.TabPanoMap.Controls.Add(Me.txtMapAlphaValue)
        Me.TabPanoMap.Controls.Add(Me.label53)
        Me.TabPanoMap.Controls.Add(Me.btnMakeAutoHotspots)
        Me.TabPanoMap.Controls.Add(Me.gBoxMapPos)
        Me.TabPanoMap.Controls.Add(Me.gBoxDeclination)
        Me.TabPanoMap.Controls.Add(Me.chkUIControl4Map)
        Me.TabPanoMap.Location = New System.Drawing.Point(4, 22)
        Me.TabPanoMap.Name = "TabPanoMap"
        Me.TabPanoMap.Size = New System.Drawing.Size(435, 192)
        Me.TabPanoMap.TabIndex = 1
        Me.TabPanoMap.Text = "Map/Floorplan"
        Me.TabPanoMap.UseVisualStyleBackColor = True
        '
        'txtMapAlphaValue
        '
        Me.txtMapAlphaValue.Location = New System.Drawing.Point(222, 137)
        Me.txtMapAlphaValue.Name = "txtMapAlphaValue"
        Me.txtMapAlphaValue.Size = New System.Drawing.Size(46, 20)
        Me.txtMapAlphaValue.TabIndex = 64
        Me.ToolTip1.SetToolTip(Me.txtMapAlphaValue, "Transparency of map. 100: full transp., 0: no transp.")
        AddHandler Me.txtMapAlphaValue.Leave, AddressOf Me.TxtMapAlphaValueLeave
        '
        'label53
        '
        Me.label53.Location = New System.Drawing.Point(145, 140)
        Me.label53.Name = "label53"
        Me.label53.Size = New System.Drawing.Size(79, 20)
        Me.label53.TabIndex = 65
        Me.label53.Text = "Transparency"
        '
        'btnMakeAutoHotspots
        '
        Me.btnMakeAutoHotspots.Location = New System.Drawing.Point(359, 8)
        Me.btnMakeAutoHotspots.Name = "btnMakeAutoHotspots"
        Me.btnMakeAutoHotspots.Size = New System.Drawing.Size(71, 52)
        Me.btnMakeAutoHotspots.TabIndex = 7
        Me.btnMakeAutoHotspots.Text = "Calculate possible hotspots"
        '
        'gBoxMapPos
        '
        Me.gBoxMapPos.Controls.Add(Me.txtPTVViewer_Width)
        Me.gBoxMapPos.Controls.Add(Me.txtPTVViewer_Left)
        Me.gBoxMapPos.Controls.Add(Me.txtMapPosIVP_X)
        Me.gBoxMapPos.Controls.Add(Me.txtPTVViewer_Height)
        Me.gBoxMapPos.Controls.Add(Me.txtPTVViewer_Top)
        Me.gBoxMapPos.Controls.Add(Me.label34)
        Me.gBoxMapPos.Controls.Add(Me.txtMapPosIVP_Y)
        Me.gBoxMapPos.Controls.Add(Me.Label37)
        Me.gBoxMapPos.Controls.Add(Me.radRightBottom)
        Me.gBoxMapPos.Controls.Add(Me.radCenterBottom)
        Me.gBoxMapPos.Controls.Add(Me.radLeftBottom)
        Me.gBoxMapPos.Controls.Add(Me.radRightCenter)
        Me.gBoxMapPos.Controls.Add(Me.radCenterCenter)
        Me.gBoxMapPos.Controls.Add(Me.radLeftCenter)
        Me.gBoxMapPos.Controls.Add(Me.radRightTop)
        Me.gBoxMapPos.Controls.Add(Me.radCenterTop)
        Me.gBoxMapPos.Controls.Add(Me.label41)
        Me.gBoxMapPos.Controls.Add(Me.radLeftTop)
        Me.gBoxMapPos.Controls.Add(Me.label32)
        Me.gBoxMapPos.Controls.Add(Me.label35)
        Me.gBoxMapPos.Controls.Add(Me.Label36)
        Me.gBoxMapPos.Controls.Add(Me.label29)
        Me.gBoxMapPos.Controls.Add(Me.Label38)
        Me.gBoxMapPos.Controls.Add(Me.Label39)
        Me.gBoxMapPos.Location = New System.Drawing.Point(5, 3)
        Me.gBoxMapPos.Name = "gBoxMapPos"
        Me.gBoxMapPos.Size = New System.Drawing.Size(134, 184)
        Me.gBoxMapPos.TabIndex = 0
        Me.gBoxMapPos.TabStop = False
        Me.gBoxMapPos.Text = "Map position"
        '
        'txtPTVViewer_Width
        '
        Me.txtPTVViewer_Width.Location = New System.Drawing.Point(21, 160)
        Me.txtPTVViewer_Width.MaxLength = 360
        Me.txtPTVViewer_Width.Name = "txtPTVViewer_Width"
        Me.txtPTVViewer_Width.Size = New System.Drawing.Size(40, 20)
        Me.txtPTVViewer_Width.TabIndex = 69
        Me.txtPTVViewer_Width.Text = "0"
        AddHandler Me.txtPTVViewer_Width.Leave, AddressOf Me.TxtPTVViewer_WidthLeave
        '
        'txtPTVViewer_Left
        '
        Me.txtPTVViewer_Left.Location = New System.Drawing.Point(21, 139)
        Me.txtPTVViewer_Left.MaxLength = 360
        Me.txtPTVViewer_Left.Name = "txtPTVViewer_Left"
        Me.txtPTVViewer_Left.Size = New System.Drawing.Size(40, 20)
        Me.txtPTVViewer_Left.TabIndex = 67
        Me.txtPTVViewer_Left.Text = "0"
        AddHandler Me.txtPTVViewer_Left.Leave, AddressOf Me.TxtPTVViewer_LeftLeave
        '
        'txtMapPosIVP_X
        '
        Me.txtMapPosIVP_X.Location = New System.Drawing.Point(21, 94)
        Me.txtMapPosIVP_X.MaxLength = 360
        Me.txtMapPosIVP_X.Name = "txtMapPosIVP_X"
        Me.txtMapPosIVP_X.Size = New System.Drawing.Size(40, 20)
        Me.txtMapPosIVP_X.TabIndex = 65
        Me.txtMapPosIVP_X.Text = "0"
        '
        'txtPTVViewer_Height
        '
        Me.txtPTVViewer_Height.Location = New System.Drawing.Point(77, 160)
        Me.txtPTVViewer_Height.MaxLength = 360
        Me.txtPTVViewer_Height.Name = "txtPTVViewer_Height"
        Me.txtPTVViewer_Height.Size = New System.Drawing.Size(40, 20)
        Me.txtPTVViewer_Height.TabIndex = 70
        Me.txtPTVViewer_Height.Text = "0"
        AddHandler Me.txtPTVViewer_Height.Leave, AddressOf Me.TxtPTVViewer_HeightLeave
        '
        'txtPTVViewer_Top
        '
        Me.txtPTVViewer_Top.Location = New System.Drawing.Point(77, 139)
        Me.txtPTVViewer_Top.MaxLength = 360
        Me.txtPTVViewer_Top.Name = "txtPTVViewer_Top"
        Me.txtPTVViewer_Top.Size = New System.Drawing.Size(40, 20)
        Me.txtPTVViewer_Top.TabIndex = 68
        Me.txtPTVViewer_Top.Text = "0"
        AddHandler Me.txtPTVViewer_Top.Leave, AddressOf Me.TxtPTVViewer_TopLeave
        '
        'label34
        '
        Me.label34.Location = New System.Drawing.Point(3, 121)
        Me.label34.Name = "label34"
        Me.label34.Size = New System.Drawing.Size(119, 15)
        Me.label34.TabIndex = 67
        Me.label34.Text = "PTViewer- viewer pos"
        '
        'txtMapPosIVP_Y
        '
        Me.txtMapPosIVP_Y.Location = New System.Drawing.Point(77, 94)
        Me.txtMapPosIVP_Y.MaxLength = 360
        Me.txtMapPosIVP_Y.Name = "txtMapPosIVP_Y"
        Me.txtMapPosIVP_Y.Size = New System.Drawing.Size(40, 20)
        Me.txtMapPosIVP_Y.TabIndex = 66
        Me.txtMapPosIVP_Y.Text = "0"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(3, 78)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(104, 15)
        Me.Label37.TabIndex = 67
        Me.Label37.Text = "PurePlayer/FPP"
        '
        'radRightBottom
        '
        Me.radRightBottom.Appearance = System.Windows.Forms.Appearance.Button
        Me.radRightBottom.Location = New System.Drawing.Point(83, 58)
        Me.radRightBottom.Name = "radRightBottom"
        Me.radRightBottom.Size = New System.Drawing.Size(31, 16)
        Me.radRightBottom.TabIndex = 8
        '
        'radCenterBottom
        '
        Me.radCenterBottom.Appearance = System.Windows.Forms.Appearance.Button
        Me.radCenterBottom.Location = New System.Drawing.Point(52, 58)
        Me.radCenterBottom.Name = "radCenterBottom"
        Me.radCenterBottom.Size = New System.Drawing.Size(31, 16)
        Me.radCenterBottom.TabIndex = 0
        '
        'radLeftBottom
        '
        Me.radLeftBottom.Appearance = System.Windows.Forms.Appearance.Button
        Me.radLeftBottom.Location = New System.Drawing.Point(21, 58)
        Me.radLeftBottom.Name = "radLeftBottom"
        Me.radLeftBottom.Size = New System.Drawing.Size(31, 16)
        Me.radLeftBottom.TabIndex = 6
        '
        'radRightCenter
        '
        Me.radRightCenter.Appearance = System.Windows.Forms.Appearance.Button
        Me.radRightCenter.Checked = True
        Me.radRightCenter.Location = New System.Drawing.Point(83, 42)
        Me.radRightCenter.Name = "radRightCenter"
        Me.radRightCenter.Size = New System.Drawing.Size(31, 16)
        Me.radRightCenter.TabIndex = 5
        Me.radRightCenter.TabStop = True
        '
        'radCenterCenter
        '
        Me.radCenterCenter.Appearance = System.Windows.Forms.Appearance.Button
        Me.radCenterCenter.Location = New System.Drawing.Point(52, 42)
        Me.radCenterCenter.Name = "radCenterCenter"
        Me.radCenterCenter.Size = New System.Drawing.Size(31, 16)
        Me.radCenterCenter.TabIndex = 4
        '
        'radLeftCenter
        '
        Me.radLeftCenter.Appearance = System.Windows.Forms.Appearance.Button
        Me.radLeftCenter.Location = New System.Drawing.Point(21, 42)
        Me.radLeftCenter.Name = "radLeftCenter"
        Me.radLeftCenter.Size = New System.Drawing.Size(31, 16)
        Me.radLeftCenter.TabIndex = 3
        '
        'radRightTop
        '
        Me.radRightTop.Appearance = System.Windows.Forms.Appearance.Button
        Me.radRightTop.Location = New System.Drawing.Point(83, 26)
        Me.radRightTop.Name = "radRightTop"
        Me.radRightTop.Size = New System.Drawing.Size(31, 16)
        Me.radRightTop.TabIndex = 2
        '
        'radCenterTop
        '
        Me.radCenterTop.Appearance = System.Windows.Forms.Appearance.Button
        Me.radCenterTop.Location = New System.Drawing.Point(52, 26)
        Me.radCenterTop.Name = "radCenterTop"
        Me.radCenterTop.Size = New System.Drawing.Size(31, 16)
        Me.radCenterTop.TabIndex = 1
        '
        'label41
        '
        Me.label41.Location = New System.Drawing.Point(8, 162)
        Me.label41.Name = "label41"
        Me.label41.Size = New System.Drawing.Size(18, 17)
        Me.label41.TabIndex = 64
        Me.label41.Text = "w:"
        '
        'radLeftTop
        '
        Me.radLeftTop.Appearance = System.Windows.Forms.Appearance.Button
        Me.radLeftTop.Location = New System.Drawing.Point(21, 26)
        Me.radLeftTop.Name = "radLeftTop"
        Me.radLeftTop.Size = New System.Drawing.Size(31, 16)
        Me.radLeftTop.TabIndex = 0
        '
        'label32
        '
        Me.label32.Location = New System.Drawing.Point(8, 141)
        Me.label32.Name = "label32"
        Me.label32.Size = New System.Drawing.Size(18, 17)
        Me.label32.TabIndex = 64
        Me.label32.Text = "x:"
        '
        'label35
        '
        Me.label35.Location = New System.Drawing.Point(63, 163)
        Me.label35.Name = "label35"
        Me.label35.Size = New System.Drawing.Size(18, 15)
        Me.label35.TabIndex = 65
        Me.label35.Text = "h:"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(2, 13)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(53, 15)
        Me.Label36.TabIndex = 64
        Me.Label36.Text = "SPi-V"
        '
        'label29
        '
        Me.label29.Location = New System.Drawing.Point(63, 142)
        Me.label29.Name = "label29"
        Me.label29.Size = New System.Drawing.Size(18, 15)
        Me.label29.TabIndex = 65
        Me.label29.Text = "y:"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 96)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(18, 17)
        Me.Label38.TabIndex = 64
        Me.Label38.Text = "x:"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(63, 97)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(18, 15)
        Me.Label39.TabIndex = 65
        Me.Label39.Text = "y:"
        '
        'gBoxDeclination
        '
        Me.gBoxDeclination.Controls.Add(Me.CtrlBearing)
        Me.gBoxDeclination.Controls.Add(Me.cbxHSMap)
        Me.gBoxDeclination.Controls.Add(Me.Label33)
        Me.gBoxDeclination.Controls.Add(Me.Label30)
        Me.gBoxDeclination.Controls.Add(Me.txtDeclination)
        Me.gBoxDeclination.Controls.Add(Me.Label40)
        Me.gBoxDeclination.Location = New System.Drawing.Point(145, 3)
        Me.gBoxDeclination.Name = "gBoxDeclination"
        Me.gBoxDeclination.Size = New System.Drawing.Size(208, 130)
        Me.gBoxDeclination.TabIndex = 63
        Me.gBoxDeclination.TabStop = False
        Me.gBoxDeclination.Text = "False orientation/bearing of pano"
        '
        'CtrlBearing
        '
        Me.CtrlBearing.angleMax = 360
        Me.CtrlBearing.angleMin = 0
        Me.CtrlBearing.angleValue = CType(0, Short)
        Me.CtrlBearing.BackColor = System.Drawing.Color.Transparent
        Me.CtrlBearing.Background = "knob_bg_round.gif"
        Me.CtrlBearing.Foreground = "knob_fg.gif"
        Me.CtrlBearing.isLimited = True
        Me.CtrlBearing.isLocked = False
        Me.CtrlBearing.Location = New System.Drawing.Point(129, 20)
        Me.CtrlBearing.Name = "CtrlBearing"
        Me.CtrlBearing.scaleSize = 0.6
        Me.CtrlBearing.Size = New System.Drawing.Size(72, 72)
        Me.CtrlBearing.TabIndex = 63
        '
        'cbxHSMap
        '
        Me.cbxHSMap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxHSMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxHSMap.ItemHeight = 13
        Me.cbxHSMap.Location = New System.Drawing.Point(49, 42)
        Me.cbxHSMap.Name = "cbxHSMap"
        Me.cbxHSMap.Size = New System.Drawing.Size(74, 21)
        Me.cbxHSMap.TabIndex = 57
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(6, 45)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 19)
        Me.Label33.TabIndex = 62
        Me.Label33.Text = "HS:"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(6, 23)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 19)
        Me.Label30.TabIndex = 61
        Me.Label30.Text = "Degree:"
        '
        'txtDeclination
        '
        Me.txtDeclination.Location = New System.Drawing.Point(83, 20)
        Me.txtDeclination.MaxLength = 360
        Me.txtDeclination.Name = "txtDeclination"
        Me.txtDeclination.Size = New System.Drawing.Size(40, 20)
        Me.txtDeclination.TabIndex = 60
        Me.txtDeclination.Text = "0"
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(5, 68)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(134, 54)
        Me.Label40.TabIndex = 64
        Me.Label40.Text = "Make the compass pointing in the direction, the pano is looking to at pan=0."
        '
        'chkUIControl4Map
        '
        Me.chkUIControl4Map.Location = New System.Drawing.Point(359, 103)
        Me.chkUIControl4Map.Name = "chkUIControl4Map"
        Me.chkUIControl4Map.Size = New System.Drawing.Size(63, 22)
        Me.chkUIControl4Map.TabIndex = 4
        Me.chkUIControl4Map.Text = "Extra map button "
        Me.chkUIControl4Map.Visible = False
        '
        'TabPanoADR
        '
        Me.TabPanoADR.Controls.Add(Me.txtADRStepIncrease)
        Me.TabPanoADR.Controls.Add(Me.txtADRMaxStep)
        Me.TabPanoADR.Controls.Add(Me.txtADRMax)
        Me.TabPanoADR.Controls.Add(Me.cbxADRDistribution)
        Me.TabPanoADR.Controls.Add(Me.cbxADRSpots)
        Me.TabPanoADR.Controls.Add(Me.label26)
        Me.TabPanoADR.Controls.Add(Me.label24)
        Me.TabPanoADR.Controls.Add(Me.label25)
        Me.TabPanoADR.Controls.Add(Me.label22)
        Me.TabPanoADR.Controls.Add(Me.label21)
        Me.TabPanoADR.Controls.Add(Me.label18)
        Me.TabPanoADR.Controls.Add(Me.label14)
        Me.TabPanoADR.Controls.Add(Me.btnADRBlurMean)
        Me.TabPanoADR.Controls.Add(Me.btnADRBlurGauss)
        Me.TabPanoADR.Controls.Add(Me.btnADRMaskReset)
        Me.TabPanoADR.Controls.Add(Me.txtADRMin)
        Me.TabPanoADR.Controls.Add(Me.label15)
        Me.TabPanoADR.Controls.Add(Me.tBarContrast)
        Me.TabPanoADR.Controls.Add(Me.PicBoxADRMask)
        Me.TabPanoADR.Controls.Add(Me.chkAutoBlendMask)
        Me.TabPanoADR.Controls.Add(Me.btnADRSaveBlendMask)
        Me.TabPanoADR.Controls.Add(Me.btnADRLoadMaskImage)
        Me.TabPanoADR.Controls.Add(Me.btnADRLoadDarkImage)
        Me.TabPanoADR.Controls.Add(Me.PicBoxADRDarkImage)
        Me.TabPanoADR.Controls.Add(Me.label13)
        Me.TabPanoADR.Controls.Add(Me.label2)
        Me.TabPanoADR.Controls.Add(Me.chkApplyADR)
        Me.TabPanoADR.Location = New System.Drawing.Point(4, 22)
        Me.TabPanoADR.Name = "TabPanoADR"
        Me.TabPanoADR.Size = New System.Drawing.Size(435, 192)
        Me.TabPanoADR.TabIndex = 3
        Me.TabPanoADR.Text = "ADR"
        Me.TabPanoADR.UseVisualStyleBackColor = True
        '
        'txtADRStepIncrease
        '
        Me.txtADRStepIncrease.Location = New System.Drawing.Point(100, 132)
        Me.txtADRStepIncrease.MaxLength = 3
        Me.txtADRStepIncrease.Name = "txtADRStepIncrease"
        Me.txtADRStepIncrease.Size = New System.Drawing.Size(33, 20)
        Me.txtADRStepIncrease.TabIndex = 10
        Me.txtADRStepIncrease.Text = "5"
        Me.ToolTip1.SetToolTip(Me.txtADRStepIncrease, "dampens the step on each iteration")
        AddHandler Me.txtADRStepIncrease.Leave, AddressOf Me.TxtADRStepIncreaseLeave
        '
        'txtADRMaxStep
        '
        Me.txtADRMaxStep.Location = New System.Drawing.Point(33, 132)
        Me.txtADRMaxStep.MaxLength = 3
        Me.txtADRMaxStep.Name = "txtADRMaxStep"
        Me.txtADRMaxStep.Size = New System.Drawing.Size(33, 20)
        Me.txtADRMaxStep.TabIndex = 10
        Me.txtADRMaxStep.Text = "1"
        Me.ToolTip1.SetToolTip(Me.txtADRMaxStep, "Controls the maximum step on each iteration for value to reach its destination v" & _
                "alue")
        AddHandler Me.txtADRMaxStep.Leave, AddressOf Me.TxtADRMaxStepLeave
        '
        'txtADRMax
        '
        Me.txtADRMax.Location = New System.Drawing.Point(100, 108)
        Me.txtADRMax.MaxLength = 3
        Me.txtADRMax.Name = "txtADRMax"
        Me.txtADRMax.Size = New System.Drawing.Size(33, 20)
        Me.txtADRMax.TabIndex = 10
        Me.txtADRMax.Text = "0"
        Me.ToolTip1.SetToolTip(Me.txtADRMax, "Specifies the upper limit/lowest blend value of the metered value. Must be lower " & _
                "than min value")
        AddHandler Me.txtADRMax.Leave, AddressOf Me.TxtADRMaxLeave
        '
        'cbxADRDistribution
        '
        Me.cbxADRDistribution.FormattingEnabled = True
        Me.cbxADRDistribution.Items.AddRange(New Object() {"0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9", "1.0"})
        Me.cbxADRDistribution.Location = New System.Drawing.Point(87, 68)
        Me.cbxADRDistribution.Name = "cbxADRDistribution"
        Me.cbxADRDistribution.Size = New System.Drawing.Size(46, 21)
        Me.cbxADRDistribution.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cbxADRDistribution, "Specifies how much of the view the meter spots cover")
        AddHandler Me.cbxADRDistribution.SelectedValueChanged, AddressOf Me.CbxADRDistributionSelectedValueChanged
        '
        'cbxADRSpots
        '
        Me.cbxADRSpots.FormattingEnabled = True
        Me.cbxADRSpots.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cbxADRSpots.Location = New System.Drawing.Point(87, 44)
        Me.cbxADRSpots.Name = "cbxADRSpots"
        Me.cbxADRSpots.Size = New System.Drawing.Size(46, 21)
        Me.cbxADRSpots.Sorted = True
        Me.cbxADRSpots.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cbxADRSpots, "Number of spots for meter")
        AddHandler Me.cbxADRSpots.SelectedValueChanged, AddressOf Me.CbxADRSpotsSelectedValueChanged
        '
        'label26
        '
        Me.label26.Location = New System.Drawing.Point(3, 135)
        Me.label26.Name = "label26"
        Me.label26.Size = New System.Drawing.Size(38, 13)
        Me.label26.TabIndex = 12
        Me.label26.Text = "Step"
        '
        'label24
        '
        Me.label24.Location = New System.Drawing.Point(70, 135)
        Me.label24.Name = "label24"
        Me.label24.Size = New System.Drawing.Size(38, 13)
        Me.label24.TabIndex = 12
        Me.label24.Text = "Incr."
        '
        'label25
        '
        Me.label25.Location = New System.Drawing.Point(70, 111)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(34, 13)
        Me.label25.TabIndex = 12
        Me.label25.Text = "max"
        '
        'label22
        '
        Me.label22.Location = New System.Drawing.Point(4, 111)
        Me.label22.Name = "label22"
        Me.label22.Size = New System.Drawing.Size(25, 13)
        Me.label22.TabIndex = 12
        Me.label22.Text = "min"
        '
        'label21
        '
        Me.label21.Location = New System.Drawing.Point(3, 92)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(73, 13)
        Me.label21.TabIndex = 12
        Me.label21.Text = "Meter values"
        '
        'label18
        '
        Me.label18.Location = New System.Drawing.Point(3, 71)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(61, 13)
        Me.label18.TabIndex = 12
        Me.label18.Text = "Distribution"
        '
        'label14
        '
        Me.label14.Location = New System.Drawing.Point(3, 47)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(35, 13)
        Me.label14.TabIndex = 12
        Me.label14.Text = "Spots"
        '
        'btnADRBlurMean
        '
        Me.btnADRBlurMean.Location = New System.Drawing.Point(353, 164)
        Me.btnADRBlurMean.Name = "btnADRBlurMean"
        Me.btnADRBlurMean.Size = New System.Drawing.Size(37, 23)
        Me.btnADRBlurMean.TabIndex = 5
        Me.btnADRBlurMean.Text = "Blur"
        Me.ToolTip1.SetToolTip(Me.btnADRBlurMean, "Apply additional blur on mask")
        Me.btnADRBlurMean.UseVisualStyleBackColor = True
        AddHandler Me.btnADRBlurMean.Click, AddressOf Me.BtnADRBlurMeanClick
        '
        'btnADRBlurGauss
        '
        Me.btnADRBlurGauss.Location = New System.Drawing.Point(394, 81)
        Me.btnADRBlurGauss.Name = "btnADRBlurGauss"
        Me.btnADRBlurGauss.Size = New System.Drawing.Size(26, 23)
        Me.btnADRBlurGauss.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnADRBlurGauss, "Apply additional Gauss blur on mask")
        Me.btnADRBlurGauss.UseVisualStyleBackColor = True
        AddHandler Me.btnADRBlurGauss.Click, AddressOf Me.BtnADRBlurGaussClick
        '
        'btnADRMaskReset
        '
        Me.btnADRMaskReset.Image = CType(resources.GetObject("btnADRMaskReset.Image"), System.Drawing.Image)
        Me.btnADRMaskReset.Location = New System.Drawing.Point(394, 164)
        Me.btnADRMaskReset.Name = "btnADRMaskReset"
        Me.btnADRMaskReset.Size = New System.Drawing.Size(26, 23)
        Me.btnADRMaskReset.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnADRMaskReset, "Reset all changes of mask")
        Me.btnADRMaskReset.UseVisualStyleBackColor = True
        AddHandler Me.btnADRMaskReset.Click, AddressOf Me.BtnADRMaskResetClick
        '
        'txtADRMin
        '
        Me.txtADRMin.Location = New System.Drawing.Point(33, 108)
        Me.txtADRMin.MaxLength = 3
        Me.txtADRMin.Name = "txtADRMin"
        Me.txtADRMin.Size = New System.Drawing.Size(33, 20)
        Me.txtADRMin.TabIndex = 10
        Me.txtADRMin.Text = "100"
        Me.ToolTip1.SetToolTip(Me.txtADRMin, "Specifies the lower limit/highest blend value of the metered value. Must be great" & _
                "er than the max value for blending.")
        AddHandler Me.txtADRMin.Leave, AddressOf Me.TxtADRMinLeave
        '
        'label15
        '
        Me.label15.Location = New System.Drawing.Point(1, 24)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(154, 17)
        Me.label15.TabIndex = 9
        Me.label15.Text = "Params for blending (meter)"
        '
        'tBarContrast
        '
        Me.tBarContrast.AccessibleDescription = ""
        Me.tBarContrast.AccessibleName = ""
        Me.tBarContrast.LargeChange = 10
        Me.tBarContrast.Location = New System.Drawing.Point(351, 99)
        Me.tBarContrast.Maximum = 100
        Me.tBarContrast.Name = "tBarContrast"
        Me.tBarContrast.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tBarContrast.Size = New System.Drawing.Size(42, 68)
        Me.tBarContrast.SmallChange = 10
        Me.tBarContrast.TabIndex = 4
        Me.tBarContrast.TickFrequency = 10
        Me.tBarContrast.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.ToolTip1.SetToolTip(Me.tBarContrast, "Contrast of blend mask")
        Me.tBarContrast.Value = 10
        AddHandler Me.tBarContrast.ValueChanged, AddressOf Me.TBarContrastValueChanged
        '
        'PicBoxADRMask
        '
        Me.PicBoxADRMask.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PicBoxADRMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBoxADRMask.Location = New System.Drawing.Point(188, 107)
        Me.PicBoxADRMask.Name = "PicBoxADRMask"
        Me.PicBoxADRMask.Size = New System.Drawing.Size(160, 80)
        Me.PicBoxADRMask.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicBoxADRMask.TabIndex = 0
        Me.PicBoxADRMask.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicBoxADRMask, "This ist the blend mask used for blending")
        '
        'chkAutoBlendMask
        '
        Me.chkAutoBlendMask.Location = New System.Drawing.Point(250, 87)
        Me.chkAutoBlendMask.Name = "chkAutoBlendMask"
        Me.chkAutoBlendMask.Size = New System.Drawing.Size(54, 21)
        Me.chkAutoBlendMask.TabIndex = 6
        Me.chkAutoBlendMask.Text = "auto"
        Me.ToolTip1.SetToolTip(Me.chkAutoBlendMask, "Calculate blend mask from dark image")
        Me.chkAutoBlendMask.UseVisualStyleBackColor = True
        AddHandler Me.chkAutoBlendMask.Click, AddressOf Me.ChkAutoBlendMaskClick
        '
        'btnADRSaveBlendMask
        '
        Me.btnADRSaveBlendMask.Image = CType(resources.GetObject("btnADRSaveBlendMask.Image"), System.Drawing.Image)
        Me.btnADRSaveBlendMask.Location = New System.Drawing.Point(394, 135)
        Me.btnADRSaveBlendMask.Name = "btnADRSaveBlendMask"
        Me.btnADRSaveBlendMask.Size = New System.Drawing.Size(26, 24)
        Me.btnADRSaveBlendMask.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnADRSaveBlendMask, "Save blend mask to file")
        Me.btnADRSaveBlendMask.UseVisualStyleBackColor = True
        AddHandler Me.btnADRSaveBlendMask.Click, AddressOf Me.BtnADRSaveBlendMaskClick
        '
        'btnADRLoadMaskImage
        '
        Me.btnADRLoadMaskImage.Image = CType(resources.GetObject("btnADRLoadMaskImage.Image"), System.Drawing.Image)
        Me.btnADRLoadMaskImage.Location = New System.Drawing.Point(394, 108)
        Me.btnADRLoadMaskImage.Name = "btnADRLoadMaskImage"
        Me.btnADRLoadMaskImage.Size = New System.Drawing.Size(26, 22)
        Me.btnADRLoadMaskImage.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnADRLoadMaskImage, "Load your own blend mask")
        Me.btnADRLoadMaskImage.UseVisualStyleBackColor = True
        AddHandler Me.btnADRLoadMaskImage.Click, AddressOf Me.BtnADRLoadMaskImageClick
        '
        'btnADRLoadDarkImage
        '
        Me.btnADRLoadDarkImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnADRLoadDarkImage.Image = CType(resources.GetObject("btnADRLoadDarkImage.Image"), System.Drawing.Image)
        Me.btnADRLoadDarkImage.Location = New System.Drawing.Point(310, 21)
        Me.btnADRLoadDarkImage.Name = "btnADRLoadDarkImage"
        Me.btnADRLoadDarkImage.Size = New System.Drawing.Size(26, 22)
        Me.btnADRLoadDarkImage.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnADRLoadDarkImage, "Load dark pano of scene")
        Me.btnADRLoadDarkImage.UseVisualStyleBackColor = True
        AddHandler Me.btnADRLoadDarkImage.Click, AddressOf Me.BtnADRLoadDarkImageClick
        '
        'PicBoxADRDarkImage
        '
        Me.PicBoxADRDarkImage.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PicBoxADRDarkImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBoxADRDarkImage.Location = New System.Drawing.Point(188, 21)
        Me.PicBoxADRDarkImage.Name = "PicBoxADRDarkImage"
        Me.PicBoxADRDarkImage.Size = New System.Drawing.Size(110, 55)
        Me.PicBoxADRDarkImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicBoxADRDarkImage.TabIndex = 0
        Me.PicBoxADRDarkImage.TabStop = False
        '
        'label13
        '
        Me.label13.Location = New System.Drawing.Point(184, 91)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(83, 17)
        Me.label13.TabIndex = 8
        Me.label13.Text = "Blend mask"
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(185, 6)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(192, 16)
        Me.label2.TabIndex = 8
        Me.label2.Text = "Dark pano (same scene as above)"
        '
        'chkApplyADR
        '
        Me.chkApplyADR.Location = New System.Drawing.Point(3, 3)
        Me.chkApplyADR.Name = "chkApplyADR"
        Me.chkApplyADR.Size = New System.Drawing.Size(186, 19)
        Me.chkApplyADR.TabIndex = 7
        Me.chkApplyADR.Text = "Apply Adaptive Dynamic Range"
        Me.chkApplyADR.UseVisualStyleBackColor = True
        AddHandler Me.chkApplyADR.Click, AddressOf Me.ChkApplyADRClick
        AddHandler Me.chkApplyADR.CheckedChanged, AddressOf Me.ChkApplyADRClick
        '
        'tolDrawPoly
        '
        Me.tolDrawPoly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tolDrawPoly.Appearance = System.Windows.Forms.Appearance.Button
        Me.tolDrawPoly.Cursor = System.Windows.Forms.Cursors.Default
        Me.tolDrawPoly.Image = CType(resources.GetObject("tolDrawPoly.Image"), System.Drawing.Image)
        Me.tolDrawPoly.Location = New System.Drawing.Point(451, 156)
        Me.tolDrawPoly.Name = "tolDrawPoly"
        Me.tolDrawPoly.Size = New System.Drawing.Size(36, 27)
        Me.tolDrawPoly.TabIndex = 26
        '
        'tolDrawPoint
        '
        Me.tolDrawPoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tolDrawPoint.Appearance = System.Windows.Forms.Appearance.Button
        Me.tolDrawPoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.tolDrawPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tolDrawPoint.Image = CType(resources.GetObject("tolDrawPoint.Image"), System.Drawing.Image)
        Me.tolDrawPoint.Location = New System.Drawing.Point(451, 101)
        Me.tolDrawPoint.Name = "tolDrawPoint"
        Me.tolDrawPoint.Size = New System.Drawing.Size(36, 27)
        Me.tolDrawPoint.TabIndex = 38
        '
        'tolDrawRect
        '
        Me.tolDrawRect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tolDrawRect.Appearance = System.Windows.Forms.Appearance.Button
        Me.tolDrawRect.Cursor = System.Windows.Forms.Cursors.Default
        Me.tolDrawRect.Image = CType(resources.GetObject("tolDrawRect.Image"), System.Drawing.Image)
        Me.tolDrawRect.Location = New System.Drawing.Point(451, 128)
        Me.tolDrawRect.Name = "tolDrawRect"
        Me.tolDrawRect.Size = New System.Drawing.Size(36, 27)
        Me.tolDrawRect.TabIndex = 37
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel.Enabled = False
        Me.btnDel.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDel.ForeColor = System.Drawing.SystemColors.Info
        Me.btnDel.Image = CType(resources.GetObject("btnDel.Image"), System.Drawing.Image)
        Me.btnDel.Location = New System.Drawing.Point(454, 305)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(36, 43)
        Me.btnDel.TabIndex = 34
        Me.btnDel.Text = "Pano"
        '
        'TabNadirLayer
        '
        Me.TabNadirLayer.Controls.Add(Me.btnRemoveCapImage)
        Me.TabNadirLayer.Controls.Add(Me.btnLoadCapImage)
        Me.TabNadirLayer.Controls.Add(Me.PicBoxCap)
        Me.TabNadirLayer.Controls.Add(Me.chkGlobalCapImage)
        Me.TabNadirLayer.Controls.Add(Me.gBoxNadirCap)
        Me.TabNadirLayer.Location = New System.Drawing.Point(4, 22)
        Me.TabNadirLayer.Name = "TabNadirLayer"
        Me.TabNadirLayer.Size = New System.Drawing.Size(493, 460)
        Me.TabNadirLayer.TabIndex = 2
        Me.TabNadirLayer.Text = "Nadir/Cap/Flat"
        Me.TabNadirLayer.UseVisualStyleBackColor = True
        '
        'btnRemoveCapImage
        '
        Me.btnRemoveCapImage.Location = New System.Drawing.Point(302, 6)
        Me.btnRemoveCapImage.Name = "btnRemoveCapImage"
        Me.btnRemoveCapImage.Size = New System.Drawing.Size(73, 22)
        Me.btnRemoveCapImage.TabIndex = 25
        Me.btnRemoveCapImage.Text = "remove"
        '
        'btnLoadCapImage
        '
        Me.btnLoadCapImage.Location = New System.Drawing.Point(226, 6)
        Me.btnLoadCapImage.Name = "btnLoadCapImage"
        Me.btnLoadCapImage.Size = New System.Drawing.Size(73, 22)
        Me.btnLoadCapImage.TabIndex = 24
        Me.btnLoadCapImage.Text = "load image"
        '
        'PicBoxCap
        '
        Me.PicBoxCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBoxCap.Location = New System.Drawing.Point(9, 34)
        Me.PicBoxCap.Name = "PicBoxCap"
        Me.PicBoxCap.Size = New System.Drawing.Size(157, 157)
        Me.PicBoxCap.TabIndex = 23
        Me.PicBoxCap.TabStop = False
        '
        'chkGlobalCapImage
        '
        Me.chkGlobalCapImage.Location = New System.Drawing.Point(9, 6)
        Me.chkGlobalCapImage.Name = "chkGlobalCapImage"
        Me.chkGlobalCapImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGlobalCapImage.Size = New System.Drawing.Size(233, 24)
        Me.chkGlobalCapImage.TabIndex = 22
        Me.chkGlobalCapImage.Text = "Same nadir/cap/flat image for all panos"
        '
        'gBoxNadirCap
        '
        Me.gBoxNadirCap.Controls.Add(Me.cbxLinkNadirPano)
        Me.gBoxNadirCap.Controls.Add(Me.txtLinkNadirHTML)
        Me.gBoxNadirCap.Controls.Add(Me.radNadirLinkToHTML)
        Me.gBoxNadirCap.Controls.Add(Me.radNadirLinkToPano)
        Me.gBoxNadirCap.Controls.Add(Me.Label27)
        Me.gBoxNadirCap.Controls.Add(Me.Label19)
        Me.gBoxNadirCap.Controls.Add(Me.txtNadirSize)
        Me.gBoxNadirCap.Controls.Add(Me.txtNadirTilt)
        Me.gBoxNadirCap.Controls.Add(Me.txtNadirPan)
        Me.gBoxNadirCap.Controls.Add(Me.txtNadirRoll)
        Me.gBoxNadirCap.Controls.Add(Me.Label17)
        Me.gBoxNadirCap.Controls.Add(Me.Label16)
        Me.gBoxNadirCap.Controls.Add(Me.chkKeepOriented)
        Me.gBoxNadirCap.Location = New System.Drawing.Point(226, 34)
        Me.gBoxNadirCap.Name = "gBoxNadirCap"
        Me.gBoxNadirCap.Size = New System.Drawing.Size(234, 157)
        Me.gBoxNadirCap.TabIndex = 57
        Me.gBoxNadirCap.TabStop = False
        '
        'cbxLinkNadirPano
        '
        Me.cbxLinkNadirPano.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLinkNadirPano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxLinkNadirPano.ItemHeight = 13
        Me.cbxLinkNadirPano.Location = New System.Drawing.Point(102, 17)
        Me.cbxLinkNadirPano.Name = "cbxLinkNadirPano"
        Me.cbxLinkNadirPano.Size = New System.Drawing.Size(121, 21)
        Me.cbxLinkNadirPano.TabIndex = 28
        '
        'txtLinkNadirHTML
        '
        Me.txtLinkNadirHTML.Enabled = False
        Me.txtLinkNadirHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLinkNadirHTML.Location = New System.Drawing.Point(16, 57)
        Me.txtLinkNadirHTML.Name = "txtLinkNadirHTML"
        Me.txtLinkNadirHTML.Size = New System.Drawing.Size(207, 20)
        Me.txtLinkNadirHTML.TabIndex = 29
        Me.txtLinkNadirHTML.Text = "newhtml"
        '
        'radNadirLinkToHTML
        '
        Me.radNadirLinkToHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radNadirLinkToHTML.Location = New System.Drawing.Point(15, 35)
        Me.radNadirLinkToHTML.Name = "radNadirLinkToHTML"
        Me.radNadirLinkToHTML.Size = New System.Drawing.Size(104, 24)
        Me.radNadirLinkToHTML.TabIndex = 27
        Me.radNadirLinkToHTML.Text = "Link to HTML"
        '
        'radNadirLinkToPano
        '
        Me.radNadirLinkToPano.Checked = True
        Me.radNadirLinkToPano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radNadirLinkToPano.Location = New System.Drawing.Point(15, 15)
        Me.radNadirLinkToPano.Name = "radNadirLinkToPano"
        Me.radNadirLinkToPano.Size = New System.Drawing.Size(91, 24)
        Me.radNadirLinkToPano.TabIndex = 26
        Me.radNadirLinkToPano.TabStop = True
        Me.radNadirLinkToPano.Text = "Link to pano"
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(156, 87)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(27, 15)
        Me.Label27.TabIndex = 56
        Me.Label27.Text = "Roll:"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(12, 87)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(27, 15)
        Me.Label19.TabIndex = 54
        Me.Label19.Text = "Pan:"
        '
        'txtNadirSize
        '
        Me.txtNadirSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNadirSize.Location = New System.Drawing.Point(40, 124)
        Me.txtNadirSize.Name = "txtNadirSize"
        Me.txtNadirSize.Size = New System.Drawing.Size(41, 20)
        Me.txtNadirSize.TabIndex = 50
        Me.txtNadirSize.Text = "20"
        Me.ToolTip1.SetToolTip(Me.txtNadirSize, "Size of image. Unit depends on output format ")
        '
        'txtNadirTilt
        '
        Me.txtNadirTilt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNadirTilt.Location = New System.Drawing.Point(107, 84)
        Me.txtNadirTilt.MaxLength = 10
        Me.txtNadirTilt.Name = "txtNadirTilt"
        Me.txtNadirTilt.Size = New System.Drawing.Size(41, 20)
        Me.txtNadirTilt.TabIndex = 48
        Me.txtNadirTilt.Text = "-90"
        '
        'txtNadirPan
        '
        Me.txtNadirPan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNadirPan.Location = New System.Drawing.Point(39, 84)
        Me.txtNadirPan.MaxLength = 10
        Me.txtNadirPan.Name = "txtNadirPan"
        Me.txtNadirPan.Size = New System.Drawing.Size(41, 20)
        Me.txtNadirPan.TabIndex = 53
        Me.txtNadirPan.Text = "0"
        '
        'txtNadirRoll
        '
        Me.txtNadirRoll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNadirRoll.Location = New System.Drawing.Point(182, 84)
        Me.txtNadirRoll.MaxLength = 10
        Me.txtNadirRoll.Name = "txtNadirRoll"
        Me.txtNadirRoll.Size = New System.Drawing.Size(41, 20)
        Me.txtNadirRoll.TabIndex = 55
        Me.txtNadirRoll.Text = "0"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 127)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(31, 15)
        Me.Label17.TabIndex = 51
        Me.Label17.Text = "Size:"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(84, 87)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(27, 15)
        Me.Label16.TabIndex = 49
        Me.Label16.Text = "Tilt:"
        '
        'chkKeepOriented
        '
        Me.chkKeepOriented.Checked = True
        Me.chkKeepOriented.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKeepOriented.Location = New System.Drawing.Point(107, 123)
        Me.chkKeepOriented.Name = "chkKeepOriented"
        Me.chkKeepOriented.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKeepOriented.Size = New System.Drawing.Size(101, 24)
        Me.chkKeepOriented.TabIndex = 57
        Me.chkKeepOriented.Text = "keep oriented"
        AddHandler Me.chkKeepOriented.CheckedChanged, AddressOf Me.chkKeepOriented_CheckedChanged
        '
        'TabThumbGallery
        '
        Me.TabThumbGallery.Controls.Add(Me.cbxGalleryPosition)
        Me.TabThumbGallery.Controls.Add(Me.txtNavRightImage)
        Me.TabThumbGallery.Controls.Add(Me.label52)
        Me.TabThumbGallery.Controls.Add(Me.txtNavLeftImage)
        Me.TabThumbGallery.Controls.Add(Me.btnNavRightImage)
        Me.TabThumbGallery.Controls.Add(Me.label51)
        Me.TabThumbGallery.Controls.Add(Me.btnNavLeftImage)
        Me.TabThumbGallery.Controls.Add(Me.txtFontName)
        Me.TabThumbGallery.Controls.Add(Me.txtAlpha)
        Me.TabThumbGallery.Controls.Add(Me.PanelTextColor)
        Me.TabThumbGallery.Controls.Add(Me.PanelColor)
        Me.TabThumbGallery.Controls.Add(Me.label45)
        Me.TabThumbGallery.Controls.Add(Me.txtGalleryHeight)
        Me.TabThumbGallery.Controls.Add(Me.label46)
        Me.TabThumbGallery.Controls.Add(Me.label47)
        Me.TabThumbGallery.Controls.Add(Me.label48)
        Me.TabThumbGallery.Controls.Add(Me.label49)
        Me.TabThumbGallery.Controls.Add(Me.label50)
        Me.TabThumbGallery.Controls.Add(Me.chkCreateThumbGallery)
        Me.TabThumbGallery.Location = New System.Drawing.Point(4, 22)
        Me.TabThumbGallery.Name = "TabThumbGallery"
        Me.TabThumbGallery.Size = New System.Drawing.Size(493, 460)
        Me.TabThumbGallery.TabIndex = 3
        Me.TabThumbGallery.Text = "Thumb gallery"
        Me.TabThumbGallery.UseVisualStyleBackColor = True
        '
        'cbxGalleryPosition
        '
        Me.cbxGalleryPosition.FormattingEnabled = True
        Me.cbxGalleryPosition.Items.AddRange(New Object() {"T", "B", "L", "R"})
        Me.cbxGalleryPosition.Location = New System.Drawing.Point(87, 91)
        Me.cbxGalleryPosition.Name = "cbxGalleryPosition"
        Me.cbxGalleryPosition.Size = New System.Drawing.Size(46, 21)
        Me.cbxGalleryPosition.TabIndex = 164
        AddHandler Me.cbxGalleryPosition.SelectedIndexChanged, AddressOf Me.CbxGalleryPositionSelectedIndexChanged
        '
        'txtNavRightImage
        '
        Me.txtNavRightImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNavRightImage.BackColor = System.Drawing.SystemColors.Window
        Me.txtNavRightImage.Location = New System.Drawing.Point(87, 143)
        Me.txtNavRightImage.Name = "txtNavRightImage"
        Me.txtNavRightImage.Size = New System.Drawing.Size(211, 20)
        Me.txtNavRightImage.TabIndex = 161
        Me.ToolTip1.SetToolTip(Me.txtNavRightImage, "Image for navigation button in gallery")
        '
        'label52
        '
        Me.label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label52.Location = New System.Drawing.Point(10, 144)
        Me.label52.Name = "label52"
        Me.label52.Size = New System.Drawing.Size(70, 18)
        Me.label52.TabIndex = 163
        Me.label52.Text = "Nav right:"
        '
        'txtNavLeftImage
        '
        Me.txtNavLeftImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNavLeftImage.BackColor = System.Drawing.SystemColors.Window
        Me.txtNavLeftImage.Location = New System.Drawing.Point(87, 117)
        Me.txtNavLeftImage.Name = "txtNavLeftImage"
        Me.txtNavLeftImage.Size = New System.Drawing.Size(211, 20)
        Me.txtNavLeftImage.TabIndex = 161
        Me.ToolTip1.SetToolTip(Me.txtNavLeftImage, "Image for navigation button in gallery")
        '
        'btnNavRightImage
        '
        Me.btnNavRightImage.Image = CType(resources.GetObject("btnNavRightImage.Image"), System.Drawing.Image)
        Me.btnNavRightImage.Location = New System.Drawing.Point(302, 143)
        Me.btnNavRightImage.Name = "btnNavRightImage"
        Me.btnNavRightImage.Size = New System.Drawing.Size(27, 20)
        Me.btnNavRightImage.TabIndex = 162
        Me.btnNavRightImage.Tag = "'go right'"
        Me.ToolTip1.SetToolTip(Me.btnNavRightImage, "Select image file")
        AddHandler Me.btnNavRightImage.Click, AddressOf Me.btnGalleryNavigationImage_Click
        '
        'label51
        '
        Me.label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label51.Location = New System.Drawing.Point(10, 118)
        Me.label51.Name = "label51"
        Me.label51.Size = New System.Drawing.Size(70, 18)
        Me.label51.TabIndex = 163
        Me.label51.Text = "Nav left:"
        Me.ToolTip1.SetToolTip(Me.label51, "Image for navigation left")
        '
        'btnNavLeftImage
        '
        Me.btnNavLeftImage.Image = CType(resources.GetObject("btnNavLeftImage.Image"), System.Drawing.Image)
        Me.btnNavLeftImage.Location = New System.Drawing.Point(302, 117)
        Me.btnNavLeftImage.Name = "btnNavLeftImage"
        Me.btnNavLeftImage.Size = New System.Drawing.Size(27, 20)
        Me.btnNavLeftImage.TabIndex = 162
        Me.btnNavLeftImage.Tag = "'go left'"
        Me.ToolTip1.SetToolTip(Me.btnNavLeftImage, "Select image file")
        AddHandler Me.btnNavLeftImage.Click, AddressOf Me.btnGalleryNavigationImage_Click
        '
        'txtFontName
        '
        Me.txtFontName.Location = New System.Drawing.Point(218, 91)
        Me.txtFontName.Name = "txtFontName"
        Me.txtFontName.Size = New System.Drawing.Size(111, 20)
        Me.txtFontName.TabIndex = 151
        Me.ToolTip1.SetToolTip(Me.txtFontName, "Name of the font for tooltips")
        AddHandler Me.txtFontName.Leave, AddressOf Me.txtFont_Leave
        '
        'txtAlpha
        '
        Me.txtAlpha.Location = New System.Drawing.Point(87, 65)
        Me.txtAlpha.Name = "txtAlpha"
        Me.txtAlpha.Size = New System.Drawing.Size(46, 20)
        Me.txtAlpha.TabIndex = 149
        AddHandler Me.txtAlpha.Leave, AddressOf Me.txtAlpha_Leave
        '
        'PanelTextColor
        '
        Me.PanelTextColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelTextColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelTextColor.Location = New System.Drawing.Point(218, 65)
        Me.PanelTextColor.Name = "PanelTextColor"
        Me.PanelTextColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelTextColor.TabIndex = 159
        Me.ToolTip1.SetToolTip(Me.PanelTextColor, "Color for tooltips")
        AddHandler Me.PanelTextColor.Click, AddressOf Me.GalleryPanelColor_Click
        '
        'PanelColor
        '
        Me.PanelColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelColor.Location = New System.Drawing.Point(218, 39)
        Me.PanelColor.Name = "PanelColor"
        Me.PanelColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelColor.TabIndex = 160
        Me.ToolTip1.SetToolTip(Me.PanelColor, "Color for gallery background")
        AddHandler Me.PanelColor.Click, AddressOf Me.GalleryPanelColor_Click
        '
        'label45
        '
        Me.label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label45.Location = New System.Drawing.Point(161, 94)
        Me.label45.Name = "label45"
        Me.label45.Size = New System.Drawing.Size(82, 15)
        Me.label45.TabIndex = 157
        Me.label45.Text = "Font:"
        '
        'txtGalleryHeight
        '
        Me.txtGalleryHeight.Location = New System.Drawing.Point(87, 39)
        Me.txtGalleryHeight.Name = "txtGalleryHeight"
        Me.txtGalleryHeight.Size = New System.Drawing.Size(46, 20)
        Me.txtGalleryHeight.TabIndex = 150
        Me.ToolTip1.SetToolTip(Me.txtGalleryHeight, "Height of gallery")
        AddHandler Me.txtGalleryHeight.Leave, AddressOf Me.txtGalleryHeight_Leave
        '
        'label46
        '
        Me.label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label46.Location = New System.Drawing.Point(7, 94)
        Me.label46.Name = "label46"
        Me.label46.Size = New System.Drawing.Size(82, 15)
        Me.label46.TabIndex = 158
        Me.label46.Text = "Position:"
        Me.label46.Visible = False
        '
        'label47
        '
        Me.label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label47.Location = New System.Drawing.Point(7, 68)
        Me.label47.Name = "label47"
        Me.label47.Size = New System.Drawing.Size(82, 15)
        Me.label47.TabIndex = 153
        Me.label47.Text = "Transparency:"
        Me.ToolTip1.SetToolTip(Me.label47, "Transparency for thumb if no mouse over")
        '
        'label48
        '
        Me.label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label48.Location = New System.Drawing.Point(161, 68)
        Me.label48.Name = "label48"
        Me.label48.Size = New System.Drawing.Size(82, 15)
        Me.label48.TabIndex = 154
        Me.label48.Text = "Textcolor:"
        '
        'label49
        '
        Me.label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label49.Location = New System.Drawing.Point(161, 42)
        Me.label49.Name = "label49"
        Me.label49.Size = New System.Drawing.Size(40, 15)
        Me.label49.TabIndex = 156
        Me.label49.Text = "Color:"
        '
        'label50
        '
        Me.label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label50.Location = New System.Drawing.Point(7, 42)
        Me.label50.Name = "label50"
        Me.label50.Size = New System.Drawing.Size(82, 15)
        Me.label50.TabIndex = 155
        Me.label50.Text = "Size:"
        Me.ToolTip1.SetToolTip(Me.label50, "Size in pixel: height for horizontal and width for vertical gallery")
        '
        'chkCreateThumbGallery
        '
        Me.helpProvider1.SetHelpNavigator(Me.chkCreateThumbGallery, System.Windows.Forms.HelpNavigator.TopicId)
        Me.chkCreateThumbGallery.Location = New System.Drawing.Point(9, 14)
        Me.chkCreateThumbGallery.Name = "chkCreateThumbGallery"
        Me.helpProvider1.SetShowHelp(Me.chkCreateThumbGallery, True)
        Me.chkCreateThumbGallery.Size = New System.Drawing.Size(316, 19)
        Me.chkCreateThumbGallery.TabIndex = 0
        Me.chkCreateThumbGallery.Text = "Create thumbnail gallery and embed in html output"
        Me.chkCreateThumbGallery.UseVisualStyleBackColor = True
        AddHandler Me.chkCreateThumbGallery.CheckStateChanged, AddressOf Me.ChkCreateThumbGalleryCheckStateChanged
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        '
        'PanelPanolist
        '
        Me.PanelPanolist.AutoScroll = True
        Me.PanelPanolist.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelPanolist.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PanelPanolist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPanolist.Location = New System.Drawing.Point(3, 16)
        Me.PanelPanolist.Name = "PanelPanolist"
        Me.PanelPanolist.Size = New System.Drawing.Size(154, 517)
        Me.PanelPanolist.TabIndex = 30
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.PanelPanolist)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(508, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 536)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Panoramas"
        '
        'menuStrip1
        '
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripMenuItem1, Me.settingsToolStripMenuItem, Me.helpToolStripMenuItem1})
        Me.menuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Size = New System.Drawing.Size(668, 24)
        Me.menuStrip1.TabIndex = 32
        Me.menuStrip1.Text = "menuStrip1"
        '
        'toolStripMenuItem1
        '
        Me.toolStripMenuItem1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newTourToolStripMenuItem, Me.openTourToolStripMenuItem, Me.toolStripSeparator1, Me.saveToolStripMenuItem, Me.saveAsToolStripMenuItem, Me.toolStripSeparator2, Me.exitToolStripMenuItem, Me.toolStripSeparator3, Me.makeADonationToolStripMenuItem})
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        Me.toolStripMenuItem1.Size = New System.Drawing.Size(35, 20)
        Me.toolStripMenuItem1.Text = "File"
        '
        'newTourToolStripMenuItem
        '
        Me.newTourToolStripMenuItem.Image = CType(resources.GetObject("newTourToolStripMenuItem.Image"), System.Drawing.Image)
        Me.newTourToolStripMenuItem.Name = "newTourToolStripMenuItem"
        Me.newTourToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.newTourToolStripMenuItem.Text = "New"
        Me.newTourToolStripMenuItem.ToolTipText = "Start new tour"
        AddHandler Me.newTourToolStripMenuItem.Click, AddressOf Me.ToolStripMenuItem_NewTour_Click
        '
        'openTourToolStripMenuItem
        '
        Me.openTourToolStripMenuItem.Image = CType(resources.GetObject("openTourToolStripMenuItem.Image"), System.Drawing.Image)
        Me.openTourToolStripMenuItem.Name = "openTourToolStripMenuItem"
        Me.openTourToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.openTourToolStripMenuItem.Text = "Open"
        Me.openTourToolStripMenuItem.ToolTipText = "Open saved tour"
        AddHandler Me.openTourToolStripMenuItem.Click, AddressOf Me.ToolStripMenuItem_LoadTour_Click
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(161, 6)
        '
        'saveToolStripMenuItem
        '
        Me.saveToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.saveToolStripMenuItem.Name = "saveToolStripMenuItem"
        Me.saveToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.saveToolStripMenuItem.Text = "Save"
        Me.saveToolStripMenuItem.ToolTipText = "Save current project"
        AddHandler Me.saveToolStripMenuItem.Click, AddressOf Me.ToolStripMenuItem_SaveTour_Click
        '
        'saveAsToolStripMenuItem
        '
        Me.saveAsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.saveAsToolStripMenuItem.Name = "saveAsToolStripMenuItem"
        Me.saveAsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.saveAsToolStripMenuItem.Text = "Save as"
        Me.saveAsToolStripMenuItem.ToolTipText = "Save current project as ..."
        AddHandler Me.saveAsToolStripMenuItem.Click, AddressOf Me.ToolStripMenuItem_SaveTourAs_Click
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(161, 6)
        '
        'exitToolStripMenuItem
        '
        Me.exitToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.exitToolStripMenuItem.Name = "exitToolStripMenuItem"
        Me.exitToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.exitToolStripMenuItem.Text = "Exit"
        Me.exitToolStripMenuItem.ToolTipText = "Close JATC"
        AddHandler Me.exitToolStripMenuItem.Click, AddressOf Me.ToolStripMenuItem_Exit_Click
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(161, 6)
        '
        'makeADonationToolStripMenuItem
        '
        Me.makeADonationToolStripMenuItem.Name = "makeADonationToolStripMenuItem"
        Me.makeADonationToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.makeADonationToolStripMenuItem.Text = "Make a donation"
        Me.makeADonationToolStripMenuItem.ToolTipText = "Make a donation via PayPal"
        AddHandler Me.makeADonationToolStripMenuItem.Click, AddressOf Me.MakeADonationToolStripMenuItemClick
        '
        'settingsToolStripMenuItem
        '
        Me.settingsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.settingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_OutputIndependent, Me.sPiVToolStripMenuItem, Me.purePlayerProToolStripMenuItem, Me.PTViewerToolStripMenuItem, Me.flashPanoramaPlayerToolStripMenuItem, Me.thumbGalleryToolStripMenuItem})
        Me.settingsToolStripMenuItem.Name = "settingsToolStripMenuItem"
        Me.settingsToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.settingsToolStripMenuItem.Text = "Settings"
        '
        'ToolStripMenuItem_OutputIndependent
        '
        Me.ToolStripMenuItem_OutputIndependent.Name = "ToolStripMenuItem_OutputIndependent"
        Me.ToolStripMenuItem_OutputIndependent.Size = New System.Drawing.Size(188, 22)
        Me.ToolStripMenuItem_OutputIndependent.Text = "General"
        Me.ToolStripMenuItem_OutputIndependent.ToolTipText = "General settings,output independent"
        AddHandler Me.ToolStripMenuItem_OutputIndependent.Click, AddressOf Me.ToolStripMenuItem_SettingsOutputIndependent_Click
        '
        'sPiVToolStripMenuItem
        '
        Me.sPiVToolStripMenuItem.Name = "sPiVToolStripMenuItem"
        Me.sPiVToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.sPiVToolStripMenuItem.Text = "SPi-V"
        Me.sPiVToolStripMenuItem.ToolTipText = "Settings for SPi-V output"
        AddHandler Me.sPiVToolStripMenuItem.Click, AddressOf Me.ToolStripMenuItem_SettingsSPiV_Click
        '
        'purePlayerProToolStripMenuItem
        '
        Me.purePlayerProToolStripMenuItem.Name = "purePlayerProToolStripMenuItem"
        Me.purePlayerProToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.purePlayerProToolStripMenuItem.Text = "PurePlayer/Pro"
        Me.purePlayerProToolStripMenuItem.ToolTipText = "Settings for PurePlayer/Pro output"
        AddHandler Me.purePlayerProToolStripMenuItem.Click, AddressOf Me.ToolStripMenuItem_SettingsIVP_Click
        '
        'PTViewerToolStripMenuItem
        '
        Me.PTViewerToolStripMenuItem.Name = "PTViewerToolStripMenuItem"
        Me.PTViewerToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.PTViewerToolStripMenuItem.Text = "PTViewer"
        Me.PTViewerToolStripMenuItem.ToolTipText = "Settings for PTViewer output"
        AddHandler Me.PTViewerToolStripMenuItem.Click, AddressOf Me.PTViewerToolStripMenuItemClick
        '
        'flashPanoramaPlayerToolStripMenuItem
        '
        Me.flashPanoramaPlayerToolStripMenuItem.Name = "flashPanoramaPlayerToolStripMenuItem"
        Me.flashPanoramaPlayerToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.flashPanoramaPlayerToolStripMenuItem.Text = "FlashPanoramaPlayer"
        AddHandler Me.flashPanoramaPlayerToolStripMenuItem.Click, AddressOf Me.FlashPanoramaPlayerToolStripMenuItemClick
        '
        'thumbGalleryToolStripMenuItem
        '
        Me.thumbGalleryToolStripMenuItem.Name = "thumbGalleryToolStripMenuItem"
        Me.thumbGalleryToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.thumbGalleryToolStripMenuItem.Text = "Thumb gallery"
        Me.thumbGalleryToolStripMenuItem.ToolTipText = "Settings for the thumbnail gallery"
        AddHandler Me.thumbGalleryToolStripMenuItem.Click, AddressOf Me.ThumbGalleryToolStripMenuItemClick
        '
        'helpToolStripMenuItem1
        '
        Me.helpToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.contextHelpToolStripMenuItem, Me.helpToolStripMenuItem2, Me.aboutJATCToolStripMenuItem})
        Me.helpToolStripMenuItem1.Name = "helpToolStripMenuItem1"
        Me.helpToolStripMenuItem1.Size = New System.Drawing.Size(40, 20)
        Me.helpToolStripMenuItem1.Text = "Help"
        '
        'contextHelpToolStripMenuItem
        '
        Me.contextHelpToolStripMenuItem.Name = "contextHelpToolStripMenuItem"
        Me.contextHelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.contextHelpToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.contextHelpToolStripMenuItem.Text = "Context help"
        AddHandler Me.contextHelpToolStripMenuItem.Click, AddressOf Me.HelpToolStripMenuItem1Click
        '
        'helpToolStripMenuItem2
        '
        Me.helpToolStripMenuItem2.Name = "helpToolStripMenuItem2"
        Me.helpToolStripMenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.helpToolStripMenuItem2.Size = New System.Drawing.Size(166, 22)
        Me.helpToolStripMenuItem2.Text = "Help"
        AddHandler Me.helpToolStripMenuItem2.Click, AddressOf Me.HelpToolStripMenuItem1Click
        '
        'aboutJATCToolStripMenuItem
        '
        Me.aboutJATCToolStripMenuItem.Image = CType(resources.GetObject("aboutJATCToolStripMenuItem.Image"), System.Drawing.Image)
        Me.aboutJATCToolStripMenuItem.Name = "aboutJATCToolStripMenuItem"
        Me.aboutJATCToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.aboutJATCToolStripMenuItem.Text = "About JATC ..."
        AddHandler Me.aboutJATCToolStripMenuItem.Click, AddressOf Me.AboutJATCToolStripMenuItemClick
        '
        'tbxMessage
        '
        Me.tbxMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbxMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbxMessage.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.tbxMessage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxMessage.Location = New System.Drawing.Point(0, 512)
        Me.tbxMessage.Multiline = True
        Me.tbxMessage.Name = "tbxMessage"
        Me.tbxMessage.ReadOnly = True
        Me.tbxMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbxMessage.Size = New System.Drawing.Size(501, 47)
        Me.tbxMessage.TabIndex = 33
        AddHandler Me.tbxMessage.MouseDoubleClick, AddressOf Me.TbxMessageMouseDoubleClick
        '
        'frmJATCMain
        '
        Me.ClientSize = New System.Drawing.Size(668, 560)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.tbxMessage)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.menuStrip1)
        Me.HelpButton = True
        Me.helpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(676, 587)
        Me.Name = "frmJATCMain"
        Me.helpProvider1.SetShowHelp(Me, True)
        Me.Text = "JATC - Just Another TourCreator v1.1"
        AddHandler Me.FormClosing, AddressOf Me.FrmJATCMainFormClosing
        Me.TabControl1.ResumeLayout(False)
        Me.TabMain.ResumeLayout(False)
        Me.TabMain.PerformLayout()
        CType(Me.picBox_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.AxWebBrowser_Prv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPano.ResumeLayout(False)
        CType(Me.pBoxPanTiltHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPano.ResumeLayout(False)
        Me.TabPanoPano.ResumeLayout(False)
        Me.TabPanoPano.PerformLayout()
        Me.gbxAutoMove.ResumeLayout(False)
        Me.gbxAutoMove.PerformLayout()
        Me.TabPanoHS.ResumeLayout(False)
        Me.TabPanoHS.PerformLayout()
        CType(Me.PicBoxHSImagePressed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxHSImageHover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxHSImageBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPanoMap.ResumeLayout(False)
        Me.TabPanoMap.PerformLayout()
        Me.gBoxMapPos.ResumeLayout(False)
        Me.gBoxMapPos.PerformLayout()
        Me.gBoxDeclination.ResumeLayout(False)
        Me.gBoxDeclination.PerformLayout()
        Me.TabPanoADR.ResumeLayout(False)
        Me.TabPanoADR.PerformLayout()
        CType(Me.tBarContrast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxADRMask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxADRDarkImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabNadirLayer.ResumeLayout(False)
        CType(Me.PicBoxCap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gBoxNadirCap.ResumeLayout(False)
        Me.gBoxNadirCap.PerformLayout()
        Me.TabThumbGallery.ResumeLayout(False)
        Me.TabThumbGallery.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
