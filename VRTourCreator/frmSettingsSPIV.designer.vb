Partial Class frmSettingsSPIV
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingsSPIV))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSPIVPlugin = New System.Windows.Forms.TextBox
        Me.btnSelectSPIV = New System.Windows.Forms.Button
        Me.btnCopySPIVResources = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtScriptletToolbar = New System.Windows.Forms.TextBox
        Me.btnScriptletToolbar = New System.Windows.Forms.Button
        Me.chkApplyScriptletToolbar = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtScriptletCap = New System.Windows.Forms.TextBox
        Me.btnScriptletCap = New System.Windows.Forms.Button
        Me.chkApplyScriptletCap = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.numScaleOfHitAreaMask = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtHSBaseImg = New System.Windows.Forms.TextBox
        Me.PanelHSBaseColor = New System.Windows.Forms.Panel
        Me.btnHSBaseImg = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtHSHoverImg = New System.Windows.Forms.TextBox
        Me.PanelHSHoverColor = New System.Windows.Forms.Panel
        Me.btnHSHoverImg = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtHSPressedImg = New System.Windows.Forms.TextBox
        Me.PanelHSPressedColor = New System.Windows.Forms.Panel
        Me.btnHSPressedImg = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtMapHSBaseImg = New System.Windows.Forms.TextBox
        Me.PanelMapHSBaseColor = New System.Windows.Forms.Panel
        Me.btnMapHSBaseImg = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtMapHSHoverImg = New System.Windows.Forms.TextBox
        Me.PanelMapHSHoverColor = New System.Windows.Forms.Panel
        Me.btnMapHSHoverImg = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtMapHSPressedImg = New System.Windows.Forms.TextBox
        Me.PanelMapHSPressedColor = New System.Windows.Forms.Panel
        Me.btnMapHSPressedImg = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtMapCompassImg = New System.Windows.Forms.TextBox
        Me.PanelMapCompassColor = New System.Windows.Forms.Panel
        Me.btnMapCompassImg = New System.Windows.Forms.Button
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.colorDialog1 = New System.Windows.Forms.ColorDialog
        Me.helpProvider1 = New System.Windows.Forms.HelpProvider
        Me.groupBox1.SuspendLayout()
        CType(Me.numScaleOfHitAreaMask, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(387, 351)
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
        Me.btnReset.Location = New System.Drawing.Point(278, 351)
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
        Me.btnCancel.Location = New System.Drawing.Point(169, 351)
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
        Me.groupBox1.Controls.Add(Me.txtSPIVPlugin)
        Me.groupBox1.Controls.Add(Me.btnSelectSPIV)
        Me.groupBox1.Controls.Add(Me.btnCopySPIVResources)
        Me.groupBox1.Controls.Add(Me.Label2)
        Me.groupBox1.Controls.Add(Me.txtScriptletToolbar)
        Me.groupBox1.Controls.Add(Me.btnScriptletToolbar)
        Me.groupBox1.Controls.Add(Me.chkApplyScriptletToolbar)
        Me.groupBox1.Controls.Add(Me.Label3)
        Me.groupBox1.Controls.Add(Me.txtScriptletCap)
        Me.groupBox1.Controls.Add(Me.btnScriptletCap)
        Me.groupBox1.Controls.Add(Me.chkApplyScriptletCap)
        Me.groupBox1.Controls.Add(Me.Label4)
        Me.groupBox1.Controls.Add(Me.numScaleOfHitAreaMask)
        Me.groupBox1.Controls.Add(Me.Label5)
        Me.groupBox1.Controls.Add(Me.Label6)
        Me.groupBox1.Controls.Add(Me.txtHSBaseImg)
        Me.groupBox1.Controls.Add(Me.PanelHSBaseColor)
        Me.groupBox1.Controls.Add(Me.btnHSBaseImg)
        Me.groupBox1.Controls.Add(Me.Label7)
        Me.groupBox1.Controls.Add(Me.txtHSHoverImg)
        Me.groupBox1.Controls.Add(Me.PanelHSHoverColor)
        Me.groupBox1.Controls.Add(Me.btnHSHoverImg)
        Me.groupBox1.Controls.Add(Me.Label8)
        Me.groupBox1.Controls.Add(Me.txtHSPressedImg)
        Me.groupBox1.Controls.Add(Me.PanelHSPressedColor)
        Me.groupBox1.Controls.Add(Me.btnHSPressedImg)
        Me.groupBox1.Controls.Add(Me.Label9)
        Me.groupBox1.Controls.Add(Me.Label10)
        Me.groupBox1.Controls.Add(Me.txtMapHSBaseImg)
        Me.groupBox1.Controls.Add(Me.PanelMapHSBaseColor)
        Me.groupBox1.Controls.Add(Me.btnMapHSBaseImg)
        Me.groupBox1.Controls.Add(Me.Label11)
        Me.groupBox1.Controls.Add(Me.txtMapHSHoverImg)
        Me.groupBox1.Controls.Add(Me.PanelMapHSHoverColor)
        Me.groupBox1.Controls.Add(Me.btnMapHSHoverImg)
        Me.groupBox1.Controls.Add(Me.Label12)
        Me.groupBox1.Controls.Add(Me.txtMapHSPressedImg)
        Me.groupBox1.Controls.Add(Me.PanelMapHSPressedColor)
        Me.groupBox1.Controls.Add(Me.btnMapHSPressedImg)
        Me.groupBox1.Controls.Add(Me.Label13)
        Me.groupBox1.Controls.Add(Me.txtMapCompassImg)
        Me.groupBox1.Controls.Add(Me.PanelMapCompassColor)
        Me.groupBox1.Controls.Add(Me.btnMapCompassImg)
        Me.groupBox1.Location = New System.Drawing.Point(3, 0)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(487, 345)
        Me.groupBox1.TabIndex = 67
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "SPi-V"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 20)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "SPi-V resource:"
        '
        'txtSPIVPlugin
        '
        Me.txtSPIVPlugin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSPIVPlugin.Location = New System.Drawing.Point(127, 23)
        Me.txtSPIVPlugin.Name = "txtSPIVPlugin"
        Me.txtSPIVPlugin.Size = New System.Drawing.Size(268, 20)
        Me.txtSPIVPlugin.TabIndex = 102
        Me.toolTip1.SetToolTip(Me.txtSPIVPlugin, "Folder with resource files for SPi-V. Content will be copied automatically to basedir.")
        '
        'btnSelectSPIV
        '
        Me.btnSelectSPIV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectSPIV.Image = CType(resources.GetObject("btnSelectSPIV.Image"), System.Drawing.Image)
        Me.btnSelectSPIV.Location = New System.Drawing.Point(400, 23)
        Me.btnSelectSPIV.Name = "btnSelectSPIV"
        Me.btnSelectSPIV.Size = New System.Drawing.Size(27, 20)
        Me.btnSelectSPIV.TabIndex = 103
        Me.toolTip1.SetToolTip(Me.btnSelectSPIV, "Select resource folder")
        AddHandler Me.btnSelectSPIV.Click, AddressOf Me.btnSelectSPIV_Click
        '
        'btnCopySPIVResources
        '
        Me.btnCopySPIVResources.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopySPIVResources.Image = CType(resources.GetObject("btnCopySPIVResources.Image"), System.Drawing.Image)
        Me.btnCopySPIVResources.Location = New System.Drawing.Point(432, 23)
        Me.btnCopySPIVResources.Name = "btnCopySPIVResources"
        Me.btnCopySPIVResources.Size = New System.Drawing.Size(27, 20)
        Me.btnCopySPIVResources.TabIndex = 104
        Me.toolTip1.SetToolTip(Me.btnCopySPIVResources, "Copy all files in resource folder to basedir. Existing files will be overwritten.")
        AddHandler Me.btnCopySPIVResources.Click, AddressOf Me.btnCopySPIVResources_Click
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
        Me.btnScriptletToolbar.Tag = "Toolbar scriptlet"
        Me.toolTip1.SetToolTip(Me.btnScriptletToolbar, "Select scriptlet file")
        AddHandler Me.btnScriptletToolbar.Click, AddressOf Me.btnSelectFile_Click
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
        Me.Label3.Text = "Caption scriptlet:"
        '
        'txtScriptletCap
        '
        Me.txtScriptletCap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScriptletCap.Location = New System.Drawing.Point(127, 71)
        Me.txtScriptletCap.Name = "txtScriptletCap"
        Me.txtScriptletCap.Size = New System.Drawing.Size(268, 20)
        Me.txtScriptletCap.TabIndex = 110
        '
        'btnScriptletCap
        '
        Me.btnScriptletCap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScriptletCap.Image = CType(resources.GetObject("btnScriptletCap.Image"), System.Drawing.Image)
        Me.btnScriptletCap.Location = New System.Drawing.Point(400, 71)
        Me.btnScriptletCap.Name = "btnScriptletCap"
        Me.btnScriptletCap.Size = New System.Drawing.Size(27, 20)
        Me.btnScriptletCap.TabIndex = 111
        Me.btnScriptletCap.Tag = "Caption scriptlet"
        Me.toolTip1.SetToolTip(Me.btnScriptletCap, "Select scriptlet file")
        AddHandler Me.btnScriptletCap.Click, AddressOf Me.btnSelectFile_Click
        '
        'chkApplyScriptletCap
        '
        Me.chkApplyScriptletCap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkApplyScriptletCap.Location = New System.Drawing.Point(437, 73)
        Me.chkApplyScriptletCap.Name = "chkApplyScriptletCap"
        Me.chkApplyScriptletCap.Size = New System.Drawing.Size(16, 17)
        Me.chkApplyScriptletCap.TabIndex = 112
        Me.toolTip1.SetToolTip(Me.chkApplyScriptletCap, "Apply caption scriptlet")
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 20)
        Me.Label4.TabIndex = 113
        Me.Label4.Text = "Hit area mask (%):"
        '
        'numScaleOfHitAreaMask
        '
        Me.numScaleOfHitAreaMask.Location = New System.Drawing.Point(127, 95)
        Me.numScaleOfHitAreaMask.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numScaleOfHitAreaMask.Name = "numScaleOfHitAreaMask"
        Me.numScaleOfHitAreaMask.Size = New System.Drawing.Size(60, 20)
        Me.numScaleOfHitAreaMask.TabIndex = 114
        Me.numScaleOfHitAreaMask.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.toolTip1.SetToolTip(Me.numScaleOfHitAreaMask, "Size of the hit area masks of polygon hotspots, in percent of the panorama image size")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(183, 19)
        Me.Label5.TabIndex = 115
        Me.Label5.Text = "Hotspot images for panorama"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 18)
        Me.Label6.TabIndex = 116
        Me.Label6.Text = "Base:"
        '
        'txtHSBaseImg
        '
        Me.txtHSBaseImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHSBaseImg.Location = New System.Drawing.Point(127, 145)
        Me.txtHSBaseImg.Name = "txtHSBaseImg"
        Me.txtHSBaseImg.Size = New System.Drawing.Size(228, 20)
        Me.txtHSBaseImg.TabIndex = 117
        '
        'PanelHSBaseColor
        '
        Me.PanelHSBaseColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelHSBaseColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelHSBaseColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelHSBaseColor.Location = New System.Drawing.Point(359, 145)
        Me.PanelHSBaseColor.Name = "PanelHSBaseColor"
        Me.PanelHSBaseColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelHSBaseColor.TabIndex = 118
        Me.toolTip1.SetToolTip(Me.PanelHSBaseColor, "Color for hotspot image")
        AddHandler Me.PanelHSBaseColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnHSBaseImg
        '
        Me.btnHSBaseImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHSBaseImg.Image = CType(resources.GetObject("btnHSBaseImg.Image"), System.Drawing.Image)
        Me.btnHSBaseImg.Location = New System.Drawing.Point(400, 145)
        Me.btnHSBaseImg.Name = "btnHSBaseImg"
        Me.btnHSBaseImg.Size = New System.Drawing.Size(27, 20)
        Me.btnHSBaseImg.TabIndex = 119
        Me.btnHSBaseImg.Tag = "Hotspot base image"
        Me.toolTip1.SetToolTip(Me.btnHSBaseImg, "Select image file")
        AddHandler Me.btnHSBaseImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(113, 18)
        Me.Label7.TabIndex = 120
        Me.Label7.Text = "Hover:"
        '
        'txtHSHoverImg
        '
        Me.txtHSHoverImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHSHoverImg.Location = New System.Drawing.Point(127, 169)
        Me.txtHSHoverImg.Name = "txtHSHoverImg"
        Me.txtHSHoverImg.Size = New System.Drawing.Size(228, 20)
        Me.txtHSHoverImg.TabIndex = 121
        '
        'PanelHSHoverColor
        '
        Me.PanelHSHoverColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelHSHoverColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelHSHoverColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelHSHoverColor.Location = New System.Drawing.Point(359, 169)
        Me.PanelHSHoverColor.Name = "PanelHSHoverColor"
        Me.PanelHSHoverColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelHSHoverColor.TabIndex = 122
        Me.toolTip1.SetToolTip(Me.PanelHSHoverColor, "Color for hotspot image")
        AddHandler Me.PanelHSHoverColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnHSHoverImg
        '
        Me.btnHSHoverImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHSHoverImg.Image = CType(resources.GetObject("btnHSHoverImg.Image"), System.Drawing.Image)
        Me.btnHSHoverImg.Location = New System.Drawing.Point(400, 169)
        Me.btnHSHoverImg.Name = "btnHSHoverImg"
        Me.btnHSHoverImg.Size = New System.Drawing.Size(27, 20)
        Me.btnHSHoverImg.TabIndex = 123
        Me.btnHSHoverImg.Tag = "Hotspot hover image"
        Me.toolTip1.SetToolTip(Me.btnHSHoverImg, "Select image file")
        AddHandler Me.btnHSHoverImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 196)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 18)
        Me.Label8.TabIndex = 124
        Me.Label8.Text = "Pressed:"
        '
        'txtHSPressedImg
        '
        Me.txtHSPressedImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHSPressedImg.Location = New System.Drawing.Point(127, 193)
        Me.txtHSPressedImg.Name = "txtHSPressedImg"
        Me.txtHSPressedImg.Size = New System.Drawing.Size(228, 20)
        Me.txtHSPressedImg.TabIndex = 125
        '
        'PanelHSPressedColor
        '
        Me.PanelHSPressedColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelHSPressedColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelHSPressedColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelHSPressedColor.Location = New System.Drawing.Point(359, 193)
        Me.PanelHSPressedColor.Name = "PanelHSPressedColor"
        Me.PanelHSPressedColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelHSPressedColor.TabIndex = 126
        Me.toolTip1.SetToolTip(Me.PanelHSPressedColor, "Color for hotspot image")
        AddHandler Me.PanelHSPressedColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnHSPressedImg
        '
        Me.btnHSPressedImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHSPressedImg.Image = CType(resources.GetObject("btnHSPressedImg.Image"), System.Drawing.Image)
        Me.btnHSPressedImg.Location = New System.Drawing.Point(400, 193)
        Me.btnHSPressedImg.Name = "btnHSPressedImg"
        Me.btnHSPressedImg.Size = New System.Drawing.Size(27, 20)
        Me.btnHSPressedImg.TabIndex = 127
        Me.btnHSPressedImg.Tag = "Hotspot pressed image"
        Me.toolTip1.SetToolTip(Me.btnHSPressedImg, "Select image file")
        AddHandler Me.btnHSPressedImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(9, 223)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(183, 19)
        Me.Label9.TabIndex = 128
        Me.Label9.Text = "Hotspot images for map/floorplan"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 246)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(113, 18)
        Me.Label10.TabIndex = 129
        Me.Label10.Text = "Base:"
        '
        'txtMapHSBaseImg
        '
        Me.txtMapHSBaseImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMapHSBaseImg.Location = New System.Drawing.Point(127, 243)
        Me.txtMapHSBaseImg.Name = "txtMapHSBaseImg"
        Me.txtMapHSBaseImg.Size = New System.Drawing.Size(228, 20)
        Me.txtMapHSBaseImg.TabIndex = 130
        '
        'PanelMapHSBaseColor
        '
        Me.PanelMapHSBaseColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMapHSBaseColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelMapHSBaseColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMapHSBaseColor.Location = New System.Drawing.Point(359, 243)
        Me.PanelMapHSBaseColor.Name = "PanelMapHSBaseColor"
        Me.PanelMapHSBaseColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelMapHSBaseColor.TabIndex = 131
        Me.toolTip1.SetToolTip(Me.PanelMapHSBaseColor, "Color for hotspot image")
        AddHandler Me.PanelMapHSBaseColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnMapHSBaseImg
        '
        Me.btnMapHSBaseImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMapHSBaseImg.Image = CType(resources.GetObject("btnMapHSBaseImg.Image"), System.Drawing.Image)
        Me.btnMapHSBaseImg.Location = New System.Drawing.Point(400, 243)
        Me.btnMapHSBaseImg.Name = "btnMapHSBaseImg"
        Me.btnMapHSBaseImg.Size = New System.Drawing.Size(27, 20)
        Me.btnMapHSBaseImg.TabIndex = 132
        Me.btnMapHSBaseImg.Tag = "Map hotspot base image"
        Me.toolTip1.SetToolTip(Me.btnMapHSBaseImg, "Select image file")
        AddHandler Me.btnMapHSBaseImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(9, 270)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(113, 18)
        Me.Label11.TabIndex = 133
        Me.Label11.Text = "Hover:"
        '
        'txtMapHSHoverImg
        '
        Me.txtMapHSHoverImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMapHSHoverImg.Location = New System.Drawing.Point(127, 267)
        Me.txtMapHSHoverImg.Name = "txtMapHSHoverImg"
        Me.txtMapHSHoverImg.Size = New System.Drawing.Size(228, 20)
        Me.txtMapHSHoverImg.TabIndex = 134
        '
        'PanelMapHSHoverColor
        '
        Me.PanelMapHSHoverColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMapHSHoverColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelMapHSHoverColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMapHSHoverColor.Location = New System.Drawing.Point(359, 267)
        Me.PanelMapHSHoverColor.Name = "PanelMapHSHoverColor"
        Me.PanelMapHSHoverColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelMapHSHoverColor.TabIndex = 135
        Me.toolTip1.SetToolTip(Me.PanelMapHSHoverColor, "Color for hotspot image")
        AddHandler Me.PanelMapHSHoverColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnMapHSHoverImg
        '
        Me.btnMapHSHoverImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMapHSHoverImg.Image = CType(resources.GetObject("btnMapHSHoverImg.Image"), System.Drawing.Image)
        Me.btnMapHSHoverImg.Location = New System.Drawing.Point(400, 267)
        Me.btnMapHSHoverImg.Name = "btnMapHSHoverImg"
        Me.btnMapHSHoverImg.Size = New System.Drawing.Size(27, 20)
        Me.btnMapHSHoverImg.TabIndex = 136
        Me.btnMapHSHoverImg.Tag = "Map hotspot hover image"
        Me.toolTip1.SetToolTip(Me.btnMapHSHoverImg, "Select image file")
        AddHandler Me.btnMapHSHoverImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 294)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(113, 18)
        Me.Label12.TabIndex = 137
        Me.Label12.Text = "Pressed:"
        '
        'txtMapHSPressedImg
        '
        Me.txtMapHSPressedImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMapHSPressedImg.Location = New System.Drawing.Point(127, 291)
        Me.txtMapHSPressedImg.Name = "txtMapHSPressedImg"
        Me.txtMapHSPressedImg.Size = New System.Drawing.Size(228, 20)
        Me.txtMapHSPressedImg.TabIndex = 138
        '
        'PanelMapHSPressedColor
        '
        Me.PanelMapHSPressedColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMapHSPressedColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelMapHSPressedColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMapHSPressedColor.Location = New System.Drawing.Point(359, 291)
        Me.PanelMapHSPressedColor.Name = "PanelMapHSPressedColor"
        Me.PanelMapHSPressedColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelMapHSPressedColor.TabIndex = 139
        Me.toolTip1.SetToolTip(Me.PanelMapHSPressedColor, "Color for hotspot image")
        AddHandler Me.PanelMapHSPressedColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnMapHSPressedImg
        '
        Me.btnMapHSPressedImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMapHSPressedImg.Image = CType(resources.GetObject("btnMapHSPressedImg.Image"), System.Drawing.Image)
        Me.btnMapHSPressedImg.Location = New System.Drawing.Point(400, 291)
        Me.btnMapHSPressedImg.Name = "btnMapHSPressedImg"
        Me.btnMapHSPressedImg.Size = New System.Drawing.Size(27, 20)
        Me.btnMapHSPressedImg.TabIndex = 140
        Me.btnMapHSPressedImg.Tag = "Map hotspot pressed image"
        Me.toolTip1.SetToolTip(Me.btnMapHSPressedImg, "Select image file")
        AddHandler Me.btnMapHSPressedImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(9, 318)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 18)
        Me.Label13.TabIndex = 141
        Me.Label13.Text = "Compass:"
        '
        'txtMapCompassImg
        '
        Me.txtMapCompassImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMapCompassImg.Location = New System.Drawing.Point(127, 315)
        Me.txtMapCompassImg.Name = "txtMapCompassImg"
        Me.txtMapCompassImg.Size = New System.Drawing.Size(228, 20)
        Me.txtMapCompassImg.TabIndex = 142
        '
        'PanelMapCompassColor
        '
        Me.PanelMapCompassColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMapCompassColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelMapCompassColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMapCompassColor.Location = New System.Drawing.Point(359, 315)
        Me.PanelMapCompassColor.Name = "PanelMapCompassColor"
        Me.PanelMapCompassColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelMapCompassColor.TabIndex = 143
        Me.toolTip1.SetToolTip(Me.PanelMapCompassColor, "Color for hotspot image")
        AddHandler Me.PanelMapCompassColor.Click, AddressOf Me.PanelColor_Click
        '
        'btnMapCompassImg
        '
        Me.btnMapCompassImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMapCompassImg.Image = CType(resources.GetObject("btnMapCompassImg.Image"), System.Drawing.Image)
        Me.btnMapCompassImg.Location = New System.Drawing.Point(400, 315)
        Me.btnMapCompassImg.Name = "btnMapCompassImg"
        Me.btnMapCompassImg.Size = New System.Drawing.Size(27, 20)
        Me.btnMapCompassImg.TabIndex = 144
        Me.btnMapCompassImg.Tag = "Map compass image"
        Me.toolTip1.SetToolTip(Me.btnMapCompassImg, "Select image file")
        AddHandler Me.btnMapCompassImg.Click, AddressOf Me.btnSelectFile_Click
        '
        'openFileDialog1
        '
        Me.openFileDialog1.FileName = "openFileDialog1"
        '
        'frmSettingsSPIV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 381)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 406)
        Me.Name = "frmSettingsSPIV"
        Me.Text = "JATC - settings for SPi-V output"
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        CType(Me.numScaleOfHitAreaMask, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend Label1 As System.Windows.Forms.Label
    Friend txtSPIVPlugin As System.Windows.Forms.TextBox
    Friend btnSelectSPIV As System.Windows.Forms.Button
    Friend btnCopySPIVResources As System.Windows.Forms.Button
    Friend Label2 As System.Windows.Forms.Label
    Friend txtScriptletToolbar As System.Windows.Forms.TextBox
    Friend btnScriptletToolbar As System.Windows.Forms.Button
    Friend chkApplyScriptletToolbar As System.Windows.Forms.CheckBox
    Friend Label3 As System.Windows.Forms.Label
    Friend txtScriptletCap As System.Windows.Forms.TextBox
    Friend btnScriptletCap As System.Windows.Forms.Button
    Friend chkApplyScriptletCap As System.Windows.Forms.CheckBox
    Friend Label4 As System.Windows.Forms.Label
    Friend numScaleOfHitAreaMask As System.Windows.Forms.NumericUpDown
    Friend Label5 As System.Windows.Forms.Label
    Friend Label6 As System.Windows.Forms.Label
    Friend txtHSBaseImg As System.Windows.Forms.TextBox
    Friend PanelHSBaseColor As System.Windows.Forms.Panel
    Friend btnHSBaseImg As System.Windows.Forms.Button
    Friend Label7 As System.Windows.Forms.Label
    Friend txtHSHoverImg As System.Windows.Forms.TextBox
    Friend PanelHSHoverColor As System.Windows.Forms.Panel
    Friend btnHSHoverImg As System.Windows.Forms.Button
    Friend Label8 As System.Windows.Forms.Label
    Friend txtHSPressedImg As System.Windows.Forms.TextBox
    Friend PanelHSPressedColor As System.Windows.Forms.Panel
    Friend btnHSPressedImg As System.Windows.Forms.Button
    Friend Label9 As System.Windows.Forms.Label
    Friend Label10 As System.Windows.Forms.Label
    Friend txtMapHSBaseImg As System.Windows.Forms.TextBox
    Friend PanelMapHSBaseColor As System.Windows.Forms.Panel
    Friend btnMapHSBaseImg As System.Windows.Forms.Button
    Friend Label11 As System.Windows.Forms.Label
    Friend txtMapHSHoverImg As System.Windows.Forms.TextBox
    Friend PanelMapHSHoverColor As System.Windows.Forms.Panel
    Friend btnMapHSHoverImg As System.Windows.Forms.Button
    Friend Label12 As System.Windows.Forms.Label
    Friend txtMapHSPressedImg As System.Windows.Forms.TextBox
    Friend PanelMapHSPressedColor As System.Windows.Forms.Panel
    Friend btnMapHSPressedImg As System.Windows.Forms.Button
    Friend Label13 As System.Windows.Forms.Label
    Friend txtMapCompassImg As System.Windows.Forms.TextBox
    Friend PanelMapCompassColor As System.Windows.Forms.Panel
    Friend btnMapCompassImg As System.Windows.Forms.Button
    Private colorDialog1 As System.Windows.Forms.ColorDialog
    Private folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Private toolTip1 As System.Windows.Forms.ToolTip
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private btnCancel As System.Windows.Forms.Button
    Private btnReset As System.Windows.Forms.Button
    Private btnOK As System.Windows.Forms.Button
End Class
