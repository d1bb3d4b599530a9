Partial Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblPicOutDim As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbJpg As System.Windows.Forms.RadioButton
    Friend WithEvents rbBmp As System.Windows.Forms.RadioButton
    Friend WithEvents rbPng As System.Windows.Forms.RadioButton
    Friend WithEvents rbTiff As System.Windows.Forms.RadioButton
    Friend WithEvents rbWmf As System.Windows.Forms.RadioButton
    Friend WithEvents lblPicInDim As System.Windows.Forms.Label
    Friend WithEvents rbGiff As System.Windows.Forms.RadioButton
    Friend WithEvents lblOutSize As System.Windows.Forms.Label
    Friend WithEvents lblInSize As System.Windows.Forms.Label
    Friend WithEvents lblRes As System.Windows.Forms.Label
    Friend WithEvents llAbout As System.Windows.Forms.LinkLabel
    Friend WithEvents chbOpt As System.Windows.Forms.CheckBox
    Friend WithEvents lblHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cbEmail As System.Windows.Forms.CheckBox
    Friend WithEvents pbIn As System.Windows.Forms.PictureBox
    Friend WithEvents pbOut As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chbAspect As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
	' NOTE: The following procedure is required by the Windows Form Designer
	' It can be modified using the Windows Form Designer.  
	' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.pbOut = New System.Windows.Forms.PictureBox
        Me.pbIn = New System.Windows.Forms.PictureBox
        Me.btnOpen = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.lblPicInDim = New System.Windows.Forms.Label
        Me.lblPicOutDim = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chbOpt = New System.Windows.Forms.CheckBox
        Me.chbAspect = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.rbGiff = New System.Windows.Forms.RadioButton
        Me.rbTiff = New System.Windows.Forms.RadioButton
        Me.rbPng = New System.Windows.Forms.RadioButton
        Me.rbBmp = New System.Windows.Forms.RadioButton
        Me.rbJpg = New System.Windows.Forms.RadioButton
        Me.rbWmf = New System.Windows.Forms.RadioButton
        Me.cbEmail = New System.Windows.Forms.CheckBox
        Me.lblRes = New System.Windows.Forms.Label
        Me.lblOutSize = New System.Windows.Forms.Label
        Me.lblInSize = New System.Windows.Forms.Label
        Me.llAbout = New System.Windows.Forms.LinkLabel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblHelp = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbOut
        '
        Me.pbOut.BackColor = System.Drawing.Color.Transparent
        Me.pbOut.BackgroundImage = CType(resources.GetObject("pbOut.BackgroundImage"), System.Drawing.Image)
        Me.pbOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbOut.Location = New System.Drawing.Point(288, 24)
        Me.pbOut.Name = "pbOut"
        Me.pbOut.Size = New System.Drawing.Size(264, 184)
        Me.pbOut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbOut.TabIndex = 0
        Me.pbOut.TabStop = False
        '
        'pbIn
        '
        Me.pbIn.BackColor = System.Drawing.Color.Transparent
        Me.pbIn.BackgroundImage = CType(resources.GetObject("pbIn.BackgroundImage"), System.Drawing.Image)
        Me.pbIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbIn.Location = New System.Drawing.Point(20, 24)
        Me.pbIn.Name = "pbIn"
        Me.pbIn.Size = New System.Drawing.Size(264, 184)
        Me.pbIn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbIn.TabIndex = 1
        Me.pbIn.TabStop = False
        '
        'btnOpen
        '
        Me.btnOpen.AllowDrop = True
        Me.btnOpen.BackColor = System.Drawing.Color.Transparent
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.ForeColor = System.Drawing.Color.Black
        Me.btnOpen.Location = New System.Drawing.Point(19, 280)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(78, 40)
        Me.btnOpen.TabIndex = 2
        Me.btnOpen.Text = "Open"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(472, 280)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(78, 40)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Resample and Save"
        '
        'lblPicInDim
        '
        Me.lblPicInDim.BackColor = System.Drawing.Color.Transparent
        Me.lblPicInDim.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPicInDim.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicInDim.Image = CType(resources.GetObject("lblPicInDim.Image"), System.Drawing.Image)
        Me.lblPicInDim.Location = New System.Drawing.Point(16, 208)
        Me.lblPicInDim.Name = "lblPicInDim"
        Me.lblPicInDim.Size = New System.Drawing.Size(136, 32)
        Me.lblPicInDim.TabIndex = 4
        Me.lblPicInDim.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPicOutDim
        '
        Me.lblPicOutDim.BackColor = System.Drawing.Color.Transparent
        Me.lblPicOutDim.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicOutDim.Image = CType(resources.GetObject("lblPicOutDim.Image"), System.Drawing.Image)
        Me.lblPicOutDim.Location = New System.Drawing.Point(416, 208)
        Me.lblPicOutDim.Name = "lblPicOutDim"
        Me.lblPicOutDim.Size = New System.Drawing.Size(136, 32)
        Me.lblPicOutDim.TabIndex = 5
        Me.lblPicOutDim.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.BackgroundImage = CType(resources.GetObject("GroupBox1.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox1.Controls.Add(Me.chbOpt)
        Me.GroupBox1.Controls.Add(Me.chbAspect)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtHeight)
        Me.GroupBox1.Controls.Add(Me.txtWidth)
        Me.GroupBox1.Controls.Add(Me.rbGiff)
        Me.GroupBox1.Controls.Add(Me.rbTiff)
        Me.GroupBox1.Controls.Add(Me.rbPng)
        Me.GroupBox1.Controls.Add(Me.rbBmp)
        Me.GroupBox1.Controls.Add(Me.rbJpg)
        Me.GroupBox1.Controls.Add(Me.rbWmf)
        Me.GroupBox1.Controls.Add(Me.cbEmail)
        Me.GroupBox1.Controls.Add(Me.lblRes)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(152, 224)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(264, 96)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'chbOpt
        '
        Me.chbOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chbOpt.ForeColor = System.Drawing.Color.DarkGreen
        Me.chbOpt.Location = New System.Drawing.Point(155, 72)
        Me.chbOpt.Name = "chbOpt"
        Me.chbOpt.TabIndex = 15
        Me.chbOpt.Text = "OptimizeOnly"
        '
        'chbAspect
        '
        Me.chbAspect.BackgroundImage = CType(resources.GetObject("chbAspect.BackgroundImage"), System.Drawing.Image)
        Me.chbAspect.Checked = True
        Me.chbAspect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAspect.Location = New System.Drawing.Point(200, 25)
        Me.chbAspect.Name = "chbAspect"
        Me.chbAspect.Size = New System.Drawing.Size(48, 35)
        Me.chbAspect.TabIndex = 13
        Me.chbAspect.Text = "MntAsp"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(128, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 23)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Y"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(128, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 23)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "X"
        '
        'txtHeight
        '
        Me.txtHeight.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtHeight.Location = New System.Drawing.Point(152, 48)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(48, 20)
        Me.txtHeight.TabIndex = 10
        Me.txtHeight.Text = "480"
        '
        'txtWidth
        '
        Me.txtWidth.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtWidth.Location = New System.Drawing.Point(152, 24)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(48, 20)
        Me.txtWidth.TabIndex = 9
        Me.txtWidth.Text = "640"
        '
        'rbGiff
        '
        Me.rbGiff.Location = New System.Drawing.Point(56, 36)
        Me.rbGiff.Name = "rbGiff"
        Me.rbGiff.Size = New System.Drawing.Size(48, 16)
        Me.rbGiff.TabIndex = 8
        Me.rbGiff.Text = "GIFF"
        '
        'rbTiff
        '
        Me.rbTiff.Location = New System.Drawing.Point(56, 52)
        Me.rbTiff.Name = "rbTiff"
        Me.rbTiff.Size = New System.Drawing.Size(48, 16)
        Me.rbTiff.TabIndex = 3
        Me.rbTiff.Text = "TIFF"
        '
        'rbPng
        '
        Me.rbPng.Location = New System.Drawing.Point(8, 48)
        Me.rbPng.Name = "rbPng"
        Me.rbPng.Size = New System.Drawing.Size(48, 24)
        Me.rbPng.TabIndex = 2
        Me.rbPng.Text = "PNG"
        '
        'rbBmp
        '
        Me.rbBmp.Location = New System.Drawing.Point(8, 32)
        Me.rbBmp.Name = "rbBmp"
        Me.rbBmp.Size = New System.Drawing.Size(48, 24)
        Me.rbBmp.TabIndex = 1
        Me.rbBmp.Text = "BMP"
        '
        'rbJpg
        '
        Me.rbJpg.Checked = True
        Me.rbJpg.Location = New System.Drawing.Point(8, 16)
        Me.rbJpg.Name = "rbJpg"
        Me.rbJpg.Size = New System.Drawing.Size(48, 24)
        Me.rbJpg.TabIndex = 0
        Me.rbJpg.TabStop = True
        Me.rbJpg.Text = "JPG"
        '
        'rbWmf
        '
        Me.rbWmf.Location = New System.Drawing.Point(56, 16)
        Me.rbWmf.Name = "rbWmf"
        Me.rbWmf.Size = New System.Drawing.Size(56, 24)
        Me.rbWmf.TabIndex = 7
        Me.rbWmf.Text = "WMF"
        '
        'cbEmail
        '
        Me.cbEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEmail.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.cbEmail.Location = New System.Drawing.Point(200, 56)
        Me.cbEmail.Name = "cbEmail"
        Me.cbEmail.TabIndex = 14
        Me.cbEmail.Text = "eMail"
        Me.cbEmail.Visible = False
        '
        'lblRes
        '
        Me.lblRes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRes.ForeColor = System.Drawing.Color.Fuchsia
        Me.lblRes.Location = New System.Drawing.Point(156, 32)
        Me.lblRes.Name = "lblRes"
        Me.lblRes.Size = New System.Drawing.Size(112, 32)
        Me.lblRes.TabIndex = 16
        Me.lblRes.Visible = False
        '
        'lblOutSize
        '
        Me.lblOutSize.BackColor = System.Drawing.Color.Transparent
        Me.lblOutSize.Image = CType(resources.GetObject("lblOutSize.Image"), System.Drawing.Image)
        Me.lblOutSize.Location = New System.Drawing.Point(416, 240)
        Me.lblOutSize.Name = "lblOutSize"
        Me.lblOutSize.Size = New System.Drawing.Size(136, 16)
        Me.lblOutSize.TabIndex = 7
        '
        'lblInSize
        '
        Me.lblInSize.BackColor = System.Drawing.Color.Transparent
        Me.lblInSize.Image = CType(resources.GetObject("lblInSize.Image"), System.Drawing.Image)
        Me.lblInSize.Location = New System.Drawing.Point(16, 240)
        Me.lblInSize.Name = "lblInSize"
        Me.lblInSize.Size = New System.Drawing.Size(136, 16)
        Me.lblInSize.TabIndex = 9
        '
        'llAbout
        '
        Me.llAbout.BackColor = System.Drawing.Color.Transparent
        Me.llAbout.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.llAbout.Image = CType(resources.GetObject("llAbout.Image"), System.Drawing.Image)
        Me.llAbout.Location = New System.Drawing.Point(424, 296)
        Me.llAbout.Name = "llAbout"
        Me.llAbout.Size = New System.Drawing.Size(40, 16)
        Me.llAbout.TabIndex = 10
        Me.llAbout.TabStop = True
        Me.llAbout.Text = "About"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(552, 320)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(424, 272)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(40, 16)
        Me.lblHelp.TabIndex = 12
        Me.lblHelp.TabStop = True
        Me.lblHelp.Text = "Help"
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(572, 344)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.llAbout)
        Me.Controls.Add(Me.lblInSize)
        Me.Controls.Add(Me.lblOutSize)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblPicOutDim)
        Me.Controls.Add(Me.lblPicInDim)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.pbIn)
        Me.Controls.Add(Me.pbOut)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "PictureGirdle 1.3.1"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
