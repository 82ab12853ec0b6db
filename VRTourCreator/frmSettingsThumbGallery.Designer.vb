Partial Class frmSettingsThumbGallery
	Inherits System.Windows.Forms.Form
	
	'Dispose Überschreibung, um die Komponentenliste zu bereinigen.
	Protected Overrides Sub Dispose(ByVal disposing as Boolean)
		If disposing Then
			If Not (components is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingsThumbGallery))
        Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.PanelColor = New System.Windows.Forms.Panel()
        Me.txtGalleryHeight = New System.Windows.Forms.TextBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.txtPosition = New System.Windows.Forms.TextBox()
        Me.PanelTextColor = New System.Windows.Forms.Panel()
        Me.txtFontName = New System.Windows.Forms.TextBox()
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.colorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.helpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.gBoxThumbGallery = New System.Windows.Forms.GroupBox()
        Me.txtAlpha = New System.Windows.Forms.TextBox()
        Me.label6 = New System.Windows.Forms.Label()
        Me.label5 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.gBoxThumbGallery.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(75, 108)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(103, 24)
        Me.btnCancel.TabIndex = 60
        Me.btnCancel.Text = "cancel"
        Me.toolTip1.SetToolTip(Me.btnCancel, "exit without saving")
        Me.btnCancel.UseVisualStyleBackColor = True
        AddHandler Me.btnCancel.Click, AddressOf Me.BtnCancelClick
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReset.Location = New System.Drawing.Point(184, 108)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(103, 24)
        Me.btnReset.TabIndex = 60
        Me.btnReset.Text = "reset"
        Me.toolTip1.SetToolTip(Me.btnReset, "reset to defaults")
        Me.btnReset.UseVisualStyleBackColor = True
        AddHandler Me.btnReset.Click, AddressOf Me.BtnResetClick
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(293, 108)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(103, 24)
        Me.btnOK.TabIndex = 60
        Me.btnOK.Text = "ok"
        Me.toolTip1.SetToolTip(Me.btnOK, "save and exit")
        Me.btnOK.UseVisualStyleBackColor = True
        AddHandler Me.btnOK.Click, AddressOf Me.BtnOKClick
        '
        'PanelColor
        '
        Me.PanelColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelColor.Location = New System.Drawing.Point(225, 18)
        Me.PanelColor.Name = "PanelColor"
        Me.PanelColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelColor.TabIndex = 148
        Me.toolTip1.SetToolTip(Me.PanelColor, "Color for gallery background")
        AddHandler Me.PanelColor.Click, AddressOf Me.PanelColor_Click
        '
        'txtGalleryHeight
        '
        Me.txtGalleryHeight.Location = New System.Drawing.Point(94, 18)
        Me.txtGalleryHeight.Name = "txtGalleryHeight"
        Me.txtGalleryHeight.Size = New System.Drawing.Size(36, 20)
        Me.txtGalleryHeight.TabIndex = 0
        Me.toolTip1.SetToolTip(Me.txtGalleryHeight, "Height of gallery")
        AddHandler Me.txtGalleryHeight.Leave, AddressOf Me.txtGalleryHeight_Leave
        '
        'label4
        '
        Me.label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label4.Location = New System.Drawing.Point(14, 42)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(82, 15)
        Me.label4.TabIndex = 104
        Me.label4.Text = "Transparency:"
        Me.toolTip1.SetToolTip(Me.label4, "Transparency for thumb if no mouse over")
        '
        'txtPosition
        '
        Me.txtPosition.Location = New System.Drawing.Point(94, 60)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(36, 20)
        Me.txtPosition.TabIndex = 0
        Me.toolTip1.SetToolTip(Me.txtPosition, "Position of gallery Top/Bottom/Left/Right of panos")
        AddHandler Me.txtPosition.Leave, AddressOf Me.txtPosition_Leave
        '
        'PanelTextColor
        '
        Me.PanelTextColor.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelTextColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelTextColor.Location = New System.Drawing.Point(225, 39)
        Me.PanelTextColor.Name = "PanelTextColor"
        Me.PanelTextColor.Size = New System.Drawing.Size(36, 20)
        Me.PanelTextColor.TabIndex = 148
        Me.toolTip1.SetToolTip(Me.PanelTextColor, "Color for tooltips")
        AddHandler Me.PanelTextColor.Click, AddressOf Me.PanelColor_Click
        '
        'txtFontName
        '
        Me.txtFontName.Location = New System.Drawing.Point(225, 60)
        Me.txtFontName.Name = "txtFontName"
        Me.txtFontName.Size = New System.Drawing.Size(111, 20)
        Me.txtFontName.TabIndex = 0
        Me.toolTip1.SetToolTip(Me.txtFontName, "Name of the font for tooltips")
        '
        'openFileDialog1
        '
        Me.openFileDialog1.FileName = "openFileDialog1"
        '
        'gBoxThumbGallery
        '
        Me.gBoxThumbGallery.Controls.Add(Me.txtFontName)
        Me.gBoxThumbGallery.Controls.Add(Me.txtPosition)
        Me.gBoxThumbGallery.Controls.Add(Me.txtAlpha)
        Me.gBoxThumbGallery.Controls.Add(Me.PanelTextColor)
        Me.gBoxThumbGallery.Controls.Add(Me.PanelColor)
        Me.gBoxThumbGallery.Controls.Add(Me.label6)
        Me.gBoxThumbGallery.Controls.Add(Me.txtGalleryHeight)
        Me.gBoxThumbGallery.Controls.Add(Me.label5)
        Me.gBoxThumbGallery.Controls.Add(Me.label4)
        Me.gBoxThumbGallery.Controls.Add(Me.label3)
        Me.gBoxThumbGallery.Controls.Add(Me.label2)
        Me.gBoxThumbGallery.Controls.Add(Me.label1)
        Me.gBoxThumbGallery.Location = New System.Drawing.Point(3, 5)
        Me.gBoxThumbGallery.Name = "gBoxThumbGallery"
        Me.gBoxThumbGallery.Size = New System.Drawing.Size(392, 94)
        Me.gBoxThumbGallery.TabIndex = 61
        Me.gBoxThumbGallery.TabStop = False
        Me.gBoxThumbGallery.Text = "Thumbnail gallery"
        '
        'txtAlpha
        '
        Me.txtAlpha.Location = New System.Drawing.Point(94, 39)
        Me.txtAlpha.Name = "txtAlpha"
        Me.txtAlpha.Size = New System.Drawing.Size(36, 20)
        Me.txtAlpha.TabIndex = 0
        AddHandler Me.txtAlpha.Leave, AddressOf Me.txtAlpha_Leave
        '
        'label6
        '
        Me.label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label6.Location = New System.Drawing.Point(168, 63)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(82, 15)
        Me.label6.TabIndex = 104
        Me.label6.Text = "Font:"
        '
        'label5
        '
        Me.label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label5.Location = New System.Drawing.Point(14, 63)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(82, 15)
        Me.label5.TabIndex = 104
        Me.label5.Text = "Position:"
        '
        'label3
        '
        Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(168, 42)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(82, 15)
        Me.label3.TabIndex = 104
        Me.label3.Text = "Textcolor:"
        '
        'label2
        '
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(168, 21)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(40, 15)
        Me.label2.TabIndex = 104
        Me.label2.Text = "Color:"
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(14, 21)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(82, 15)
        Me.label1.TabIndex = 104
        Me.label1.Text = "Height:"
        '
        'frmSettingsThumbGallery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 136)
        Me.Controls.Add(Me.gBoxThumbGallery)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettingsThumbGallery"
        Me.Text = "JATC - thumbnail gallery settings (SPi-V and FPP)"
        Me.gBoxThumbGallery.ResumeLayout(False)
        Me.gBoxThumbGallery.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Private txtGalleryHeight As System.Windows.Forms.TextBox
    Friend label6 As System.Windows.Forms.Label
    Private txtFontName As System.Windows.Forms.TextBox
    Friend PanelTextColor As System.Windows.Forms.Panel
    Friend PanelColor As System.Windows.Forms.Panel
    Private txtPosition As System.Windows.Forms.TextBox
    Private txtAlpha As System.Windows.Forms.TextBox
    Friend label1 As System.Windows.Forms.Label
    Friend label2 As System.Windows.Forms.Label
    Friend label3 As System.Windows.Forms.Label
    Friend label4 As System.Windows.Forms.Label
    Friend label5 As System.Windows.Forms.Label
    Private gBoxThumbGallery As System.Windows.Forms.GroupBox
    Private helpProvider1 As System.Windows.Forms.HelpProvider
    Private colorDialog1 As System.Windows.Forms.ColorDialog
    Private btnOK As System.Windows.Forms.Button
    Private btnReset As System.Windows.Forms.Button
    Private btnCancel As System.Windows.Forms.Button
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private toolTip1 As System.Windows.Forms.ToolTip
End Class
