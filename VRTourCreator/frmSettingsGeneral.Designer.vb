<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingsGeneral
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingsGeneral))
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtCopyright = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtAuthor = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtPreviewImgScale = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.chkCreatePreview = New System.Windows.Forms.CheckBox
        Me.chkShowHotspots = New System.Windows.Forms.CheckBox
        Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.colorDialog1 = New System.Windows.Forms.ColorDialog
        Me.helpProvider1 = New System.Windows.Forms.HelpProvider
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.txtCopyright)
        Me.GroupBox5.Controls.Add(Me.Label48)
        Me.GroupBox5.Controls.Add(Me.txtAuthor)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Controls.Add(Me.txtPreviewImgScale)
        Me.GroupBox5.Controls.Add(Me.Label49)
        Me.GroupBox5.Controls.Add(Me.chkCreatePreview)
        Me.GroupBox5.Controls.Add(Me.chkShowHotspots)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(393, 130)
        Me.GroupBox5.TabIndex = 59
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Format independent settings"
        '
        'txtCopyright
        '
        Me.txtCopyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCopyright.Location = New System.Drawing.Point(74, 88)
        Me.txtCopyright.MaxLength = 200
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.Size = New System.Drawing.Size(305, 20)
        Me.txtCopyright.TabIndex = 104
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(8, 91)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(58, 15)
        Me.Label48.TabIndex = 105
        Me.Label48.Text = "Copyright:"
        '
        'txtAuthor
        '
        Me.txtAuthor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAuthor.Location = New System.Drawing.Point(74, 68)
        Me.txtAuthor.MaxLength = 200
        Me.txtAuthor.Name = "txtAuthor"
        Me.txtAuthor.Size = New System.Drawing.Size(305, 20)
        Me.txtAuthor.TabIndex = 102
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(8, 71)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(40, 15)
        Me.Label45.TabIndex = 103
        Me.Label45.Text = "Author:"
        '
        'txtPreviewImgScale
        '
        Me.txtPreviewImgScale.Location = New System.Drawing.Point(335, 41)
        Me.txtPreviewImgScale.MaxLength = 3
        Me.txtPreviewImgScale.Name = "txtPreviewImgScale"
        Me.txtPreviewImgScale.Size = New System.Drawing.Size(44, 20)
        Me.txtPreviewImgScale.TabIndex = 99
        AddHandler Me.txtPreviewImgScale.Leave, AddressOf Me.txtPreviewImgScale_Leave
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(249, 44)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(94, 15)
        Me.Label49.TabIndex = 101
        Me.Label49.Text = "Preview size (%):"
        '
        'chkCreatePreview
        '
        Me.chkCreatePreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkCreatePreview.Location = New System.Drawing.Point(12, 42)
        Me.chkCreatePreview.Name = "chkCreatePreview"
        Me.chkCreatePreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCreatePreview.Size = New System.Drawing.Size(190, 18)
        Me.chkCreatePreview.TabIndex = 46
        Me.chkCreatePreview.Text = "Create preview images of panos"
        '
        'chkShowHotspots
        '
        Me.chkShowHotspots.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkShowHotspots.Location = New System.Drawing.Point(12, 23)
        Me.chkShowHotspots.Name = "chkShowHotspots"
        Me.chkShowHotspots.Size = New System.Drawing.Size(164, 18)
        Me.chkShowHotspots.TabIndex = 45
        Me.chkShowHotspots.Text = "Hotspot permanent visible"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(75, 141)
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
        Me.btnReset.Location = New System.Drawing.Point(184, 141)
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
        Me.btnOK.Location = New System.Drawing.Point(293, 141)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(103, 24)
        Me.btnOK.TabIndex = 60
        Me.btnOK.Text = "ok"
        Me.toolTip1.SetToolTip(Me.btnOK, "save and exit")
        Me.btnOK.UseVisualStyleBackColor = True
        AddHandler Me.btnOK.Click, AddressOf Me.BtnOKClick
        '
        'openFileDialog1
        '
        Me.openFileDialog1.FileName = "openFileDialog1"
        '
        'frmSettingsGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 169)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettingsGeneral"
        Me.Text = "JATC - general settings / device independent"
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private helpProvider1 As System.Windows.Forms.HelpProvider
    Private colorDialog1 As System.Windows.Forms.ColorDialog
    Private btnOK As System.Windows.Forms.Button
    Private btnReset As System.Windows.Forms.Button
    Private btnCancel As System.Windows.Forms.Button
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private toolTip1 As System.Windows.Forms.ToolTip
    Friend chkShowHotspots As System.Windows.Forms.CheckBox
    Friend chkCreatePreview As System.Windows.Forms.CheckBox
    Friend Label49 As System.Windows.Forms.Label
    Friend txtPreviewImgScale As System.Windows.Forms.TextBox
    Friend Label45 As System.Windows.Forms.Label
    Friend txtAuthor As System.Windows.Forms.TextBox
    Friend Label48 As System.Windows.Forms.Label
    Friend txtCopyright As System.Windows.Forms.TextBox
    Friend GroupBox5 As System.Windows.Forms.GroupBox
End Class
