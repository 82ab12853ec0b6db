Partial Class frmSettingsFPP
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingsFPP))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFPPPlugin = New System.Windows.Forms.TextBox
        Me.btnSelectFPP = New System.Windows.Forms.Button
        Me.btnCopyFPPResources = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtScriptletToolbar = New System.Windows.Forms.TextBox
        Me.btnScriptletToolbar = New System.Windows.Forms.Button
        Me.chkApplyScriptletToolbar = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lstPlugins = New System.Windows.Forms.ListBox
        Me.btnAddPlugin = New System.Windows.Forms.Button
        Me.btnRemovePlugin = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtHSBaseImg = New System.Windows.Forms.TextBox
        Me.PanelHSBaseColor = New System.Windows.Forms.Panel
        Me.btnHSBaseImg = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtHSHoverImg = New System.Windows.Forms.TextBox
        Me.PanelHSHoverColor = New System.Windows.Forms.Panel
        Me.btnHSHoverImg = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtHSPressedImg = New System.Windows.Forms.TextBox
        Me.PanelHSPressedColor = New System.Windows.Forms.Panel
        Me.btnHSPressedImg = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtMapHSBaseImg = New System.Windows.Forms.TextBox
        Me.PanelMapHSBaseColor = New System.Windows.Forms.Panel
        Me.btnMapHSBaseImg = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtMapHSHoverImg = New System.Windows.Forms.TextBox
        Me.PanelMapHSHoverColor = New System.Windows.Forms.Panel
        Me.btnMapHSHoverImg = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtMapHSPressedImg = New System.Windows.Forms.TextBox
        Me.PanelMapHSPressedColor = New System.Windows.Forms.Panel
        Me.btnMapHSPressedImg = New System.Windows.Forms.Button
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
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(387, 337)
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
        Me.btnReset.Location = New System.Drawing.Point(278, 337)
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
        Me.btnCancel.Location = New System.Drawing.Point(169, 337)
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
        Me.groupBox1.Controls.Add(Me.Label1)
        Me.groupBox1.Controls.Add(Me.txtFPPPlugin)
        Me.groupBox1.Controls.Add(Me.btnSelectFPP)
        Me.groupBox1.Controls.Add(Me.btnCopyFPPResources)
        Me.groupBox1.Controls.Add(Me.Label2)
        Me.groupBox1.Controls.Add(Me.txtScriptletToolbar)
        Me.groupBox1.Controls.Add(Me.btnScriptletToolbar)
        Me.groupBox1.Controls.Add(Me.chkApplyScriptletToolbar)
        Me.groupBox1.Controls.Add(Me.Label3)
        Me.groupBox1.Controls.Add(Me.lstPlugins)
        Me.groupBox1.Controls.Add(Me.btnAddPlugin)
        Me.groupBox1.Controls.Add(Me.btnRemovePlugin)
        Me.groupBox1.Controls.Add(Me.Label4)
        Me.groupBox1.Controls.Add(Me.Label5)
        Me.groupBox1.Controls.Add(Me.txtHSBaseImg)
        Me.groupBox1.Controls.Add(Me.PanelHSBaseColor)
        Me.groupBox1.Controls.Add(Me.btnHSBaseImg)
        Me.groupBox1.Controls.Add(Me.Label6)
        Me.groupBox1.Controls.Add(Me.txtHSHoverImg)
        Me.groupBox1.Controls.Add(Me.PanelHSHoverColor)
        Me.groupBox1.Controls.Add(Me.btnHSHoverImg)
        Me.groupBox1.Controls.Add(Me.Label7)
        Me.groupBox1.Controls.Add(Me.txtHSPressedImg)
        Me.groupBox1.Controls.Add(Me.PanelHSPressedColor)
        Me.groupBox1.Controls.Add(Me.btnHSPressedImg)
        Me.groupBox1.Controls.Add(Me.Label8)
        Me.groupBox1.Controls.Add(Me.Label9)
        Me.groupBox1.Controls.Add(Me.txtMapHSBaseImg)
        Me.groupBox1.Controls.Add(Me.PanelMapHSBaseColor)
        Me.groupBox1.Controls.Add(Me.btnMapHSBaseImg)
        Me.groupBox1.Controls.Add(Me.Label10)
        Me.groupBox1.Controls.Add(Me.txtMapHSHoverImg)
        Me.groupBox1.Controls.Add(Me.PanelMapHSHoverColor)
        Me.groupBox1.Controls.Add(Me.btnMapHSHoverImg)
        Me.groupBox1.Controls.Add(Me.Label11)
        Me.groupBox1.Controls.Add(Me.txtMapHSPressedImg)
        Me.groupBox1.Controls.Add(Me.PanelMapHSPressedColor)
        Me.groupBox1.Controls.Add(Me.btnMapHSPressedImg)
        Me.groupBox1.Location = New System.Drawing.Point(3, 0)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(487, 331)
        Me.groupBox1.TabIndex = 67
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "FlashPanoramaPlayer"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 20)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "FPP resource:"
        '
        'txtFPPPlugin
        '
        Me.txtFPPPlugin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFPPPlugin.Location = New System.Drawing.Point(127, 23)
        Me.txtFPPPlugin.Name = "txtFPPPlugin"
        Me.txtFPPPlugin.Size = New System.Drawing.Size(268, 20)
        Me.txtFPPPlugin.TabIndex = 102
        Me.toolTip1.SetToolTip(Me.txtFPPPlugin, "Folder with resource files for FPP. Content will be copied automatically to basedir.")
        '
        'btnSelectFPP
        '
        Me.btnSelectFPP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectFPP.Image = CType(resources.GetObject("btnSelectFPP.Image"), System.Drawing.Image)
        Me.btnSelectFPP.Location = New System.Drawing.Point(400, 23)
        Me.btnSelectFPP.Name = "btnSelectFPP"
        Me.btnSelectFPP.Size = New System.Drawing.Size(27, 20)
        Me.btnSelectFPP.TabIndex = 103
        Me.toolTip1.SetToolTip(Me.btnSelectFPP, "Select resource folder")
        AddHandler Me.btnSelectFPP.Click, AddressOf Me.btnSelectFPP_Click
        '
        'btnCopyFPPResources
        '
        Me.btnCopyFPPResources.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyFPPResources.Image = CType(resources.GetObject("btnCopyFPPResources.Image"), System.Drawing.Image)
        Me.btnCopyFPPResources.Location = New System.Drawing.Point(432, 23)
        Me.btnCopyFPPResources.Name = "btnCopyFPPResources"
        Me.btnCopyFPPResources.Size = New System.Drawing.Size(27, 20)
        Me.btnCopyFPPResources.TabIndex = 104
        Me.toolTip1.SetToolTip(Me.btnCopyFPPResources, "Copy all files in resource folder to basedir. Existing files will be overwritten.")
        AddHandler Me.btnCopyFPPResources.Click, AddressOf Me.btnCopyFPPResources_Click
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 20)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Toolbar scriptlet:"
        '
        'txtScriptletToolbar
        '
        Me.txtScriptletToolbar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScriptletToolbar.Location = New System.Drawing.Point(127, 47)
        Me.txtScriptletToolbar.Name = "txtScriptletToolbar"
        Me.txtScriptletToolbar.Size = New System.Drawing.Size(268, 20)
        Me.txtScriptletToolbar.TabIndex = 106
        '
        'btnScriptletToolbar
        '
        Me.btnScriptletToolbar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScriptletToolbar.Image = CType(resources.GetObject("btnScriptletToolbar.Image"), System.Drawing.Image)
        Me.btnScriptletToolbar.Location = New System.Drawing.Point(400, 47)
        Me.btnScriptletToolbar.Name = "btnScriptletToolbar"
        Me.btnScriptletToolbar.Size = New System.Drawing.Size(27, 20)
        Me.btnScriptletToolbar.TabIndex = 107
        Me.toolTip1.SetToolTip(Me.btnScriptletToolbar, "Select scriptlet file")
        AddHandler Me.btnScriptletToolbar.Click, AddressOf Me.btnScriptletToolbar_Click
        '
        'chkApplyScriptletToolbar
        '
        Me.chkApplyScriptletToolbar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkApplyScriptletToolbar.Location = New System.Drawing.Point(437, 49)
        Me.chkApplyScriptletToolbar.Name = "chkApplyScriptletToolbar"
        Me.chkApplyScriptletToolbar.Size = New System.Drawing.Size(16, 17)
        Me.chkApplyScriptletToolbar.TabIndex = 108
        Me.toolTip1.SetToolTip(Me.chkApplyScriptletToolbar, "Apply toolbar scriptlet")
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 20)
        Me.Label3.TabIndex = 109
        Me.Label3.Text = "Plugins (layers):"
        '
        'lstPlugins
        '
        Me.lstPlugins.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPlugins.Location = New System.Drawing.Point(127, 71)
        Me.lstPlugins.Name = "lstPlugins"
        Me.lstPlugins.Size = New System.Drawing.Size(268, 56)
        Me.lstPlugins.TabIndex = 110
        Me.toolTip1.SetToolTip(Me.lstPlugins, "Plugin files in basedir, written in this order as layer_1, layer_2, ...")
        '
        'btnAddPlugin
        '
        Me.btnAddPlugin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddPlugin.Location = New System.Drawing.Point(400, 71)
        Me.btnAddPlugin.Name = "btnAddPlugin"
        Me.btnAddPlugin.Size = New System.Drawing.Size(27, 20)
        Me.btnAddPlugin.TabIndex = 111
        Me.btnAddPlugin.Text = "+"
        Me.toolTip1.SetToolTip(Me.btnAddPlugin, "Add plugin file")
        AddHandler Me.btnAddPlugin.Click, AddressOf Me.btnAddPlugin_Click
        '
        'btnRemovePlugin
        '
        Me.btnRemovePlugin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemovePlugin.Location = New System.Drawing.Point(400, 95)
        Me.btnRemovePlugin.Name = "btnRemovePlugin"
        Me.btnRemovePlugin.Size = New System.Drawing.Size(27, 20)
        Me.btnRemovePlugin.TabIndex = 112
        Me.btnRemovePlugin.Text = "-"
        Me.toolTip1.SetToolTip(Me.btnRemovePlugin, "Remove selected plugin")
        AddHandler Me.btnRemovePlugin.Click, AddressOf Me.btnRemovePlugin_Click
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(183, 19)
        Me.Label4.TabIndex = 113
        Me.Label4.Text = "Hotspot images for panorama"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 158)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 18)
        Me.Label5.TabIndex = 114
        Me.Label5.Text = "Base:"
        '
        'txtHSBaseImg
        '
        Me.txtHSBaseImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHSBaseImg.Location = New System.Drawing.Point(127, 155)
        Me.txtHSBaseImg.Name = "txtHSBaseImg"
        Me.txtHSBaseImg.Size = New System.Drawing.Size(228, 20)
        Me.txtHSBaseImg.TabIndex = 115
        '
        'PanelHSBaseColor
        '
        Me.PanelHSBaseColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelHSBaseColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelHSBaseColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelHSBaseColor.Location = New System.Drawing.Point(359, 155)
        Me.PanelHSBaseColor.Name = "PanelHSBaseColor"
        Me.PanelHSBaseColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelHSBaseColor.TabIndex = 116
        Me.toolTip1.SetToolTip(Me.PanelHSBaseColor, "Color for hotspot image")
        AddHandler Me.PanelHSBaseColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnHSBaseImg
        '
        Me.btnHSBaseImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHSBaseImg.Image = CType(resources.GetObject("btnHSBaseImg.Image"), System.Drawing.Image)
        Me.btnHSBaseImg.Location = New System.Drawing.Point(400, 155)
        Me.btnHSBaseImg.Name = "btnHSBaseImg"
        Me.btnHSBaseImg.Size = New System.Drawing.Size(27, 20)
        Me.btnHSBaseImg.TabIndex = 117
        Me.btnHSBaseImg.Tag = "Hotspot base image"
        Me.toolTip1.SetToolTip(Me.btnHSBaseImg, "Select image file")
        AddHandler Me.btnHSBaseImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 182)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 18)
        Me.Label6.TabIndex = 118
        Me.Label6.Text = "Hover:"
        '
        'txtHSHoverImg
        '
        Me.txtHSHoverImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHSHoverImg.Location = New System.Drawing.Point(127, 179)
        Me.txtHSHoverImg.Name = "txtHSHoverImg"
        Me.txtHSHoverImg.Size = New System.Drawing.Size(228, 20)
        Me.txtHSHoverImg.TabIndex = 119
        '
        'PanelHSHoverColor
        '
        Me.PanelHSHoverColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelHSHoverColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelHSHoverColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelHSHoverColor.Location = New System.Drawing.Point(359, 179)
        Me.PanelHSHoverColor.Name = "PanelHSHoverColor"
        Me.PanelHSHoverColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelHSHoverColor.TabIndex = 120
        Me.toolTip1.SetToolTip(Me.PanelHSHoverColor, "Color for hotspot image")
        AddHandler Me.PanelHSHoverColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnHSHoverImg
        '
        Me.btnHSHoverImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHSHoverImg.Image = CType(resources.GetObject("btnHSHoverImg.Image"), System.Drawing.Image)
        Me.btnHSHoverImg.Location = New System.Drawing.Point(400, 179)
        Me.btnHSHoverImg.Name = "btnHSHoverImg"
        Me.btnHSHoverImg.Size = New System.Drawing.Size(27, 20)
        Me.btnHSHoverImg.TabIndex = 121
        Me.btnHSHoverImg.Tag = "Hotspot hover image"
        Me.toolTip1.SetToolTip(Me.btnHSHoverImg, "Select image file")
        AddHandler Me.btnHSHoverImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 206)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(113, 18)
        Me.Label7.TabIndex = 122
        Me.Label7.Text = "Pressed:"
        '
        'txtHSPressedImg
        '
        Me.txtHSPressedImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHSPressedImg.Location = New System.Drawing.Point(127, 203)
        Me.txtHSPressedImg.Name = "txtHSPressedImg"
        Me.txtHSPressedImg.Size = New System.Drawing.Size(228, 20)
        Me.txtHSPressedImg.TabIndex = 123
        '
        'PanelHSPressedColor
        '
        Me.PanelHSPressedColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelHSPressedColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelHSPressedColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelHSPressedColor.Location = New System.Drawing.Point(359, 203)
        Me.PanelHSPressedColor.Name = "PanelHSPressedColor"
        Me.PanelHSPressedColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelHSPressedColor.TabIndex = 124
        Me.toolTip1.SetToolTip(Me.PanelHSPressedColor, "Color for hotspot image")
        AddHandler Me.PanelHSPressedColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnHSPressedImg
        '
        Me.btnHSPressedImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHSPressedImg.Image = CType(resources.GetObject("btnHSPressedImg.Image"), System.Drawing.Image)
        Me.btnHSPressedImg.Location = New System.Drawing.Point(400, 203)
        Me.btnHSPressedImg.Name = "btnHSPressedImg"
        Me.btnHSPressedImg.Size = New System.Drawing.Size(27, 20)
        Me.btnHSPressedImg.TabIndex = 125
        Me.btnHSPressedImg.Tag = "Hotspot pressed image"
        Me.toolTip1.SetToolTip(Me.btnHSPressedImg, "Select image file")
        AddHandler Me.btnHSPressedImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(9, 233)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(183, 19)
        Me.Label8.TabIndex = 126
        Me.Label8.Text = "Hotspot images for map/floorplan"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 256)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(113, 18)
        Me.Label9.TabIndex = 127
        Me.Label9.Text = "Base:"
        '
        'txtMapHSBaseImg
        '
        Me.txtMapHSBaseImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMapHSBaseImg.Location = New System.Drawing.Point(127, 253)
        Me.txtMapHSBaseImg.Name = "txtMapHSBaseImg"
        Me.txtMapHSBaseImg.Size = New System.Drawing.Size(228, 20)
        Me.txtMapHSBaseImg.TabIndex = 128
        '
        'PanelMapHSBaseColor
        '
        Me.PanelMapHSBaseColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMapHSBaseColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelMapHSBaseColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMapHSBaseColor.Location = New System.Drawing.Point(359, 253)
        Me.PanelMapHSBaseColor.Name = "PanelMapHSBaseColor"
        Me.PanelMapHSBaseColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelMapHSBaseColor.TabIndex = 129
        Me.toolTip1.SetToolTip(Me.PanelMapHSBaseColor, "Color for hotspot image")
        AddHandler Me.PanelMapHSBaseColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnMapHSBaseImg
        '
        Me.btnMapHSBaseImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMapHSBaseImg.Image = CType(resources.GetObject("btnMapHSBaseImg.Image"), System.Drawing.Image)
        Me.btnMapHSBaseImg.Location = New System.Drawing.Point(400, 253)
        Me.btnMapHSBaseImg.Name = "btnMapHSBaseImg"
        Me.btnMapHSBaseImg.Size = New System.Drawing.Size(27, 20)
        Me.btnMapHSBaseImg.TabIndex = 130
        Me.btnMapHSBaseImg.Tag = "Map hotspot base image"
        Me.toolTip1.SetToolTip(Me.btnMapHSBaseImg, "Select image file")
        AddHandler Me.btnMapHSBaseImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 280)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(113, 18)
        Me.Label10.TabIndex = 131
        Me.Label10.Text = "Hover:"
        '
        'txtMapHSHoverImg
        '
        Me.txtMapHSHoverImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMapHSHoverImg.Location = New System.Drawing.Point(127, 277)
        Me.txtMapHSHoverImg.Name = "txtMapHSHoverImg"
        Me.txtMapHSHoverImg.Size = New System.Drawing.Size(228, 20)
        Me.txtMapHSHoverImg.TabIndex = 132
        '
        'PanelMapHSHoverColor
        '
        Me.PanelMapHSHoverColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMapHSHoverColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelMapHSHoverColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMapHSHoverColor.Location = New System.Drawing.Point(359, 277)
        Me.PanelMapHSHoverColor.Name = "PanelMapHSHoverColor"
        Me.PanelMapHSHoverColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelMapHSHoverColor.TabIndex = 133
        Me.toolTip1.SetToolTip(Me.PanelMapHSHoverColor, "Color for hotspot image")
        AddHandler Me.PanelMapHSHoverColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnMapHSHoverImg
        '
        Me.btnMapHSHoverImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMapHSHoverImg.Image = CType(resources.GetObject("btnMapHSHoverImg.Image"), System.Drawing.Image)
        Me.btnMapHSHoverImg.Location = New System.Drawing.Point(400, 277)
        Me.btnMapHSHoverImg.Name = "btnMapHSHoverImg"
        Me.btnMapHSHoverImg.Size = New System.Drawing.Size(27, 20)
        Me.btnMapHSHoverImg.TabIndex = 134
        Me.btnMapHSHoverImg.Tag = "Map hotspot hover image"
        Me.toolTip1.SetToolTip(Me.btnMapHSHoverImg, "Select image file")
        AddHandler Me.btnMapHSHoverImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(9, 304)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(113, 18)
        Me.Label11.TabIndex = 135
        Me.Label11.Text = "Pressed:"
        '
        'txtMapHSPressedImg
        '
        Me.txtMapHSPressedImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMapHSPressedImg.Location = New System.Drawing.Point(127, 301)
        Me.txtMapHSPressedImg.Name = "txtMapHSPressedImg"
        Me.txtMapHSPressedImg.Size = New System.Drawing.Size(228, 20)
        Me.txtMapHSPressedImg.TabIndex = 136
        '
        'PanelMapHSPressedColor
        '
        Me.PanelMapHSPressedColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMapHSPressedColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelMapHSPressedColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMapHSPressedColor.Location = New System.Drawing.Point(359, 301)
        Me.PanelMapHSPressedColor.Name = "PanelMapHSPressedColor"
        Me.PanelMapHSPressedColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelMapHSPressedColor.TabIndex = 137
        Me.toolTip1.SetToolTip(Me.PanelMapHSPressedColor, "Color for hotspot image")
        AddHandler Me.PanelMapHSPressedColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnMapHSPressedImg
        '
        Me.btnMapHSPressedImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMapHSPressedImg.Image = CType(resources.GetObject("btnMapHSPressedImg.Image"), System.Drawing.Image)
        Me.btnMapHSPressedImg.Location = New System.Drawing.Point(400, 301)
        Me.btnMapHSPressedImg.Name = "btnMapHSPressedImg"
        Me.btnMapHSPressedImg.Size = New System.Drawing.Size(27, 20)
        Me.btnMapHSPressedImg.TabIndex = 138
        Me.btnMapHSPressedImg.Tag = "Map hotspot pressed image"
        Me.toolTip1.SetToolTip(Me.btnMapHSPressedImg, "Select image file")
        AddHandler Me.btnMapHSPressedImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'openFileDialog1
        '
        Me.openFileDialog1.FileName = "openFileDialog1"
        '
        'frmSettingsFPP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 367)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 392)
        Me.Name = "frmSettingsFPP"
        Me.Text = "JATC - settings for FlashPanoramaPlayer output"
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend Label1 As System.Windows.Forms.Label
    Friend txtFPPPlugin As System.Windows.Forms.TextBox
    Friend btnSelectFPP As System.Windows.Forms.Button
    Friend btnCopyFPPResources As System.Windows.Forms.Button
    Friend Label2 As System.Windows.Forms.Label
    Friend txtScriptletToolbar As System.Windows.Forms.TextBox
    Friend btnScriptletToolbar As System.Windows.Forms.Button
    Friend chkApplyScriptletToolbar As System.Windows.Forms.CheckBox
    Friend Label3 As System.Windows.Forms.Label
    Friend lstPlugins As System.Windows.Forms.ListBox
    Friend btnAddPlugin As System.Windows.Forms.Button
    Friend btnRemovePlugin As System.Windows.Forms.Button
    Friend Label4 As System.Windows.Forms.Label
    Friend Label5 As System.Windows.Forms.Label
    Friend txtHSBaseImg As System.Windows.Forms.TextBox
    Friend PanelHSBaseColor As System.Windows.Forms.Panel
    Friend btnHSBaseImg As System.Windows.Forms.Button
    Friend Label6 As System.Windows.Forms.Label
    Friend txtHSHoverImg As System.Windows.Forms.TextBox
    Friend PanelHSHoverColor As System.Windows.Forms.Panel
    Friend btnHSHoverImg As System.Windows.Forms.Button
    Friend Label7 As System.Windows.Forms.Label
    Friend txtHSPressedImg As System.Windows.Forms.TextBox
    Friend PanelHSPressedColor As System.Windows.Forms.Panel
    Friend btnHSPressedImg As System.Windows.Forms.Button
    Friend Label8 As System.Windows.Forms.Label
    Friend Label9 As System.Windows.Forms.Label
    Friend txtMapHSBaseImg As System.Windows.Forms.TextBox
    Friend PanelMapHSBaseColor As System.Windows.Forms.Panel
    Friend btnMapHSBaseImg As System.Windows.Forms.Button
    Friend Label10 As System.Windows.Forms.Label
    Friend txtMapHSHoverImg As System.Windows.Forms.TextBox
    Friend PanelMapHSHoverColor As System.Windows.Forms.Panel
    Friend btnMapHSHoverImg As System.Windows.Forms.Button
    Friend Label11 As System.Windows.Forms.Label
    Friend txtMapHSPressedImg As System.Windows.Forms.TextBox
    Friend PanelMapHSPressedColor As System.Windows.Forms.Panel
    Friend btnMapHSPressedImg As System.Windows.Forms.Button
    Private colorDialog1 As System.Windows.Forms.ColorDialog
    Private folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Private toolTip1 As System.Windows.Forms.ToolTip
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private btnCancel As System.Windows.Forms.Button
    Private btnReset As System.Windows.Forms.Button
    Private btnOK As System.Windows.Forms.Button
End Class
