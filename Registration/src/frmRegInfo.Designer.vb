Partial Class frmRegInfo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRegInfo))
        Me.btnSaveFile = New System.Windows.Forms.Button
        Me.btnSendMail = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDriveSerial = New System.Windows.Forms.TextBox
        Me.lblDriveSerial = New System.Windows.Forms.Label
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.lblUserName = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtVatId = New System.Windows.Forms.TextBox
        Me.lblVATNo = New System.Windows.Forms.Label
        Me.txtTelephone = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtState = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStreetAddr = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.boxLicenseOption = New System.Windows.Forms.GroupBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtDealer = New System.Windows.Forms.TextBox
        Me.radDealer = New System.Windows.Forms.RadioButton
        Me.lblPriceSum = New System.Windows.Forms.Label
        Me.lblVATNotIncluded = New System.Windows.Forms.Label
        Me.radWeb = New System.Windows.Forms.RadioButton
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.boxLicenseOption.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSaveFile
        '
        Me.btnSaveFile.AccessibleDescription = resources.GetString("btnSaveFile.AccessibleDescription")
        Me.btnSaveFile.AccessibleName = resources.GetString("btnSaveFile.AccessibleName")
        Me.btnSaveFile.Anchor = CType(resources.GetObject("btnSaveFile.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSaveFile.BackgroundImage = CType(resources.GetObject("btnSaveFile.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveFile.Dock = CType(resources.GetObject("btnSaveFile.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSaveFile.Enabled = CType(resources.GetObject("btnSaveFile.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.btnSaveFile, resources.GetString("btnSaveFile.Error"))
        Me.btnSaveFile.FlatStyle = CType(resources.GetObject("btnSaveFile.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSaveFile.Font = CType(resources.GetObject("btnSaveFile.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.btnSaveFile, CType(resources.GetObject("btnSaveFile.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.btnSaveFile, CType(resources.GetObject("btnSaveFile.IconPadding"), Integer))
        Me.btnSaveFile.Image = CType(resources.GetObject("btnSaveFile.Image"), System.Drawing.Image)
        Me.btnSaveFile.ImageAlign = CType(resources.GetObject("btnSaveFile.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSaveFile.ImageIndex = CType(resources.GetObject("btnSaveFile.ImageIndex"), Integer)
        Me.btnSaveFile.ImeMode = CType(resources.GetObject("btnSaveFile.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSaveFile.Location = CType(resources.GetObject("btnSaveFile.Location"), System.Drawing.Point)
        Me.btnSaveFile.Name = "btnSaveFile"
        Me.btnSaveFile.RightToLeft = CType(resources.GetObject("btnSaveFile.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSaveFile.Size = CType(resources.GetObject("btnSaveFile.Size"), System.Drawing.Size)
        Me.btnSaveFile.TabIndex = CType(resources.GetObject("btnSaveFile.TabIndex"), Integer)
        Me.btnSaveFile.Text = resources.GetString("btnSaveFile.Text")
        Me.btnSaveFile.TextAlign = CType(resources.GetObject("btnSaveFile.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSaveFile.Visible = CType(resources.GetObject("btnSaveFile.Visible"), Boolean)
        '
        'btnSendMail
        '
        Me.btnSendMail.AccessibleDescription = resources.GetString("btnSendMail.AccessibleDescription")
        Me.btnSendMail.AccessibleName = resources.GetString("btnSendMail.AccessibleName")
        Me.btnSendMail.Anchor = CType(resources.GetObject("btnSendMail.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSendMail.BackgroundImage = CType(resources.GetObject("btnSendMail.BackgroundImage"), System.Drawing.Image)
        Me.btnSendMail.Dock = CType(resources.GetObject("btnSendMail.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSendMail.Enabled = CType(resources.GetObject("btnSendMail.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.btnSendMail, resources.GetString("btnSendMail.Error"))
        Me.btnSendMail.FlatStyle = CType(resources.GetObject("btnSendMail.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSendMail.Font = CType(resources.GetObject("btnSendMail.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.btnSendMail, CType(resources.GetObject("btnSendMail.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.btnSendMail, CType(resources.GetObject("btnSendMail.IconPadding"), Integer))
        Me.btnSendMail.Image = CType(resources.GetObject("btnSendMail.Image"), System.Drawing.Image)
        Me.btnSendMail.ImageAlign = CType(resources.GetObject("btnSendMail.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSendMail.ImageIndex = CType(resources.GetObject("btnSendMail.ImageIndex"), Integer)
        Me.btnSendMail.ImeMode = CType(resources.GetObject("btnSendMail.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSendMail.Location = CType(resources.GetObject("btnSendMail.Location"), System.Drawing.Point)
        Me.btnSendMail.Name = "btnSendMail"
        Me.btnSendMail.RightToLeft = CType(resources.GetObject("btnSendMail.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSendMail.Size = CType(resources.GetObject("btnSendMail.Size"), System.Drawing.Size)
        Me.btnSendMail.TabIndex = CType(resources.GetObject("btnSendMail.TabIndex"), Integer)
        Me.btnSendMail.Text = resources.GetString("btnSendMail.Text")
        Me.btnSendMail.TextAlign = CType(resources.GetObject("btnSendMail.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSendMail.Visible = CType(resources.GetObject("btnSendMail.Visible"), Boolean)
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = resources.GetString("btnCancel.AccessibleDescription")
        Me.btnCancel.AccessibleName = resources.GetString("btnCancel.AccessibleName")
        Me.btnCancel.Anchor = CType(resources.GetObject("btnCancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = CType(resources.GetObject("btnCancel.Dock"), System.Windows.Forms.DockStyle)
        Me.btnCancel.Enabled = CType(resources.GetObject("btnCancel.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.btnCancel, resources.GetString("btnCancel.Error"))
        Me.btnCancel.FlatStyle = CType(resources.GetObject("btnCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnCancel.Font = CType(resources.GetObject("btnCancel.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.btnCancel, CType(resources.GetObject("btnCancel.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.btnCancel, CType(resources.GetObject("btnCancel.IconPadding"), Integer))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = CType(resources.GetObject("btnCancel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnCancel.ImageIndex = CType(resources.GetObject("btnCancel.ImageIndex"), Integer)
        Me.btnCancel.ImeMode = CType(resources.GetObject("btnCancel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnCancel.Location = CType(resources.GetObject("btnCancel.Location"), System.Drawing.Point)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = CType(resources.GetObject("btnCancel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnCancel.Size = CType(resources.GetObject("btnCancel.Size"), System.Drawing.Size)
        Me.btnCancel.TabIndex = CType(resources.GetObject("btnCancel.TabIndex"), Integer)
        Me.btnCancel.Text = resources.GetString("btnCancel.Text")
        Me.btnCancel.TextAlign = CType(resources.GetObject("btnCancel.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnCancel.Visible = CType(resources.GetObject("btnCancel.Visible"), Boolean)
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = resources.GetString("Label8.AccessibleDescription")
        Me.Label8.AccessibleName = resources.GetString("Label8.AccessibleName")
        Me.Label8.Anchor = CType(resources.GetObject("Label8.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = CType(resources.GetObject("Label8.AutoSize"), Boolean)
        Me.Label8.BackColor = System.Drawing.SystemColors.ControlText
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Dock = CType(resources.GetObject("Label8.Dock"), System.Windows.Forms.DockStyle)
        Me.Label8.Enabled = CType(resources.GetObject("Label8.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Label8, resources.GetString("Label8.Error"))
        Me.Label8.Font = CType(resources.GetObject("Label8.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.Label8, CType(resources.GetObject("Label8.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Label8, CType(resources.GetObject("Label8.IconPadding"), Integer))
        Me.Label8.Image = CType(resources.GetObject("Label8.Image"), System.Drawing.Image)
        Me.Label8.ImageAlign = CType(resources.GetObject("Label8.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label8.ImageIndex = CType(resources.GetObject("Label8.ImageIndex"), Integer)
        Me.Label8.ImeMode = CType(resources.GetObject("Label8.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.Point)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = CType(resources.GetObject("Label8.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label8.Size = CType(resources.GetObject("Label8.Size"), System.Drawing.Size)
        Me.Label8.TabIndex = CType(resources.GetObject("Label8.TabIndex"), Integer)
        Me.Label8.Text = resources.GetString("Label8.Text")
        Me.Label8.TextAlign = CType(resources.GetObject("Label8.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label8.Visible = CType(resources.GetObject("Label8.Visible"), Boolean)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = resources.GetString("Label11.AccessibleDescription")
        Me.Label11.AccessibleName = resources.GetString("Label11.AccessibleName")
        Me.Label11.Anchor = CType(resources.GetObject("Label11.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = CType(resources.GetObject("Label11.AutoSize"), Boolean)
        Me.Label11.Dock = CType(resources.GetObject("Label11.Dock"), System.Windows.Forms.DockStyle)
        Me.Label11.Enabled = CType(resources.GetObject("Label11.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Label11, resources.GetString("Label11.Error"))
        Me.Label11.Font = CType(resources.GetObject("Label11.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.Label11, CType(resources.GetObject("Label11.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Label11, CType(resources.GetObject("Label11.IconPadding"), Integer))
        Me.Label11.Image = CType(resources.GetObject("Label11.Image"), System.Drawing.Image)
        Me.Label11.ImageAlign = CType(resources.GetObject("Label11.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label11.ImageIndex = CType(resources.GetObject("Label11.ImageIndex"), Integer)
        Me.Label11.ImeMode = CType(resources.GetObject("Label11.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label11.Location = CType(resources.GetObject("Label11.Location"), System.Drawing.Point)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = CType(resources.GetObject("Label11.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label11.Size = CType(resources.GetObject("Label11.Size"), System.Drawing.Size)
        Me.Label11.TabIndex = CType(resources.GetObject("Label11.TabIndex"), Integer)
        Me.Label11.Text = resources.GetString("Label11.Text")
        Me.Label11.TextAlign = CType(resources.GetObject("Label11.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label11.Visible = CType(resources.GetObject("Label11.Visible"), Boolean)
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = resources.GetString("GroupBox1.AccessibleDescription")
        Me.GroupBox1.AccessibleName = resources.GetString("GroupBox1.AccessibleName")
        Me.GroupBox1.Anchor = CType(resources.GetObject("GroupBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackgroundImage = CType(resources.GetObject("GroupBox1.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox1.Controls.Add(Me.txtDriveSerial)
        Me.GroupBox1.Controls.Add(Me.lblDriveSerial)
        Me.GroupBox1.Controls.Add(Me.txtCompanyName)
        Me.GroupBox1.Controls.Add(Me.txtUserName)
        Me.GroupBox1.Controls.Add(Me.lblCompanyName)
        Me.GroupBox1.Controls.Add(Me.lblUserName)
        Me.GroupBox1.Dock = CType(resources.GetObject("GroupBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox1.Enabled = CType(resources.GetObject("GroupBox1.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.GroupBox1, resources.GetString("GroupBox1.Error"))
        Me.GroupBox1.Font = CType(resources.GetObject("GroupBox1.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.GroupBox1, CType(resources.GetObject("GroupBox1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.GroupBox1, CType(resources.GetObject("GroupBox1.IconPadding"), Integer))
        Me.GroupBox1.ImeMode = CType(resources.GetObject("GroupBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox1.Location = CType(resources.GetObject("GroupBox1.Location"), System.Drawing.Point)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = CType(resources.GetObject("GroupBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox1.Size = CType(resources.GetObject("GroupBox1.Size"), System.Drawing.Size)
        Me.GroupBox1.TabIndex = CType(resources.GetObject("GroupBox1.TabIndex"), Integer)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = resources.GetString("GroupBox1.Text")
        Me.GroupBox1.Visible = CType(resources.GetObject("GroupBox1.Visible"), Boolean)
        '
        'txtDriveSerial
        '
        Me.txtDriveSerial.AccessibleDescription = resources.GetString("txtDriveSerial.AccessibleDescription")
        Me.txtDriveSerial.AccessibleName = resources.GetString("txtDriveSerial.AccessibleName")
        Me.txtDriveSerial.Anchor = CType(resources.GetObject("txtDriveSerial.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtDriveSerial.AutoSize = CType(resources.GetObject("txtDriveSerial.AutoSize"), Boolean)
        Me.txtDriveSerial.BackColor = System.Drawing.SystemColors.Control
        Me.txtDriveSerial.BackgroundImage = CType(resources.GetObject("txtDriveSerial.BackgroundImage"), System.Drawing.Image)
        Me.txtDriveSerial.Dock = CType(resources.GetObject("txtDriveSerial.Dock"), System.Windows.Forms.DockStyle)
        Me.txtDriveSerial.Enabled = CType(resources.GetObject("txtDriveSerial.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtDriveSerial, resources.GetString("txtDriveSerial.Error"))
        Me.txtDriveSerial.Font = CType(resources.GetObject("txtDriveSerial.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtDriveSerial, CType(resources.GetObject("txtDriveSerial.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtDriveSerial, CType(resources.GetObject("txtDriveSerial.IconPadding"), Integer))
        Me.txtDriveSerial.ImeMode = CType(resources.GetObject("txtDriveSerial.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtDriveSerial.Location = CType(resources.GetObject("txtDriveSerial.Location"), System.Drawing.Point)
        Me.txtDriveSerial.MaxLength = CType(resources.GetObject("txtDriveSerial.MaxLength"), Integer)
        Me.txtDriveSerial.Multiline = CType(resources.GetObject("txtDriveSerial.Multiline"), Boolean)
        Me.txtDriveSerial.Name = "txtDriveSerial"
        Me.txtDriveSerial.PasswordChar = CType(resources.GetObject("txtDriveSerial.PasswordChar"), Char)
        Me.txtDriveSerial.ReadOnly = True
        Me.txtDriveSerial.RightToLeft = CType(resources.GetObject("txtDriveSerial.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtDriveSerial.ScrollBars = CType(resources.GetObject("txtDriveSerial.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtDriveSerial.Size = CType(resources.GetObject("txtDriveSerial.Size"), System.Drawing.Size)
        Me.txtDriveSerial.TabIndex = CType(resources.GetObject("txtDriveSerial.TabIndex"), Integer)
        Me.txtDriveSerial.TabStop = False
        Me.txtDriveSerial.Text = resources.GetString("txtDriveSerial.Text")
        Me.txtDriveSerial.TextAlign = CType(resources.GetObject("txtDriveSerial.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtDriveSerial.Visible = CType(resources.GetObject("txtDriveSerial.Visible"), Boolean)
        Me.txtDriveSerial.WordWrap = CType(resources.GetObject("txtDriveSerial.WordWrap"), Boolean)
        '
        'lblDriveSerial
        '
        Me.lblDriveSerial.AccessibleDescription = resources.GetString("lblDriveSerial.AccessibleDescription")
        Me.lblDriveSerial.AccessibleName = resources.GetString("lblDriveSerial.AccessibleName")
        Me.lblDriveSerial.Anchor = CType(resources.GetObject("lblDriveSerial.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblDriveSerial.AutoSize = CType(resources.GetObject("lblDriveSerial.AutoSize"), Boolean)
        Me.lblDriveSerial.Dock = CType(resources.GetObject("lblDriveSerial.Dock"), System.Windows.Forms.DockStyle)
        Me.lblDriveSerial.Enabled = CType(resources.GetObject("lblDriveSerial.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblDriveSerial, resources.GetString("lblDriveSerial.Error"))
        Me.lblDriveSerial.Font = CType(resources.GetObject("lblDriveSerial.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.lblDriveSerial, CType(resources.GetObject("lblDriveSerial.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblDriveSerial, CType(resources.GetObject("lblDriveSerial.IconPadding"), Integer))
        Me.lblDriveSerial.Image = CType(resources.GetObject("lblDriveSerial.Image"), System.Drawing.Image)
        Me.lblDriveSerial.ImageAlign = CType(resources.GetObject("lblDriveSerial.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblDriveSerial.ImageIndex = CType(resources.GetObject("lblDriveSerial.ImageIndex"), Integer)
        Me.lblDriveSerial.ImeMode = CType(resources.GetObject("lblDriveSerial.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblDriveSerial.Location = CType(resources.GetObject("lblDriveSerial.Location"), System.Drawing.Point)
        Me.lblDriveSerial.Name = "lblDriveSerial"
        Me.lblDriveSerial.RightToLeft = CType(resources.GetObject("lblDriveSerial.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblDriveSerial.Size = CType(resources.GetObject("lblDriveSerial.Size"), System.Drawing.Size)
        Me.lblDriveSerial.TabIndex = CType(resources.GetObject("lblDriveSerial.TabIndex"), Integer)
        Me.lblDriveSerial.Text = resources.GetString("lblDriveSerial.Text")
        Me.lblDriveSerial.TextAlign = CType(resources.GetObject("lblDriveSerial.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblDriveSerial.Visible = CType(resources.GetObject("lblDriveSerial.Visible"), Boolean)
        '
        'txtCompanyName
        '
        Me.txtCompanyName.AccessibleDescription = resources.GetString("txtCompanyName.AccessibleDescription")
        Me.txtCompanyName.AccessibleName = resources.GetString("txtCompanyName.AccessibleName")
        Me.txtCompanyName.Anchor = CType(resources.GetObject("txtCompanyName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtCompanyName.AutoSize = CType(resources.GetObject("txtCompanyName.AutoSize"), Boolean)
        Me.txtCompanyName.BackgroundImage = CType(resources.GetObject("txtCompanyName.BackgroundImage"), System.Drawing.Image)
        Me.txtCompanyName.Dock = CType(resources.GetObject("txtCompanyName.Dock"), System.Windows.Forms.DockStyle)
        Me.txtCompanyName.Enabled = CType(resources.GetObject("txtCompanyName.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtCompanyName, resources.GetString("txtCompanyName.Error"))
        Me.txtCompanyName.Font = CType(resources.GetObject("txtCompanyName.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtCompanyName, CType(resources.GetObject("txtCompanyName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtCompanyName, CType(resources.GetObject("txtCompanyName.IconPadding"), Integer))
        Me.txtCompanyName.ImeMode = CType(resources.GetObject("txtCompanyName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtCompanyName.Location = CType(resources.GetObject("txtCompanyName.Location"), System.Drawing.Point)
        Me.txtCompanyName.MaxLength = CType(resources.GetObject("txtCompanyName.MaxLength"), Integer)
        Me.txtCompanyName.Multiline = CType(resources.GetObject("txtCompanyName.Multiline"), Boolean)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.PasswordChar = CType(resources.GetObject("txtCompanyName.PasswordChar"), Char)
        Me.txtCompanyName.RightToLeft = CType(resources.GetObject("txtCompanyName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtCompanyName.ScrollBars = CType(resources.GetObject("txtCompanyName.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtCompanyName.Size = CType(resources.GetObject("txtCompanyName.Size"), System.Drawing.Size)
        Me.txtCompanyName.TabIndex = CType(resources.GetObject("txtCompanyName.TabIndex"), Integer)
        Me.txtCompanyName.Text = resources.GetString("txtCompanyName.Text")
        Me.txtCompanyName.TextAlign = CType(resources.GetObject("txtCompanyName.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtCompanyName.Visible = CType(resources.GetObject("txtCompanyName.Visible"), Boolean)
        Me.txtCompanyName.WordWrap = CType(resources.GetObject("txtCompanyName.WordWrap"), Boolean)
        '
        'txtUserName
        '
        Me.txtUserName.AccessibleDescription = resources.GetString("txtUserName.AccessibleDescription")
        Me.txtUserName.AccessibleName = resources.GetString("txtUserName.AccessibleName")
        Me.txtUserName.Anchor = CType(resources.GetObject("txtUserName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.AutoSize = CType(resources.GetObject("txtUserName.AutoSize"), Boolean)
        Me.txtUserName.BackgroundImage = CType(resources.GetObject("txtUserName.BackgroundImage"), System.Drawing.Image)
        Me.txtUserName.Dock = CType(resources.GetObject("txtUserName.Dock"), System.Windows.Forms.DockStyle)
        Me.txtUserName.Enabled = CType(resources.GetObject("txtUserName.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtUserName, resources.GetString("txtUserName.Error"))
        Me.txtUserName.Font = CType(resources.GetObject("txtUserName.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtUserName, CType(resources.GetObject("txtUserName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtUserName, CType(resources.GetObject("txtUserName.IconPadding"), Integer))
        Me.txtUserName.ImeMode = CType(resources.GetObject("txtUserName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtUserName.Location = CType(resources.GetObject("txtUserName.Location"), System.Drawing.Point)
        Me.txtUserName.MaxLength = CType(resources.GetObject("txtUserName.MaxLength"), Integer)
        Me.txtUserName.Multiline = CType(resources.GetObject("txtUserName.Multiline"), Boolean)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.PasswordChar = CType(resources.GetObject("txtUserName.PasswordChar"), Char)
        Me.txtUserName.RightToLeft = CType(resources.GetObject("txtUserName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtUserName.ScrollBars = CType(resources.GetObject("txtUserName.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtUserName.Size = CType(resources.GetObject("txtUserName.Size"), System.Drawing.Size)
        Me.txtUserName.TabIndex = CType(resources.GetObject("txtUserName.TabIndex"), Integer)
        Me.txtUserName.Text = resources.GetString("txtUserName.Text")
        Me.txtUserName.TextAlign = CType(resources.GetObject("txtUserName.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtUserName.Visible = CType(resources.GetObject("txtUserName.Visible"), Boolean)
        Me.txtUserName.WordWrap = CType(resources.GetObject("txtUserName.WordWrap"), Boolean)
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AccessibleDescription = resources.GetString("lblCompanyName.AccessibleDescription")
        Me.lblCompanyName.AccessibleName = resources.GetString("lblCompanyName.AccessibleName")
        Me.lblCompanyName.Anchor = CType(resources.GetObject("lblCompanyName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblCompanyName.AutoSize = CType(resources.GetObject("lblCompanyName.AutoSize"), Boolean)
        Me.lblCompanyName.Dock = CType(resources.GetObject("lblCompanyName.Dock"), System.Windows.Forms.DockStyle)
        Me.lblCompanyName.Enabled = CType(resources.GetObject("lblCompanyName.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblCompanyName, resources.GetString("lblCompanyName.Error"))
        Me.lblCompanyName.Font = CType(resources.GetObject("lblCompanyName.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.lblCompanyName, CType(resources.GetObject("lblCompanyName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblCompanyName, CType(resources.GetObject("lblCompanyName.IconPadding"), Integer))
        Me.lblCompanyName.Image = CType(resources.GetObject("lblCompanyName.Image"), System.Drawing.Image)
        Me.lblCompanyName.ImageAlign = CType(resources.GetObject("lblCompanyName.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblCompanyName.ImageIndex = CType(resources.GetObject("lblCompanyName.ImageIndex"), Integer)
        Me.lblCompanyName.ImeMode = CType(resources.GetObject("lblCompanyName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblCompanyName.Location = CType(resources.GetObject("lblCompanyName.Location"), System.Drawing.Point)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.RightToLeft = CType(resources.GetObject("lblCompanyName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblCompanyName.Size = CType(resources.GetObject("lblCompanyName.Size"), System.Drawing.Size)
        Me.lblCompanyName.TabIndex = CType(resources.GetObject("lblCompanyName.TabIndex"), Integer)
        Me.lblCompanyName.Text = resources.GetString("lblCompanyName.Text")
        Me.lblCompanyName.TextAlign = CType(resources.GetObject("lblCompanyName.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblCompanyName.Visible = CType(resources.GetObject("lblCompanyName.Visible"), Boolean)
        '
        'lblUserName
        '
        Me.lblUserName.AccessibleDescription = resources.GetString("lblUserName.AccessibleDescription")
        Me.lblUserName.AccessibleName = resources.GetString("lblUserName.AccessibleName")
        Me.lblUserName.Anchor = CType(resources.GetObject("lblUserName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblUserName.AutoSize = CType(resources.GetObject("lblUserName.AutoSize"), Boolean)
        Me.lblUserName.Dock = CType(resources.GetObject("lblUserName.Dock"), System.Windows.Forms.DockStyle)
        Me.lblUserName.Enabled = CType(resources.GetObject("lblUserName.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblUserName, resources.GetString("lblUserName.Error"))
        Me.lblUserName.Font = CType(resources.GetObject("lblUserName.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.lblUserName, CType(resources.GetObject("lblUserName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblUserName, CType(resources.GetObject("lblUserName.IconPadding"), Integer))
        Me.lblUserName.Image = CType(resources.GetObject("lblUserName.Image"), System.Drawing.Image)
        Me.lblUserName.ImageAlign = CType(resources.GetObject("lblUserName.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblUserName.ImageIndex = CType(resources.GetObject("lblUserName.ImageIndex"), Integer)
        Me.lblUserName.ImeMode = CType(resources.GetObject("lblUserName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblUserName.Location = CType(resources.GetObject("lblUserName.Location"), System.Drawing.Point)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.RightToLeft = CType(resources.GetObject("lblUserName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblUserName.Size = CType(resources.GetObject("lblUserName.Size"), System.Drawing.Size)
        Me.lblUserName.TabIndex = CType(resources.GetObject("lblUserName.TabIndex"), Integer)
        Me.lblUserName.Text = resources.GetString("lblUserName.Text")
        Me.lblUserName.TextAlign = CType(resources.GetObject("lblUserName.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblUserName.Visible = CType(resources.GetObject("lblUserName.Visible"), Boolean)
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = resources.GetString("GroupBox2.AccessibleDescription")
        Me.GroupBox2.AccessibleName = resources.GetString("GroupBox2.AccessibleName")
        Me.GroupBox2.Anchor = CType(resources.GetObject("GroupBox2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackgroundImage = CType(resources.GetObject("GroupBox2.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox2.Controls.Add(Me.txtVatId)
        Me.GroupBox2.Controls.Add(Me.lblVATNo)
        Me.GroupBox2.Controls.Add(Me.txtTelephone)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtZip)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtFax)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtCountry)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtState)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtCity)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtStreetAddr)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtEmail)
        Me.GroupBox2.Controls.Add(Me.lblEmail)
        Me.GroupBox2.Dock = CType(resources.GetObject("GroupBox2.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox2.Enabled = CType(resources.GetObject("GroupBox2.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.GroupBox2, resources.GetString("GroupBox2.Error"))
        Me.GroupBox2.Font = CType(resources.GetObject("GroupBox2.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.GroupBox2, CType(resources.GetObject("GroupBox2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.GroupBox2, CType(resources.GetObject("GroupBox2.IconPadding"), Integer))
        Me.GroupBox2.ImeMode = CType(resources.GetObject("GroupBox2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox2.Location = CType(resources.GetObject("GroupBox2.Location"), System.Drawing.Point)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = CType(resources.GetObject("GroupBox2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox2.Size = CType(resources.GetObject("GroupBox2.Size"), System.Drawing.Size)
        Me.GroupBox2.TabIndex = CType(resources.GetObject("GroupBox2.TabIndex"), Integer)
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = resources.GetString("GroupBox2.Text")
        Me.GroupBox2.Visible = CType(resources.GetObject("GroupBox2.Visible"), Boolean)
        '
        'txtVatId
        '
        Me.txtVatId.AccessibleDescription = resources.GetString("txtVatId.AccessibleDescription")
        Me.txtVatId.AccessibleName = resources.GetString("txtVatId.AccessibleName")
        Me.txtVatId.Anchor = CType(resources.GetObject("txtVatId.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtVatId.AutoSize = CType(resources.GetObject("txtVatId.AutoSize"), Boolean)
        Me.txtVatId.BackgroundImage = CType(resources.GetObject("txtVatId.BackgroundImage"), System.Drawing.Image)
        Me.txtVatId.Dock = CType(resources.GetObject("txtVatId.Dock"), System.Windows.Forms.DockStyle)
        Me.txtVatId.Enabled = CType(resources.GetObject("txtVatId.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtVatId, resources.GetString("txtVatId.Error"))
        Me.txtVatId.Font = CType(resources.GetObject("txtVatId.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtVatId, CType(resources.GetObject("txtVatId.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtVatId, CType(resources.GetObject("txtVatId.IconPadding"), Integer))
        Me.txtVatId.ImeMode = CType(resources.GetObject("txtVatId.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtVatId.Location = CType(resources.GetObject("txtVatId.Location"), System.Drawing.Point)
        Me.txtVatId.MaxLength = CType(resources.GetObject("txtVatId.MaxLength"), Integer)
        Me.txtVatId.Multiline = CType(resources.GetObject("txtVatId.Multiline"), Boolean)
        Me.txtVatId.Name = "txtVatId"
        Me.txtVatId.PasswordChar = CType(resources.GetObject("txtVatId.PasswordChar"), Char)
        Me.txtVatId.RightToLeft = CType(resources.GetObject("txtVatId.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtVatId.ScrollBars = CType(resources.GetObject("txtVatId.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtVatId.Size = CType(resources.GetObject("txtVatId.Size"), System.Drawing.Size)
        Me.txtVatId.TabIndex = CType(resources.GetObject("txtVatId.TabIndex"), Integer)
        Me.txtVatId.Text = resources.GetString("txtVatId.Text")
        Me.txtVatId.TextAlign = CType(resources.GetObject("txtVatId.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtVatId.Visible = CType(resources.GetObject("txtVatId.Visible"), Boolean)
        Me.txtVatId.WordWrap = CType(resources.GetObject("txtVatId.WordWrap"), Boolean)
        '
        'lblVATNo
        '
        Me.lblVATNo.AccessibleDescription = resources.GetString("lblVATNo.AccessibleDescription")
        Me.lblVATNo.AccessibleName = resources.GetString("lblVATNo.AccessibleName")
        Me.lblVATNo.Anchor = CType(resources.GetObject("lblVATNo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblVATNo.AutoSize = CType(resources.GetObject("lblVATNo.AutoSize"), Boolean)
        Me.lblVATNo.Dock = CType(resources.GetObject("lblVATNo.Dock"), System.Windows.Forms.DockStyle)
        Me.lblVATNo.Enabled = CType(resources.GetObject("lblVATNo.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblVATNo, resources.GetString("lblVATNo.Error"))
        Me.lblVATNo.Font = CType(resources.GetObject("lblVATNo.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.lblVATNo, CType(resources.GetObject("lblVATNo.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblVATNo, CType(resources.GetObject("lblVATNo.IconPadding"), Integer))
        Me.lblVATNo.Image = CType(resources.GetObject("lblVATNo.Image"), System.Drawing.Image)
        Me.lblVATNo.ImageAlign = CType(resources.GetObject("lblVATNo.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblVATNo.ImageIndex = CType(resources.GetObject("lblVATNo.ImageIndex"), Integer)
        Me.lblVATNo.ImeMode = CType(resources.GetObject("lblVATNo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblVATNo.Location = CType(resources.GetObject("lblVATNo.Location"), System.Drawing.Point)
        Me.lblVATNo.Name = "lblVATNo"
        Me.lblVATNo.RightToLeft = CType(resources.GetObject("lblVATNo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblVATNo.Size = CType(resources.GetObject("lblVATNo.Size"), System.Drawing.Size)
        Me.lblVATNo.TabIndex = CType(resources.GetObject("lblVATNo.TabIndex"), Integer)
        Me.lblVATNo.Text = resources.GetString("lblVATNo.Text")
        Me.lblVATNo.TextAlign = CType(resources.GetObject("lblVATNo.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblVATNo.Visible = CType(resources.GetObject("lblVATNo.Visible"), Boolean)
        '
        'txtTelephone
        '
        Me.txtTelephone.AccessibleDescription = resources.GetString("txtTelephone.AccessibleDescription")
        Me.txtTelephone.AccessibleName = resources.GetString("txtTelephone.AccessibleName")
        Me.txtTelephone.Anchor = CType(resources.GetObject("txtTelephone.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtTelephone.AutoSize = CType(resources.GetObject("txtTelephone.AutoSize"), Boolean)
        Me.txtTelephone.BackgroundImage = CType(resources.GetObject("txtTelephone.BackgroundImage"), System.Drawing.Image)
        Me.txtTelephone.Dock = CType(resources.GetObject("txtTelephone.Dock"), System.Windows.Forms.DockStyle)
        Me.txtTelephone.Enabled = CType(resources.GetObject("txtTelephone.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtTelephone, resources.GetString("txtTelephone.Error"))
        Me.txtTelephone.Font = CType(resources.GetObject("txtTelephone.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtTelephone, CType(resources.GetObject("txtTelephone.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtTelephone, CType(resources.GetObject("txtTelephone.IconPadding"), Integer))
        Me.txtTelephone.ImeMode = CType(resources.GetObject("txtTelephone.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtTelephone.Location = CType(resources.GetObject("txtTelephone.Location"), System.Drawing.Point)
        Me.txtTelephone.MaxLength = CType(resources.GetObject("txtTelephone.MaxLength"), Integer)
        Me.txtTelephone.Multiline = CType(resources.GetObject("txtTelephone.Multiline"), Boolean)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.PasswordChar = CType(resources.GetObject("txtTelephone.PasswordChar"), Char)
        Me.txtTelephone.RightToLeft = CType(resources.GetObject("txtTelephone.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtTelephone.ScrollBars = CType(resources.GetObject("txtTelephone.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtTelephone.Size = CType(resources.GetObject("txtTelephone.Size"), System.Drawing.Size)
        Me.txtTelephone.TabIndex = CType(resources.GetObject("txtTelephone.TabIndex"), Integer)
        Me.txtTelephone.Text = resources.GetString("txtTelephone.Text")
        Me.txtTelephone.TextAlign = CType(resources.GetObject("txtTelephone.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtTelephone.Visible = CType(resources.GetObject("txtTelephone.Visible"), Boolean)
        Me.txtTelephone.WordWrap = CType(resources.GetObject("txtTelephone.WordWrap"), Boolean)
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = resources.GetString("Label10.AccessibleDescription")
        Me.Label10.AccessibleName = resources.GetString("Label10.AccessibleName")
        Me.Label10.Anchor = CType(resources.GetObject("Label10.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = CType(resources.GetObject("Label10.AutoSize"), Boolean)
        Me.Label10.Dock = CType(resources.GetObject("Label10.Dock"), System.Windows.Forms.DockStyle)
        Me.Label10.Enabled = CType(resources.GetObject("Label10.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Label10, resources.GetString("Label10.Error"))
        Me.Label10.Font = CType(resources.GetObject("Label10.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.Label10, CType(resources.GetObject("Label10.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Label10, CType(resources.GetObject("Label10.IconPadding"), Integer))
        Me.Label10.Image = CType(resources.GetObject("Label10.Image"), System.Drawing.Image)
        Me.Label10.ImageAlign = CType(resources.GetObject("Label10.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label10.ImageIndex = CType(resources.GetObject("Label10.ImageIndex"), Integer)
        Me.Label10.ImeMode = CType(resources.GetObject("Label10.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.Point)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = CType(resources.GetObject("Label10.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label10.Size = CType(resources.GetObject("Label10.Size"), System.Drawing.Size)
        Me.Label10.TabIndex = CType(resources.GetObject("Label10.TabIndex"), Integer)
        Me.Label10.Text = resources.GetString("Label10.Text")
        Me.Label10.TextAlign = CType(resources.GetObject("Label10.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label10.Visible = CType(resources.GetObject("Label10.Visible"), Boolean)
        '
        'txtZip
        '
        Me.txtZip.AccessibleDescription = resources.GetString("txtZip.AccessibleDescription")
        Me.txtZip.AccessibleName = resources.GetString("txtZip.AccessibleName")
        Me.txtZip.Anchor = CType(resources.GetObject("txtZip.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtZip.AutoSize = CType(resources.GetObject("txtZip.AutoSize"), Boolean)
        Me.txtZip.BackgroundImage = CType(resources.GetObject("txtZip.BackgroundImage"), System.Drawing.Image)
        Me.txtZip.Dock = CType(resources.GetObject("txtZip.Dock"), System.Windows.Forms.DockStyle)
        Me.txtZip.Enabled = CType(resources.GetObject("txtZip.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtZip, resources.GetString("txtZip.Error"))
        Me.txtZip.Font = CType(resources.GetObject("txtZip.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtZip, CType(resources.GetObject("txtZip.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtZip, CType(resources.GetObject("txtZip.IconPadding"), Integer))
        Me.txtZip.ImeMode = CType(resources.GetObject("txtZip.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtZip.Location = CType(resources.GetObject("txtZip.Location"), System.Drawing.Point)
        Me.txtZip.MaxLength = CType(resources.GetObject("txtZip.MaxLength"), Integer)
        Me.txtZip.Multiline = CType(resources.GetObject("txtZip.Multiline"), Boolean)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.PasswordChar = CType(resources.GetObject("txtZip.PasswordChar"), Char)
        Me.txtZip.RightToLeft = CType(resources.GetObject("txtZip.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtZip.ScrollBars = CType(resources.GetObject("txtZip.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtZip.Size = CType(resources.GetObject("txtZip.Size"), System.Drawing.Size)
        Me.txtZip.TabIndex = CType(resources.GetObject("txtZip.TabIndex"), Integer)
        Me.txtZip.Text = resources.GetString("txtZip.Text")
        Me.txtZip.TextAlign = CType(resources.GetObject("txtZip.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtZip.Visible = CType(resources.GetObject("txtZip.Visible"), Boolean)
        Me.txtZip.WordWrap = CType(resources.GetObject("txtZip.WordWrap"), Boolean)
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = resources.GetString("Label9.AccessibleDescription")
        Me.Label9.AccessibleName = resources.GetString("Label9.AccessibleName")
        Me.Label9.Anchor = CType(resources.GetObject("Label9.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = CType(resources.GetObject("Label9.AutoSize"), Boolean)
        Me.Label9.Dock = CType(resources.GetObject("Label9.Dock"), System.Windows.Forms.DockStyle)
        Me.Label9.Enabled = CType(resources.GetObject("Label9.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Label9, resources.GetString("Label9.Error"))
        Me.Label9.Font = CType(resources.GetObject("Label9.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.Label9, CType(resources.GetObject("Label9.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Label9, CType(resources.GetObject("Label9.IconPadding"), Integer))
        Me.Label9.Image = CType(resources.GetObject("Label9.Image"), System.Drawing.Image)
        Me.Label9.ImageAlign = CType(resources.GetObject("Label9.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label9.ImageIndex = CType(resources.GetObject("Label9.ImageIndex"), Integer)
        Me.Label9.ImeMode = CType(resources.GetObject("Label9.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.Point)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = CType(resources.GetObject("Label9.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label9.Size = CType(resources.GetObject("Label9.Size"), System.Drawing.Size)
        Me.Label9.TabIndex = CType(resources.GetObject("Label9.TabIndex"), Integer)
        Me.Label9.Text = resources.GetString("Label9.Text")
        Me.Label9.TextAlign = CType(resources.GetObject("Label9.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label9.Visible = CType(resources.GetObject("Label9.Visible"), Boolean)
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = resources.GetString("Label6.AccessibleDescription")
        Me.Label6.AccessibleName = resources.GetString("Label6.AccessibleName")
        Me.Label6.Anchor = CType(resources.GetObject("Label6.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = CType(resources.GetObject("Label6.AutoSize"), Boolean)
        Me.Label6.Dock = CType(resources.GetObject("Label6.Dock"), System.Windows.Forms.DockStyle)
        Me.Label6.Enabled = CType(resources.GetObject("Label6.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Label6, resources.GetString("Label6.Error"))
        Me.Label6.Font = CType(resources.GetObject("Label6.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.Label6, CType(resources.GetObject("Label6.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Label6, CType(resources.GetObject("Label6.IconPadding"), Integer))
        Me.Label6.Image = CType(resources.GetObject("Label6.Image"), System.Drawing.Image)
        Me.Label6.ImageAlign = CType(resources.GetObject("Label6.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label6.ImageIndex = CType(resources.GetObject("Label6.ImageIndex"), Integer)
        Me.Label6.ImeMode = CType(resources.GetObject("Label6.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.Point)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = CType(resources.GetObject("Label6.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label6.Size = CType(resources.GetObject("Label6.Size"), System.Drawing.Size)
        Me.Label6.TabIndex = CType(resources.GetObject("Label6.TabIndex"), Integer)
        Me.Label6.Text = resources.GetString("Label6.Text")
        Me.Label6.TextAlign = CType(resources.GetObject("Label6.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label6.Visible = CType(resources.GetObject("Label6.Visible"), Boolean)
        '
        'txtFax
        '
        Me.txtFax.AccessibleDescription = resources.GetString("txtFax.AccessibleDescription")
        Me.txtFax.AccessibleName = resources.GetString("txtFax.AccessibleName")
        Me.txtFax.Anchor = CType(resources.GetObject("txtFax.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtFax.AutoSize = CType(resources.GetObject("txtFax.AutoSize"), Boolean)
        Me.txtFax.BackgroundImage = CType(resources.GetObject("txtFax.BackgroundImage"), System.Drawing.Image)
        Me.txtFax.Dock = CType(resources.GetObject("txtFax.Dock"), System.Windows.Forms.DockStyle)
        Me.txtFax.Enabled = CType(resources.GetObject("txtFax.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtFax, resources.GetString("txtFax.Error"))
        Me.txtFax.Font = CType(resources.GetObject("txtFax.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtFax, CType(resources.GetObject("txtFax.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtFax, CType(resources.GetObject("txtFax.IconPadding"), Integer))
        Me.txtFax.ImeMode = CType(resources.GetObject("txtFax.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtFax.Location = CType(resources.GetObject("txtFax.Location"), System.Drawing.Point)
        Me.txtFax.MaxLength = CType(resources.GetObject("txtFax.MaxLength"), Integer)
        Me.txtFax.Multiline = CType(resources.GetObject("txtFax.Multiline"), Boolean)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.PasswordChar = CType(resources.GetObject("txtFax.PasswordChar"), Char)
        Me.txtFax.RightToLeft = CType(resources.GetObject("txtFax.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtFax.ScrollBars = CType(resources.GetObject("txtFax.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtFax.Size = CType(resources.GetObject("txtFax.Size"), System.Drawing.Size)
        Me.txtFax.TabIndex = CType(resources.GetObject("txtFax.TabIndex"), Integer)
        Me.txtFax.Text = resources.GetString("txtFax.Text")
        Me.txtFax.TextAlign = CType(resources.GetObject("txtFax.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtFax.Visible = CType(resources.GetObject("txtFax.Visible"), Boolean)
        Me.txtFax.WordWrap = CType(resources.GetObject("txtFax.WordWrap"), Boolean)
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = resources.GetString("Label5.AccessibleDescription")
        Me.Label5.AccessibleName = resources.GetString("Label5.AccessibleName")
        Me.Label5.Anchor = CType(resources.GetObject("Label5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = CType(resources.GetObject("Label5.AutoSize"), Boolean)
        Me.Label5.Dock = CType(resources.GetObject("Label5.Dock"), System.Windows.Forms.DockStyle)
        Me.Label5.Enabled = CType(resources.GetObject("Label5.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Label5, resources.GetString("Label5.Error"))
        Me.Label5.Font = CType(resources.GetObject("Label5.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.Label5, CType(resources.GetObject("Label5.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Label5, CType(resources.GetObject("Label5.IconPadding"), Integer))
        Me.Label5.Image = CType(resources.GetObject("Label5.Image"), System.Drawing.Image)
        Me.Label5.ImageAlign = CType(resources.GetObject("Label5.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label5.ImageIndex = CType(resources.GetObject("Label5.ImageIndex"), Integer)
        Me.Label5.ImeMode = CType(resources.GetObject("Label5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.Point)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = CType(resources.GetObject("Label5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label5.Size = CType(resources.GetObject("Label5.Size"), System.Drawing.Size)
        Me.Label5.TabIndex = CType(resources.GetObject("Label5.TabIndex"), Integer)
        Me.Label5.Text = resources.GetString("Label5.Text")
        Me.Label5.TextAlign = CType(resources.GetObject("Label5.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label5.Visible = CType(resources.GetObject("Label5.Visible"), Boolean)
        '
        'txtCountry
        '
        Me.txtCountry.AccessibleDescription = resources.GetString("txtCountry.AccessibleDescription")
        Me.txtCountry.AccessibleName = resources.GetString("txtCountry.AccessibleName")
        Me.txtCountry.Anchor = CType(resources.GetObject("txtCountry.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtCountry.AutoSize = CType(resources.GetObject("txtCountry.AutoSize"), Boolean)
        Me.txtCountry.BackgroundImage = CType(resources.GetObject("txtCountry.BackgroundImage"), System.Drawing.Image)
        Me.txtCountry.Dock = CType(resources.GetObject("txtCountry.Dock"), System.Windows.Forms.DockStyle)
        Me.txtCountry.Enabled = CType(resources.GetObject("txtCountry.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtCountry, resources.GetString("txtCountry.Error"))
        Me.txtCountry.Font = CType(resources.GetObject("txtCountry.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtCountry, CType(resources.GetObject("txtCountry.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtCountry, CType(resources.GetObject("txtCountry.IconPadding"), Integer))
        Me.txtCountry.ImeMode = CType(resources.GetObject("txtCountry.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtCountry.Location = CType(resources.GetObject("txtCountry.Location"), System.Drawing.Point)
        Me.txtCountry.MaxLength = CType(resources.GetObject("txtCountry.MaxLength"), Integer)
        Me.txtCountry.Multiline = CType(resources.GetObject("txtCountry.Multiline"), Boolean)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.PasswordChar = CType(resources.GetObject("txtCountry.PasswordChar"), Char)
        Me.txtCountry.RightToLeft = CType(resources.GetObject("txtCountry.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtCountry.ScrollBars = CType(resources.GetObject("txtCountry.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtCountry.Size = CType(resources.GetObject("txtCountry.Size"), System.Drawing.Size)
        Me.txtCountry.TabIndex = CType(resources.GetObject("txtCountry.TabIndex"), Integer)
        Me.txtCountry.Text = resources.GetString("txtCountry.Text")
        Me.txtCountry.TextAlign = CType(resources.GetObject("txtCountry.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtCountry.Visible = CType(resources.GetObject("txtCountry.Visible"), Boolean)
        Me.txtCountry.WordWrap = CType(resources.GetObject("txtCountry.WordWrap"), Boolean)
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = resources.GetString("Label4.AccessibleDescription")
        Me.Label4.AccessibleName = resources.GetString("Label4.AccessibleName")
        Me.Label4.Anchor = CType(resources.GetObject("Label4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = CType(resources.GetObject("Label4.AutoSize"), Boolean)
        Me.Label4.Dock = CType(resources.GetObject("Label4.Dock"), System.Windows.Forms.DockStyle)
        Me.Label4.Enabled = CType(resources.GetObject("Label4.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Label4, resources.GetString("Label4.Error"))
        Me.Label4.Font = CType(resources.GetObject("Label4.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.Label4, CType(resources.GetObject("Label4.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Label4, CType(resources.GetObject("Label4.IconPadding"), Integer))
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.ImageAlign = CType(resources.GetObject("Label4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label4.ImageIndex = CType(resources.GetObject("Label4.ImageIndex"), Integer)
        Me.Label4.ImeMode = CType(resources.GetObject("Label4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.Point)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = CType(resources.GetObject("Label4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label4.Size = CType(resources.GetObject("Label4.Size"), System.Drawing.Size)
        Me.Label4.TabIndex = CType(resources.GetObject("Label4.TabIndex"), Integer)
        Me.Label4.Text = resources.GetString("Label4.Text")
        Me.Label4.TextAlign = CType(resources.GetObject("Label4.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label4.Visible = CType(resources.GetObject("Label4.Visible"), Boolean)
        '
        'txtState
        '
        Me.txtState.AccessibleDescription = resources.GetString("txtState.AccessibleDescription")
        Me.txtState.AccessibleName = resources.GetString("txtState.AccessibleName")
        Me.txtState.Anchor = CType(resources.GetObject("txtState.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtState.AutoSize = CType(resources.GetObject("txtState.AutoSize"), Boolean)
        Me.txtState.BackgroundImage = CType(resources.GetObject("txtState.BackgroundImage"), System.Drawing.Image)
        Me.txtState.Dock = CType(resources.GetObject("txtState.Dock"), System.Windows.Forms.DockStyle)
        Me.txtState.Enabled = CType(resources.GetObject("txtState.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtState, resources.GetString("txtState.Error"))
        Me.txtState.Font = CType(resources.GetObject("txtState.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtState, CType(resources.GetObject("txtState.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtState, CType(resources.GetObject("txtState.IconPadding"), Integer))
        Me.txtState.ImeMode = CType(resources.GetObject("txtState.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtState.Location = CType(resources.GetObject("txtState.Location"), System.Drawing.Point)
        Me.txtState.MaxLength = CType(resources.GetObject("txtState.MaxLength"), Integer)
        Me.txtState.Multiline = CType(resources.GetObject("txtState.Multiline"), Boolean)
        Me.txtState.Name = "txtState"
        Me.txtState.PasswordChar = CType(resources.GetObject("txtState.PasswordChar"), Char)
        Me.txtState.RightToLeft = CType(resources.GetObject("txtState.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtState.ScrollBars = CType(resources.GetObject("txtState.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtState.Size = CType(resources.GetObject("txtState.Size"), System.Drawing.Size)
        Me.txtState.TabIndex = CType(resources.GetObject("txtState.TabIndex"), Integer)
        Me.txtState.Text = resources.GetString("txtState.Text")
        Me.txtState.TextAlign = CType(resources.GetObject("txtState.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtState.Visible = CType(resources.GetObject("txtState.Visible"), Boolean)
        Me.txtState.WordWrap = CType(resources.GetObject("txtState.WordWrap"), Boolean)
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = resources.GetString("Label3.AccessibleDescription")
        Me.Label3.AccessibleName = resources.GetString("Label3.AccessibleName")
        Me.Label3.Anchor = CType(resources.GetObject("Label3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = CType(resources.GetObject("Label3.AutoSize"), Boolean)
        Me.Label3.Dock = CType(resources.GetObject("Label3.Dock"), System.Windows.Forms.DockStyle)
        Me.Label3.Enabled = CType(resources.GetObject("Label3.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Label3, resources.GetString("Label3.Error"))
        Me.Label3.Font = CType(resources.GetObject("Label3.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.Label3, CType(resources.GetObject("Label3.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Label3, CType(resources.GetObject("Label3.IconPadding"), Integer))
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = CType(resources.GetObject("Label3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label3.ImageIndex = CType(resources.GetObject("Label3.ImageIndex"), Integer)
        Me.Label3.ImeMode = CType(resources.GetObject("Label3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.Point)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = CType(resources.GetObject("Label3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.Size)
        Me.Label3.TabIndex = CType(resources.GetObject("Label3.TabIndex"), Integer)
        Me.Label3.Text = resources.GetString("Label3.Text")
        Me.Label3.TextAlign = CType(resources.GetObject("Label3.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label3.Visible = CType(resources.GetObject("Label3.Visible"), Boolean)
        '
        'txtCity
        '
        Me.txtCity.AccessibleDescription = resources.GetString("txtCity.AccessibleDescription")
        Me.txtCity.AccessibleName = resources.GetString("txtCity.AccessibleName")
        Me.txtCity.Anchor = CType(resources.GetObject("txtCity.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtCity.AutoSize = CType(resources.GetObject("txtCity.AutoSize"), Boolean)
        Me.txtCity.BackgroundImage = CType(resources.GetObject("txtCity.BackgroundImage"), System.Drawing.Image)
        Me.txtCity.Dock = CType(resources.GetObject("txtCity.Dock"), System.Windows.Forms.DockStyle)
        Me.txtCity.Enabled = CType(resources.GetObject("txtCity.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtCity, resources.GetString("txtCity.Error"))
        Me.txtCity.Font = CType(resources.GetObject("txtCity.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtCity, CType(resources.GetObject("txtCity.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtCity, CType(resources.GetObject("txtCity.IconPadding"), Integer))
        Me.txtCity.ImeMode = CType(resources.GetObject("txtCity.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtCity.Location = CType(resources.GetObject("txtCity.Location"), System.Drawing.Point)
        Me.txtCity.MaxLength = CType(resources.GetObject("txtCity.MaxLength"), Integer)
        Me.txtCity.Multiline = CType(resources.GetObject("txtCity.Multiline"), Boolean)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.PasswordChar = CType(resources.GetObject("txtCity.PasswordChar"), Char)
        Me.txtCity.RightToLeft = CType(resources.GetObject("txtCity.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtCity.ScrollBars = CType(resources.GetObject("txtCity.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtCity.Size = CType(resources.GetObject("txtCity.Size"), System.Drawing.Size)
        Me.txtCity.TabIndex = CType(resources.GetObject("txtCity.TabIndex"), Integer)
        Me.txtCity.Text = resources.GetString("txtCity.Text")
        Me.txtCity.TextAlign = CType(resources.GetObject("txtCity.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtCity.Visible = CType(resources.GetObject("txtCity.Visible"), Boolean)
        Me.txtCity.WordWrap = CType(resources.GetObject("txtCity.WordWrap"), Boolean)
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = resources.GetString("Label2.AccessibleDescription")
        Me.Label2.AccessibleName = resources.GetString("Label2.AccessibleName")
        Me.Label2.Anchor = CType(resources.GetObject("Label2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = CType(resources.GetObject("Label2.AutoSize"), Boolean)
        Me.Label2.Dock = CType(resources.GetObject("Label2.Dock"), System.Windows.Forms.DockStyle)
        Me.Label2.Enabled = CType(resources.GetObject("Label2.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Label2, resources.GetString("Label2.Error"))
        Me.Label2.Font = CType(resources.GetObject("Label2.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.Label2, CType(resources.GetObject("Label2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Label2, CType(resources.GetObject("Label2.IconPadding"), Integer))
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.ImageAlign = CType(resources.GetObject("Label2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label2.ImageIndex = CType(resources.GetObject("Label2.ImageIndex"), Integer)
        Me.Label2.ImeMode = CType(resources.GetObject("Label2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.Point)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = CType(resources.GetObject("Label2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.Size)
        Me.Label2.TabIndex = CType(resources.GetObject("Label2.TabIndex"), Integer)
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = CType(resources.GetObject("Label2.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label2.Visible = CType(resources.GetObject("Label2.Visible"), Boolean)
        '
        'txtStreetAddr
        '
        Me.txtStreetAddr.AccessibleDescription = resources.GetString("txtStreetAddr.AccessibleDescription")
        Me.txtStreetAddr.AccessibleName = resources.GetString("txtStreetAddr.AccessibleName")
        Me.txtStreetAddr.Anchor = CType(resources.GetObject("txtStreetAddr.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtStreetAddr.AutoSize = CType(resources.GetObject("txtStreetAddr.AutoSize"), Boolean)
        Me.txtStreetAddr.BackgroundImage = CType(resources.GetObject("txtStreetAddr.BackgroundImage"), System.Drawing.Image)
        Me.txtStreetAddr.Dock = CType(resources.GetObject("txtStreetAddr.Dock"), System.Windows.Forms.DockStyle)
        Me.txtStreetAddr.Enabled = CType(resources.GetObject("txtStreetAddr.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtStreetAddr, resources.GetString("txtStreetAddr.Error"))
        Me.txtStreetAddr.Font = CType(resources.GetObject("txtStreetAddr.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtStreetAddr, CType(resources.GetObject("txtStreetAddr.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtStreetAddr, CType(resources.GetObject("txtStreetAddr.IconPadding"), Integer))
        Me.txtStreetAddr.ImeMode = CType(resources.GetObject("txtStreetAddr.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtStreetAddr.Location = CType(resources.GetObject("txtStreetAddr.Location"), System.Drawing.Point)
        Me.txtStreetAddr.MaxLength = CType(resources.GetObject("txtStreetAddr.MaxLength"), Integer)
        Me.txtStreetAddr.Multiline = CType(resources.GetObject("txtStreetAddr.Multiline"), Boolean)
        Me.txtStreetAddr.Name = "txtStreetAddr"
        Me.txtStreetAddr.PasswordChar = CType(resources.GetObject("txtStreetAddr.PasswordChar"), Char)
        Me.txtStreetAddr.RightToLeft = CType(resources.GetObject("txtStreetAddr.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtStreetAddr.ScrollBars = CType(resources.GetObject("txtStreetAddr.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtStreetAddr.Size = CType(resources.GetObject("txtStreetAddr.Size"), System.Drawing.Size)
        Me.txtStreetAddr.TabIndex = CType(resources.GetObject("txtStreetAddr.TabIndex"), Integer)
        Me.txtStreetAddr.Text = resources.GetString("txtStreetAddr.Text")
        Me.txtStreetAddr.TextAlign = CType(resources.GetObject("txtStreetAddr.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtStreetAddr.Visible = CType(resources.GetObject("txtStreetAddr.Visible"), Boolean)
        Me.txtStreetAddr.WordWrap = CType(resources.GetObject("txtStreetAddr.WordWrap"), Boolean)
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = resources.GetString("Label1.AccessibleDescription")
        Me.Label1.AccessibleName = resources.GetString("Label1.AccessibleName")
        Me.Label1.Anchor = CType(resources.GetObject("Label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = CType(resources.GetObject("Label1.AutoSize"), Boolean)
        Me.Label1.Dock = CType(resources.GetObject("Label1.Dock"), System.Windows.Forms.DockStyle)
        Me.Label1.Enabled = CType(resources.GetObject("Label1.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Label1, resources.GetString("Label1.Error"))
        Me.Label1.Font = CType(resources.GetObject("Label1.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.Label1, CType(resources.GetObject("Label1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Label1, CType(resources.GetObject("Label1.IconPadding"), Integer))
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = CType(resources.GetObject("Label1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label1.ImageIndex = CType(resources.GetObject("Label1.ImageIndex"), Integer)
        Me.Label1.ImeMode = CType(resources.GetObject("Label1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.Point)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = CType(resources.GetObject("Label1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.Size)
        Me.Label1.TabIndex = CType(resources.GetObject("Label1.TabIndex"), Integer)
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = CType(resources.GetObject("Label1.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label1.Visible = CType(resources.GetObject("Label1.Visible"), Boolean)
        '
        'txtEmail
        '
        Me.txtEmail.AccessibleDescription = resources.GetString("txtEmail.AccessibleDescription")
        Me.txtEmail.AccessibleName = resources.GetString("txtEmail.AccessibleName")
        Me.txtEmail.Anchor = CType(resources.GetObject("txtEmail.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.AutoSize = CType(resources.GetObject("txtEmail.AutoSize"), Boolean)
        Me.txtEmail.BackgroundImage = CType(resources.GetObject("txtEmail.BackgroundImage"), System.Drawing.Image)
        Me.txtEmail.Dock = CType(resources.GetObject("txtEmail.Dock"), System.Windows.Forms.DockStyle)
        Me.txtEmail.Enabled = CType(resources.GetObject("txtEmail.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtEmail, resources.GetString("txtEmail.Error"))
        Me.txtEmail.Font = CType(resources.GetObject("txtEmail.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtEmail, CType(resources.GetObject("txtEmail.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtEmail, CType(resources.GetObject("txtEmail.IconPadding"), Integer))
        Me.txtEmail.ImeMode = CType(resources.GetObject("txtEmail.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtEmail.Location = CType(resources.GetObject("txtEmail.Location"), System.Drawing.Point)
        Me.txtEmail.MaxLength = CType(resources.GetObject("txtEmail.MaxLength"), Integer)
        Me.txtEmail.Multiline = CType(resources.GetObject("txtEmail.Multiline"), Boolean)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.PasswordChar = CType(resources.GetObject("txtEmail.PasswordChar"), Char)
        Me.txtEmail.RightToLeft = CType(resources.GetObject("txtEmail.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtEmail.ScrollBars = CType(resources.GetObject("txtEmail.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtEmail.Size = CType(resources.GetObject("txtEmail.Size"), System.Drawing.Size)
        Me.txtEmail.TabIndex = CType(resources.GetObject("txtEmail.TabIndex"), Integer)
        Me.txtEmail.Text = resources.GetString("txtEmail.Text")
        Me.txtEmail.TextAlign = CType(resources.GetObject("txtEmail.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtEmail.Visible = CType(resources.GetObject("txtEmail.Visible"), Boolean)
        Me.txtEmail.WordWrap = CType(resources.GetObject("txtEmail.WordWrap"), Boolean)
        '
        'lblEmail
        '
        Me.lblEmail.AccessibleDescription = resources.GetString("lblEmail.AccessibleDescription")
        Me.lblEmail.AccessibleName = resources.GetString("lblEmail.AccessibleName")
        Me.lblEmail.Anchor = CType(resources.GetObject("lblEmail.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblEmail.AutoSize = CType(resources.GetObject("lblEmail.AutoSize"), Boolean)
        Me.lblEmail.Dock = CType(resources.GetObject("lblEmail.Dock"), System.Windows.Forms.DockStyle)
        Me.lblEmail.Enabled = CType(resources.GetObject("lblEmail.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblEmail, resources.GetString("lblEmail.Error"))
        Me.lblEmail.Font = CType(resources.GetObject("lblEmail.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.lblEmail, CType(resources.GetObject("lblEmail.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblEmail, CType(resources.GetObject("lblEmail.IconPadding"), Integer))
        Me.lblEmail.Image = CType(resources.GetObject("lblEmail.Image"), System.Drawing.Image)
        Me.lblEmail.ImageAlign = CType(resources.GetObject("lblEmail.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblEmail.ImageIndex = CType(resources.GetObject("lblEmail.ImageIndex"), Integer)
        Me.lblEmail.ImeMode = CType(resources.GetObject("lblEmail.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblEmail.Location = CType(resources.GetObject("lblEmail.Location"), System.Drawing.Point)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.RightToLeft = CType(resources.GetObject("lblEmail.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblEmail.Size = CType(resources.GetObject("lblEmail.Size"), System.Drawing.Size)
        Me.lblEmail.TabIndex = CType(resources.GetObject("lblEmail.TabIndex"), Integer)
        Me.lblEmail.Text = resources.GetString("lblEmail.Text")
        Me.lblEmail.TextAlign = CType(resources.GetObject("lblEmail.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblEmail.Visible = CType(resources.GetObject("lblEmail.Visible"), Boolean)
        '
        'boxLicenseOption
        '
        Me.boxLicenseOption.AccessibleDescription = resources.GetString("boxLicenseOption.AccessibleDescription")
        Me.boxLicenseOption.AccessibleName = resources.GetString("boxLicenseOption.AccessibleName")
        Me.boxLicenseOption.Anchor = CType(resources.GetObject("boxLicenseOption.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.boxLicenseOption.BackgroundImage = CType(resources.GetObject("boxLicenseOption.BackgroundImage"), System.Drawing.Image)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox12)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox11)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox10)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox9)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox8)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox7)
        Me.boxLicenseOption.Controls.Add(Me.GroupBox4)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox6)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox5)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox4)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox3)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox2)
        Me.boxLicenseOption.Controls.Add(Me.CheckBox1)
        Me.boxLicenseOption.Dock = CType(resources.GetObject("boxLicenseOption.Dock"), System.Windows.Forms.DockStyle)
        Me.boxLicenseOption.Enabled = CType(resources.GetObject("boxLicenseOption.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.boxLicenseOption, resources.GetString("boxLicenseOption.Error"))
        Me.boxLicenseOption.Font = CType(resources.GetObject("boxLicenseOption.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.boxLicenseOption, CType(resources.GetObject("boxLicenseOption.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.boxLicenseOption, CType(resources.GetObject("boxLicenseOption.IconPadding"), Integer))
        Me.boxLicenseOption.ImeMode = CType(resources.GetObject("boxLicenseOption.ImeMode"), System.Windows.Forms.ImeMode)
        Me.boxLicenseOption.Location = CType(resources.GetObject("boxLicenseOption.Location"), System.Drawing.Point)
        Me.boxLicenseOption.Name = "boxLicenseOption"
        Me.boxLicenseOption.RightToLeft = CType(resources.GetObject("boxLicenseOption.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.boxLicenseOption.Size = CType(resources.GetObject("boxLicenseOption.Size"), System.Drawing.Size)
        Me.boxLicenseOption.TabIndex = CType(resources.GetObject("boxLicenseOption.TabIndex"), Integer)
        Me.boxLicenseOption.TabStop = False
        Me.boxLicenseOption.Text = resources.GetString("boxLicenseOption.Text")
        Me.boxLicenseOption.Visible = CType(resources.GetObject("boxLicenseOption.Visible"), Boolean)
        '
        'CheckBox12
        '
        Me.CheckBox12.AccessibleDescription = resources.GetString("CheckBox12.AccessibleDescription")
        Me.CheckBox12.AccessibleName = resources.GetString("CheckBox12.AccessibleName")
        Me.CheckBox12.Anchor = CType(resources.GetObject("CheckBox12.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox12.Appearance = CType(resources.GetObject("CheckBox12.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox12.BackgroundImage = CType(resources.GetObject("CheckBox12.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox12.CheckAlign = CType(resources.GetObject("CheckBox12.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox12.Dock = CType(resources.GetObject("CheckBox12.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox12.Enabled = CType(resources.GetObject("CheckBox12.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox12, resources.GetString("CheckBox12.Error"))
        Me.CheckBox12.FlatStyle = CType(resources.GetObject("CheckBox12.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox12.Font = CType(resources.GetObject("CheckBox12.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox12, CType(resources.GetObject("CheckBox12.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox12, CType(resources.GetObject("CheckBox12.IconPadding"), Integer))
        Me.CheckBox12.Image = CType(resources.GetObject("CheckBox12.Image"), System.Drawing.Image)
        Me.CheckBox12.ImageAlign = CType(resources.GetObject("CheckBox12.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox12.ImageIndex = CType(resources.GetObject("CheckBox12.ImageIndex"), Integer)
        Me.CheckBox12.ImeMode = CType(resources.GetObject("CheckBox12.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox12.Location = CType(resources.GetObject("CheckBox12.Location"), System.Drawing.Point)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.RightToLeft = CType(resources.GetObject("CheckBox12.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox12.Size = CType(resources.GetObject("CheckBox12.Size"), System.Drawing.Size)
        Me.CheckBox12.TabIndex = CType(resources.GetObject("CheckBox12.TabIndex"), Integer)
        Me.CheckBox12.Tag = "Fanuc 0i"
        Me.CheckBox12.Text = resources.GetString("CheckBox12.Text")
        Me.CheckBox12.TextAlign = CType(resources.GetObject("CheckBox12.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox12.Visible = CType(resources.GetObject("CheckBox12.Visible"), Boolean)
        '
        'CheckBox11
        '
        Me.CheckBox11.AccessibleDescription = resources.GetString("CheckBox11.AccessibleDescription")
        Me.CheckBox11.AccessibleName = resources.GetString("CheckBox11.AccessibleName")
        Me.CheckBox11.Anchor = CType(resources.GetObject("CheckBox11.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox11.Appearance = CType(resources.GetObject("CheckBox11.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox11.BackgroundImage = CType(resources.GetObject("CheckBox11.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox11.CheckAlign = CType(resources.GetObject("CheckBox11.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox11.Dock = CType(resources.GetObject("CheckBox11.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox11.Enabled = CType(resources.GetObject("CheckBox11.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox11, resources.GetString("CheckBox11.Error"))
        Me.CheckBox11.FlatStyle = CType(resources.GetObject("CheckBox11.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox11.Font = CType(resources.GetObject("CheckBox11.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox11, CType(resources.GetObject("CheckBox11.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox11, CType(resources.GetObject("CheckBox11.IconPadding"), Integer))
        Me.CheckBox11.Image = CType(resources.GetObject("CheckBox11.Image"), System.Drawing.Image)
        Me.CheckBox11.ImageAlign = CType(resources.GetObject("CheckBox11.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox11.ImageIndex = CType(resources.GetObject("CheckBox11.ImageIndex"), Integer)
        Me.CheckBox11.ImeMode = CType(resources.GetObject("CheckBox11.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox11.Location = CType(resources.GetObject("CheckBox11.Location"), System.Drawing.Point)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.RightToLeft = CType(resources.GetObject("CheckBox11.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox11.Size = CType(resources.GetObject("CheckBox11.Size"), System.Drawing.Size)
        Me.CheckBox11.TabIndex = CType(resources.GetObject("CheckBox11.TabIndex"), Integer)
        Me.CheckBox11.Tag = "Beckhoff"
        Me.CheckBox11.Text = resources.GetString("CheckBox11.Text")
        Me.CheckBox11.TextAlign = CType(resources.GetObject("CheckBox11.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox11.Visible = CType(resources.GetObject("CheckBox11.Visible"), Boolean)
        '
        'CheckBox10
        '
        Me.CheckBox10.AccessibleDescription = resources.GetString("CheckBox10.AccessibleDescription")
        Me.CheckBox10.AccessibleName = resources.GetString("CheckBox10.AccessibleName")
        Me.CheckBox10.Anchor = CType(resources.GetObject("CheckBox10.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox10.Appearance = CType(resources.GetObject("CheckBox10.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox10.BackgroundImage = CType(resources.GetObject("CheckBox10.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox10.CheckAlign = CType(resources.GetObject("CheckBox10.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox10.Dock = CType(resources.GetObject("CheckBox10.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox10.Enabled = CType(resources.GetObject("CheckBox10.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox10, resources.GetString("CheckBox10.Error"))
        Me.CheckBox10.FlatStyle = CType(resources.GetObject("CheckBox10.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox10.Font = CType(resources.GetObject("CheckBox10.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox10, CType(resources.GetObject("CheckBox10.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox10, CType(resources.GetObject("CheckBox10.IconPadding"), Integer))
        Me.CheckBox10.Image = CType(resources.GetObject("CheckBox10.Image"), System.Drawing.Image)
        Me.CheckBox10.ImageAlign = CType(resources.GetObject("CheckBox10.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox10.ImageIndex = CType(resources.GetObject("CheckBox10.ImageIndex"), Integer)
        Me.CheckBox10.ImeMode = CType(resources.GetObject("CheckBox10.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox10.Location = CType(resources.GetObject("CheckBox10.Location"), System.Drawing.Point)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.RightToLeft = CType(resources.GetObject("CheckBox10.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox10.Size = CType(resources.GetObject("CheckBox10.Size"), System.Drawing.Size)
        Me.CheckBox10.TabIndex = CType(resources.GetObject("CheckBox10.TabIndex"), Integer)
        Me.CheckBox10.Tag = "Fanuc 30"
        Me.CheckBox10.Text = resources.GetString("CheckBox10.Text")
        Me.CheckBox10.TextAlign = CType(resources.GetObject("CheckBox10.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox10.Visible = CType(resources.GetObject("CheckBox10.Visible"), Boolean)
        '
        'CheckBox9
        '
        Me.CheckBox9.AccessibleDescription = resources.GetString("CheckBox9.AccessibleDescription")
        Me.CheckBox9.AccessibleName = resources.GetString("CheckBox9.AccessibleName")
        Me.CheckBox9.Anchor = CType(resources.GetObject("CheckBox9.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox9.Appearance = CType(resources.GetObject("CheckBox9.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox9.BackgroundImage = CType(resources.GetObject("CheckBox9.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox9.CheckAlign = CType(resources.GetObject("CheckBox9.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox9.Dock = CType(resources.GetObject("CheckBox9.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox9.Enabled = CType(resources.GetObject("CheckBox9.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox9, resources.GetString("CheckBox9.Error"))
        Me.CheckBox9.FlatStyle = CType(resources.GetObject("CheckBox9.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox9.Font = CType(resources.GetObject("CheckBox9.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox9, CType(resources.GetObject("CheckBox9.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox9, CType(resources.GetObject("CheckBox9.IconPadding"), Integer))
        Me.CheckBox9.Image = CType(resources.GetObject("CheckBox9.Image"), System.Drawing.Image)
        Me.CheckBox9.ImageAlign = CType(resources.GetObject("CheckBox9.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox9.ImageIndex = CType(resources.GetObject("CheckBox9.ImageIndex"), Integer)
        Me.CheckBox9.ImeMode = CType(resources.GetObject("CheckBox9.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox9.Location = CType(resources.GetObject("CheckBox9.Location"), System.Drawing.Point)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.RightToLeft = CType(resources.GetObject("CheckBox9.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox9.Size = CType(resources.GetObject("CheckBox9.Size"), System.Drawing.Size)
        Me.CheckBox9.TabIndex = CType(resources.GetObject("CheckBox9.TabIndex"), Integer)
        Me.CheckBox9.Tag = "Fanuc 00"
        Me.CheckBox9.Text = resources.GetString("CheckBox9.Text")
        Me.CheckBox9.TextAlign = CType(resources.GetObject("CheckBox9.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox9.Visible = CType(resources.GetObject("CheckBox9.Visible"), Boolean)
        '
        'CheckBox8
        '
        Me.CheckBox8.AccessibleDescription = resources.GetString("CheckBox8.AccessibleDescription")
        Me.CheckBox8.AccessibleName = resources.GetString("CheckBox8.AccessibleName")
        Me.CheckBox8.Anchor = CType(resources.GetObject("CheckBox8.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox8.Appearance = CType(resources.GetObject("CheckBox8.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox8.BackgroundImage = CType(resources.GetObject("CheckBox8.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox8.CheckAlign = CType(resources.GetObject("CheckBox8.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox8.Dock = CType(resources.GetObject("CheckBox8.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox8.Enabled = CType(resources.GetObject("CheckBox8.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox8, resources.GetString("CheckBox8.Error"))
        Me.CheckBox8.FlatStyle = CType(resources.GetObject("CheckBox8.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox8.Font = CType(resources.GetObject("CheckBox8.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox8, CType(resources.GetObject("CheckBox8.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox8, CType(resources.GetObject("CheckBox8.IconPadding"), Integer))
        Me.CheckBox8.Image = CType(resources.GetObject("CheckBox8.Image"), System.Drawing.Image)
        Me.CheckBox8.ImageAlign = CType(resources.GetObject("CheckBox8.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox8.ImageIndex = CType(resources.GetObject("CheckBox8.ImageIndex"), Integer)
        Me.CheckBox8.ImeMode = CType(resources.GetObject("CheckBox8.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox8.Location = CType(resources.GetObject("CheckBox8.Location"), System.Drawing.Point)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.RightToLeft = CType(resources.GetObject("CheckBox8.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox8.Size = CType(resources.GetObject("CheckBox8.Size"), System.Drawing.Size)
        Me.CheckBox8.TabIndex = CType(resources.GetObject("CheckBox8.TabIndex"), Integer)
        Me.CheckBox8.Tag = "Fanuc 10"
        Me.CheckBox8.Text = resources.GetString("CheckBox8.Text")
        Me.CheckBox8.TextAlign = CType(resources.GetObject("CheckBox8.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox8.Visible = CType(resources.GetObject("CheckBox8.Visible"), Boolean)
        '
        'CheckBox7
        '
        Me.CheckBox7.AccessibleDescription = resources.GetString("CheckBox7.AccessibleDescription")
        Me.CheckBox7.AccessibleName = resources.GetString("CheckBox7.AccessibleName")
        Me.CheckBox7.Anchor = CType(resources.GetObject("CheckBox7.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox7.Appearance = CType(resources.GetObject("CheckBox7.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox7.BackgroundImage = CType(resources.GetObject("CheckBox7.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox7.CheckAlign = CType(resources.GetObject("CheckBox7.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox7.Dock = CType(resources.GetObject("CheckBox7.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox7.Enabled = CType(resources.GetObject("CheckBox7.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox7, resources.GetString("CheckBox7.Error"))
        Me.CheckBox7.FlatStyle = CType(resources.GetObject("CheckBox7.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox7.Font = CType(resources.GetObject("CheckBox7.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox7, CType(resources.GetObject("CheckBox7.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox7, CType(resources.GetObject("CheckBox7.IconPadding"), Integer))
        Me.CheckBox7.Image = CType(resources.GetObject("CheckBox7.Image"), System.Drawing.Image)
        Me.CheckBox7.ImageAlign = CType(resources.GetObject("CheckBox7.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox7.ImageIndex = CType(resources.GetObject("CheckBox7.ImageIndex"), Integer)
        Me.CheckBox7.ImeMode = CType(resources.GetObject("CheckBox7.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox7.Location = CType(resources.GetObject("CheckBox7.Location"), System.Drawing.Point)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.RightToLeft = CType(resources.GetObject("CheckBox7.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox7.Size = CType(resources.GetObject("CheckBox7.Size"), System.Drawing.Size)
        Me.CheckBox7.TabIndex = CType(resources.GetObject("CheckBox7.TabIndex"), Integer)
        Me.CheckBox7.Tag = "Fanuc 15"
        Me.CheckBox7.Text = resources.GetString("CheckBox7.Text")
        Me.CheckBox7.TextAlign = CType(resources.GetObject("CheckBox7.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox7.Visible = CType(resources.GetObject("CheckBox7.Visible"), Boolean)
        '
        'GroupBox4
        '
        Me.GroupBox4.AccessibleDescription = resources.GetString("GroupBox4.AccessibleDescription")
        Me.GroupBox4.AccessibleName = resources.GetString("GroupBox4.AccessibleName")
        Me.GroupBox4.Anchor = CType(resources.GetObject("GroupBox4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackgroundImage = CType(resources.GetObject("GroupBox4.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox4.Controls.Add(Me.txtDealer)
        Me.GroupBox4.Controls.Add(Me.radDealer)
        Me.GroupBox4.Controls.Add(Me.lblPriceSum)
        Me.GroupBox4.Controls.Add(Me.lblVATNotIncluded)
        Me.GroupBox4.Controls.Add(Me.radWeb)
        Me.GroupBox4.Dock = CType(resources.GetObject("GroupBox4.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox4.Enabled = CType(resources.GetObject("GroupBox4.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.GroupBox4, resources.GetString("GroupBox4.Error"))
        Me.GroupBox4.Font = CType(resources.GetObject("GroupBox4.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.GroupBox4, CType(resources.GetObject("GroupBox4.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.GroupBox4, CType(resources.GetObject("GroupBox4.IconPadding"), Integer))
        Me.GroupBox4.ImeMode = CType(resources.GetObject("GroupBox4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox4.Location = CType(resources.GetObject("GroupBox4.Location"), System.Drawing.Point)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.RightToLeft = CType(resources.GetObject("GroupBox4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox4.Size = CType(resources.GetObject("GroupBox4.Size"), System.Drawing.Size)
        Me.GroupBox4.TabIndex = CType(resources.GetObject("GroupBox4.TabIndex"), Integer)
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = resources.GetString("GroupBox4.Text")
        Me.GroupBox4.Visible = CType(resources.GetObject("GroupBox4.Visible"), Boolean)
        '
        'txtDealer
        '
        Me.txtDealer.AccessibleDescription = resources.GetString("txtDealer.AccessibleDescription")
        Me.txtDealer.AccessibleName = resources.GetString("txtDealer.AccessibleName")
        Me.txtDealer.Anchor = CType(resources.GetObject("txtDealer.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtDealer.AutoSize = CType(resources.GetObject("txtDealer.AutoSize"), Boolean)
        Me.txtDealer.BackgroundImage = CType(resources.GetObject("txtDealer.BackgroundImage"), System.Drawing.Image)
        Me.txtDealer.Dock = CType(resources.GetObject("txtDealer.Dock"), System.Windows.Forms.DockStyle)
        Me.txtDealer.Enabled = CType(resources.GetObject("txtDealer.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.txtDealer, resources.GetString("txtDealer.Error"))
        Me.txtDealer.Font = CType(resources.GetObject("txtDealer.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.txtDealer, CType(resources.GetObject("txtDealer.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtDealer, CType(resources.GetObject("txtDealer.IconPadding"), Integer))
        Me.txtDealer.ImeMode = CType(resources.GetObject("txtDealer.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtDealer.Location = CType(resources.GetObject("txtDealer.Location"), System.Drawing.Point)
        Me.txtDealer.MaxLength = CType(resources.GetObject("txtDealer.MaxLength"), Integer)
        Me.txtDealer.Multiline = CType(resources.GetObject("txtDealer.Multiline"), Boolean)
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.PasswordChar = CType(resources.GetObject("txtDealer.PasswordChar"), Char)
        Me.txtDealer.RightToLeft = CType(resources.GetObject("txtDealer.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtDealer.ScrollBars = CType(resources.GetObject("txtDealer.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtDealer.Size = CType(resources.GetObject("txtDealer.Size"), System.Drawing.Size)
        Me.txtDealer.TabIndex = CType(resources.GetObject("txtDealer.TabIndex"), Integer)
        Me.txtDealer.Text = resources.GetString("txtDealer.Text")
        Me.txtDealer.TextAlign = CType(resources.GetObject("txtDealer.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtDealer.Visible = CType(resources.GetObject("txtDealer.Visible"), Boolean)
        Me.txtDealer.WordWrap = CType(resources.GetObject("txtDealer.WordWrap"), Boolean)
        '
        'radDealer
        '
        Me.radDealer.AccessibleDescription = resources.GetString("radDealer.AccessibleDescription")
        Me.radDealer.AccessibleName = resources.GetString("radDealer.AccessibleName")
        Me.radDealer.Anchor = CType(resources.GetObject("radDealer.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.radDealer.Appearance = CType(resources.GetObject("radDealer.Appearance"), System.Windows.Forms.Appearance)
        Me.radDealer.BackgroundImage = CType(resources.GetObject("radDealer.BackgroundImage"), System.Drawing.Image)
        Me.radDealer.CheckAlign = CType(resources.GetObject("radDealer.CheckAlign"), System.Drawing.ContentAlignment)
        Me.radDealer.Dock = CType(resources.GetObject("radDealer.Dock"), System.Windows.Forms.DockStyle)
        Me.radDealer.Enabled = CType(resources.GetObject("radDealer.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.radDealer, resources.GetString("radDealer.Error"))
        Me.radDealer.FlatStyle = CType(resources.GetObject("radDealer.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.radDealer.Font = CType(resources.GetObject("radDealer.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.radDealer, CType(resources.GetObject("radDealer.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.radDealer, CType(resources.GetObject("radDealer.IconPadding"), Integer))
        Me.radDealer.Image = CType(resources.GetObject("radDealer.Image"), System.Drawing.Image)
        Me.radDealer.ImageAlign = CType(resources.GetObject("radDealer.ImageAlign"), System.Drawing.ContentAlignment)
        Me.radDealer.ImageIndex = CType(resources.GetObject("radDealer.ImageIndex"), Integer)
        Me.radDealer.ImeMode = CType(resources.GetObject("radDealer.ImeMode"), System.Windows.Forms.ImeMode)
        Me.radDealer.Location = CType(resources.GetObject("radDealer.Location"), System.Drawing.Point)
        Me.radDealer.Name = "radDealer"
        Me.radDealer.RightToLeft = CType(resources.GetObject("radDealer.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.radDealer.Size = CType(resources.GetObject("radDealer.Size"), System.Drawing.Size)
        Me.radDealer.TabIndex = CType(resources.GetObject("radDealer.TabIndex"), Integer)
        Me.radDealer.TabStop = True
        Me.radDealer.Text = resources.GetString("radDealer.Text")
        Me.radDealer.TextAlign = CType(resources.GetObject("radDealer.TextAlign"), System.Drawing.ContentAlignment)
        Me.radDealer.Visible = CType(resources.GetObject("radDealer.Visible"), Boolean)
        '
        'lblPriceSum
        '
        Me.lblPriceSum.AccessibleDescription = resources.GetString("lblPriceSum.AccessibleDescription")
        Me.lblPriceSum.AccessibleName = resources.GetString("lblPriceSum.AccessibleName")
        Me.lblPriceSum.Anchor = CType(resources.GetObject("lblPriceSum.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblPriceSum.AutoSize = CType(resources.GetObject("lblPriceSum.AutoSize"), Boolean)
        Me.lblPriceSum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceSum.Dock = CType(resources.GetObject("lblPriceSum.Dock"), System.Windows.Forms.DockStyle)
        Me.lblPriceSum.Enabled = CType(resources.GetObject("lblPriceSum.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblPriceSum, resources.GetString("lblPriceSum.Error"))
        Me.lblPriceSum.Font = CType(resources.GetObject("lblPriceSum.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.lblPriceSum, CType(resources.GetObject("lblPriceSum.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblPriceSum, CType(resources.GetObject("lblPriceSum.IconPadding"), Integer))
        Me.lblPriceSum.Image = CType(resources.GetObject("lblPriceSum.Image"), System.Drawing.Image)
        Me.lblPriceSum.ImageAlign = CType(resources.GetObject("lblPriceSum.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblPriceSum.ImageIndex = CType(resources.GetObject("lblPriceSum.ImageIndex"), Integer)
        Me.lblPriceSum.ImeMode = CType(resources.GetObject("lblPriceSum.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblPriceSum.Location = CType(resources.GetObject("lblPriceSum.Location"), System.Drawing.Point)
        Me.lblPriceSum.Name = "lblPriceSum"
        Me.lblPriceSum.RightToLeft = CType(resources.GetObject("lblPriceSum.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblPriceSum.Size = CType(resources.GetObject("lblPriceSum.Size"), System.Drawing.Size)
        Me.lblPriceSum.TabIndex = CType(resources.GetObject("lblPriceSum.TabIndex"), Integer)
        Me.lblPriceSum.Text = resources.GetString("lblPriceSum.Text")
        Me.lblPriceSum.TextAlign = CType(resources.GetObject("lblPriceSum.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblPriceSum.Visible = CType(resources.GetObject("lblPriceSum.Visible"), Boolean)
        '
        'lblVATNotIncluded
        '
        Me.lblVATNotIncluded.AccessibleDescription = resources.GetString("lblVATNotIncluded.AccessibleDescription")
        Me.lblVATNotIncluded.AccessibleName = resources.GetString("lblVATNotIncluded.AccessibleName")
        Me.lblVATNotIncluded.Anchor = CType(resources.GetObject("lblVATNotIncluded.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblVATNotIncluded.AutoSize = CType(resources.GetObject("lblVATNotIncluded.AutoSize"), Boolean)
        Me.lblVATNotIncluded.Dock = CType(resources.GetObject("lblVATNotIncluded.Dock"), System.Windows.Forms.DockStyle)
        Me.lblVATNotIncluded.Enabled = CType(resources.GetObject("lblVATNotIncluded.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblVATNotIncluded, resources.GetString("lblVATNotIncluded.Error"))
        Me.lblVATNotIncluded.Font = CType(resources.GetObject("lblVATNotIncluded.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.lblVATNotIncluded, CType(resources.GetObject("lblVATNotIncluded.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblVATNotIncluded, CType(resources.GetObject("lblVATNotIncluded.IconPadding"), Integer))
        Me.lblVATNotIncluded.Image = CType(resources.GetObject("lblVATNotIncluded.Image"), System.Drawing.Image)
        Me.lblVATNotIncluded.ImageAlign = CType(resources.GetObject("lblVATNotIncluded.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblVATNotIncluded.ImageIndex = CType(resources.GetObject("lblVATNotIncluded.ImageIndex"), Integer)
        Me.lblVATNotIncluded.ImeMode = CType(resources.GetObject("lblVATNotIncluded.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblVATNotIncluded.Location = CType(resources.GetObject("lblVATNotIncluded.Location"), System.Drawing.Point)
        Me.lblVATNotIncluded.Name = "lblVATNotIncluded"
        Me.lblVATNotIncluded.RightToLeft = CType(resources.GetObject("lblVATNotIncluded.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblVATNotIncluded.Size = CType(resources.GetObject("lblVATNotIncluded.Size"), System.Drawing.Size)
        Me.lblVATNotIncluded.TabIndex = CType(resources.GetObject("lblVATNotIncluded.TabIndex"), Integer)
        Me.lblVATNotIncluded.Text = resources.GetString("lblVATNotIncluded.Text")
        Me.lblVATNotIncluded.TextAlign = CType(resources.GetObject("lblVATNotIncluded.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblVATNotIncluded.Visible = CType(resources.GetObject("lblVATNotIncluded.Visible"), Boolean)
        '
        'radWeb
        '
        Me.radWeb.AccessibleDescription = resources.GetString("radWeb.AccessibleDescription")
        Me.radWeb.AccessibleName = resources.GetString("radWeb.AccessibleName")
        Me.radWeb.Anchor = CType(resources.GetObject("radWeb.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.radWeb.Appearance = CType(resources.GetObject("radWeb.Appearance"), System.Windows.Forms.Appearance)
        Me.radWeb.BackgroundImage = CType(resources.GetObject("radWeb.BackgroundImage"), System.Drawing.Image)
        Me.radWeb.CheckAlign = CType(resources.GetObject("radWeb.CheckAlign"), System.Drawing.ContentAlignment)
        Me.radWeb.Checked = True
        Me.radWeb.Dock = CType(resources.GetObject("radWeb.Dock"), System.Windows.Forms.DockStyle)
        Me.radWeb.Enabled = CType(resources.GetObject("radWeb.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.radWeb, resources.GetString("radWeb.Error"))
        Me.radWeb.FlatStyle = CType(resources.GetObject("radWeb.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.radWeb.Font = CType(resources.GetObject("radWeb.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.radWeb, CType(resources.GetObject("radWeb.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.radWeb, CType(resources.GetObject("radWeb.IconPadding"), Integer))
        Me.radWeb.Image = CType(resources.GetObject("radWeb.Image"), System.Drawing.Image)
        Me.radWeb.ImageAlign = CType(resources.GetObject("radWeb.ImageAlign"), System.Drawing.ContentAlignment)
        Me.radWeb.ImageIndex = CType(resources.GetObject("radWeb.ImageIndex"), Integer)
        Me.radWeb.ImeMode = CType(resources.GetObject("radWeb.ImeMode"), System.Windows.Forms.ImeMode)
        Me.radWeb.Location = CType(resources.GetObject("radWeb.Location"), System.Drawing.Point)
        Me.radWeb.Name = "radWeb"
        Me.radWeb.RightToLeft = CType(resources.GetObject("radWeb.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.radWeb.Size = CType(resources.GetObject("radWeb.Size"), System.Drawing.Size)
        Me.radWeb.TabIndex = CType(resources.GetObject("radWeb.TabIndex"), Integer)
        Me.radWeb.TabStop = True
        Me.radWeb.Text = resources.GetString("radWeb.Text")
        Me.radWeb.TextAlign = CType(resources.GetObject("radWeb.TextAlign"), System.Drawing.ContentAlignment)
        Me.radWeb.Visible = CType(resources.GetObject("radWeb.Visible"), Boolean)
        '
        'CheckBox6
        '
        Me.CheckBox6.AccessibleDescription = resources.GetString("CheckBox6.AccessibleDescription")
        Me.CheckBox6.AccessibleName = resources.GetString("CheckBox6.AccessibleName")
        Me.CheckBox6.Anchor = CType(resources.GetObject("CheckBox6.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox6.Appearance = CType(resources.GetObject("CheckBox6.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox6.BackgroundImage = CType(resources.GetObject("CheckBox6.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox6.CheckAlign = CType(resources.GetObject("CheckBox6.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox6.Dock = CType(resources.GetObject("CheckBox6.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox6.Enabled = CType(resources.GetObject("CheckBox6.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox6, resources.GetString("CheckBox6.Error"))
        Me.CheckBox6.FlatStyle = CType(resources.GetObject("CheckBox6.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox6.Font = CType(resources.GetObject("CheckBox6.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox6, CType(resources.GetObject("CheckBox6.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox6, CType(resources.GetObject("CheckBox6.IconPadding"), Integer))
        Me.CheckBox6.Image = CType(resources.GetObject("CheckBox6.Image"), System.Drawing.Image)
        Me.CheckBox6.ImageAlign = CType(resources.GetObject("CheckBox6.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox6.ImageIndex = CType(resources.GetObject("CheckBox6.ImageIndex"), Integer)
        Me.CheckBox6.ImeMode = CType(resources.GetObject("CheckBox6.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox6.Location = CType(resources.GetObject("CheckBox6.Location"), System.Drawing.Point)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.RightToLeft = CType(resources.GetObject("CheckBox6.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox6.Size = CType(resources.GetObject("CheckBox6.Size"), System.Drawing.Size)
        Me.CheckBox6.TabIndex = CType(resources.GetObject("CheckBox6.TabIndex"), Integer)
        Me.CheckBox6.Tag = "Heidenhain ND 7xx"
        Me.CheckBox6.Text = resources.GetString("CheckBox6.Text")
        Me.CheckBox6.TextAlign = CType(resources.GetObject("CheckBox6.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox6.Visible = CType(resources.GetObject("CheckBox6.Visible"), Boolean)
        '
        'CheckBox5
        '
        Me.CheckBox5.AccessibleDescription = resources.GetString("CheckBox5.AccessibleDescription")
        Me.CheckBox5.AccessibleName = resources.GetString("CheckBox5.AccessibleName")
        Me.CheckBox5.Anchor = CType(resources.GetObject("CheckBox5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox5.Appearance = CType(resources.GetObject("CheckBox5.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox5.BackgroundImage = CType(resources.GetObject("CheckBox5.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox5.CheckAlign = CType(resources.GetObject("CheckBox5.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox5.Dock = CType(resources.GetObject("CheckBox5.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox5.Enabled = CType(resources.GetObject("CheckBox5.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox5, resources.GetString("CheckBox5.Error"))
        Me.CheckBox5.FlatStyle = CType(resources.GetObject("CheckBox5.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox5.Font = CType(resources.GetObject("CheckBox5.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox5, CType(resources.GetObject("CheckBox5.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox5, CType(resources.GetObject("CheckBox5.IconPadding"), Integer))
        Me.CheckBox5.Image = CType(resources.GetObject("CheckBox5.Image"), System.Drawing.Image)
        Me.CheckBox5.ImageAlign = CType(resources.GetObject("CheckBox5.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox5.ImageIndex = CType(resources.GetObject("CheckBox5.ImageIndex"), Integer)
        Me.CheckBox5.ImeMode = CType(resources.GetObject("CheckBox5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox5.Location = CType(resources.GetObject("CheckBox5.Location"), System.Drawing.Point)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.RightToLeft = CType(resources.GetObject("CheckBox5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox5.Size = CType(resources.GetObject("CheckBox5.Size"), System.Drawing.Size)
        Me.CheckBox5.TabIndex = CType(resources.GetObject("CheckBox5.TabIndex"), Integer)
        Me.CheckBox5.Tag = "Heidenhain ND2xx B"
        Me.CheckBox5.Text = resources.GetString("CheckBox5.Text")
        Me.CheckBox5.TextAlign = CType(resources.GetObject("CheckBox5.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox5.Visible = CType(resources.GetObject("CheckBox5.Visible"), Boolean)
        '
        'CheckBox4
        '
        Me.CheckBox4.AccessibleDescription = resources.GetString("CheckBox4.AccessibleDescription")
        Me.CheckBox4.AccessibleName = resources.GetString("CheckBox4.AccessibleName")
        Me.CheckBox4.Anchor = CType(resources.GetObject("CheckBox4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox4.Appearance = CType(resources.GetObject("CheckBox4.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox4.BackgroundImage = CType(resources.GetObject("CheckBox4.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox4.CheckAlign = CType(resources.GetObject("CheckBox4.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox4.Dock = CType(resources.GetObject("CheckBox4.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox4.Enabled = CType(resources.GetObject("CheckBox4.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox4, resources.GetString("CheckBox4.Error"))
        Me.CheckBox4.FlatStyle = CType(resources.GetObject("CheckBox4.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox4.Font = CType(resources.GetObject("CheckBox4.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox4, CType(resources.GetObject("CheckBox4.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox4, CType(resources.GetObject("CheckBox4.IconPadding"), Integer))
        Me.CheckBox4.Image = CType(resources.GetObject("CheckBox4.Image"), System.Drawing.Image)
        Me.CheckBox4.ImageAlign = CType(resources.GetObject("CheckBox4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox4.ImageIndex = CType(resources.GetObject("CheckBox4.ImageIndex"), Integer)
        Me.CheckBox4.ImeMode = CType(resources.GetObject("CheckBox4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox4.Location = CType(resources.GetObject("CheckBox4.Location"), System.Drawing.Point)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.RightToLeft = CType(resources.GetObject("CheckBox4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox4.Size = CType(resources.GetObject("CheckBox4.Size"), System.Drawing.Size)
        Me.CheckBox4.TabIndex = CType(resources.GetObject("CheckBox4.TabIndex"), Integer)
        Me.CheckBox4.Tag = "Heidenhain TNC 425/430, iTNC530"
        Me.CheckBox4.Text = resources.GetString("CheckBox4.Text")
        Me.CheckBox4.TextAlign = CType(resources.GetObject("CheckBox4.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox4.Visible = CType(resources.GetObject("CheckBox4.Visible"), Boolean)
        '
        'CheckBox3
        '
        Me.CheckBox3.AccessibleDescription = resources.GetString("CheckBox3.AccessibleDescription")
        Me.CheckBox3.AccessibleName = resources.GetString("CheckBox3.AccessibleName")
        Me.CheckBox3.Anchor = CType(resources.GetObject("CheckBox3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox3.Appearance = CType(resources.GetObject("CheckBox3.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox3.BackgroundImage = CType(resources.GetObject("CheckBox3.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox3.CheckAlign = CType(resources.GetObject("CheckBox3.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox3.Dock = CType(resources.GetObject("CheckBox3.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox3.Enabled = CType(resources.GetObject("CheckBox3.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox3, resources.GetString("CheckBox3.Error"))
        Me.CheckBox3.FlatStyle = CType(resources.GetObject("CheckBox3.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox3.Font = CType(resources.GetObject("CheckBox3.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox3, CType(resources.GetObject("CheckBox3.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox3, CType(resources.GetObject("CheckBox3.IconPadding"), Integer))
        Me.CheckBox3.Image = CType(resources.GetObject("CheckBox3.Image"), System.Drawing.Image)
        Me.CheckBox3.ImageAlign = CType(resources.GetObject("CheckBox3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox3.ImageIndex = CType(resources.GetObject("CheckBox3.ImageIndex"), Integer)
        Me.CheckBox3.ImeMode = CType(resources.GetObject("CheckBox3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox3.Location = CType(resources.GetObject("CheckBox3.Location"), System.Drawing.Point)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.RightToLeft = CType(resources.GetObject("CheckBox3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox3.Size = CType(resources.GetObject("CheckBox3.Size"), System.Drawing.Size)
        Me.CheckBox3.TabIndex = CType(resources.GetObject("CheckBox3.TabIndex"), Integer)
        Me.CheckBox3.Tag = "Fanuc 16"
        Me.CheckBox3.Text = resources.GetString("CheckBox3.Text")
        Me.CheckBox3.TextAlign = CType(resources.GetObject("CheckBox3.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox3.Visible = CType(resources.GetObject("CheckBox3.Visible"), Boolean)
        '
        'CheckBox2
        '
        Me.CheckBox2.AccessibleDescription = resources.GetString("CheckBox2.AccessibleDescription")
        Me.CheckBox2.AccessibleName = resources.GetString("CheckBox2.AccessibleName")
        Me.CheckBox2.Anchor = CType(resources.GetObject("CheckBox2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox2.Appearance = CType(resources.GetObject("CheckBox2.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox2.BackgroundImage = CType(resources.GetObject("CheckBox2.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox2.CheckAlign = CType(resources.GetObject("CheckBox2.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox2.Dock = CType(resources.GetObject("CheckBox2.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox2.Enabled = CType(resources.GetObject("CheckBox2.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox2, resources.GetString("CheckBox2.Error"))
        Me.CheckBox2.FlatStyle = CType(resources.GetObject("CheckBox2.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox2.Font = CType(resources.GetObject("CheckBox2.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox2, CType(resources.GetObject("CheckBox2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox2, CType(resources.GetObject("CheckBox2.IconPadding"), Integer))
        Me.CheckBox2.Image = CType(resources.GetObject("CheckBox2.Image"), System.Drawing.Image)
        Me.CheckBox2.ImageAlign = CType(resources.GetObject("CheckBox2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox2.ImageIndex = CType(resources.GetObject("CheckBox2.ImageIndex"), Integer)
        Me.CheckBox2.ImeMode = CType(resources.GetObject("CheckBox2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox2.Location = CType(resources.GetObject("CheckBox2.Location"), System.Drawing.Point)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.RightToLeft = CType(resources.GetObject("CheckBox2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox2.Size = CType(resources.GetObject("CheckBox2.Size"), System.Drawing.Size)
        Me.CheckBox2.TabIndex = CType(resources.GetObject("CheckBox2.TabIndex"), Integer)
        Me.CheckBox2.Tag = "Siemens 840D"
        Me.CheckBox2.Text = resources.GetString("CheckBox2.Text")
        Me.CheckBox2.TextAlign = CType(resources.GetObject("CheckBox2.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox2.Visible = CType(resources.GetObject("CheckBox2.Visible"), Boolean)
        '
        'CheckBox1
        '
        Me.CheckBox1.AccessibleDescription = resources.GetString("CheckBox1.AccessibleDescription")
        Me.CheckBox1.AccessibleName = resources.GetString("CheckBox1.AccessibleName")
        Me.CheckBox1.Anchor = CType(resources.GetObject("CheckBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.Appearance = CType(resources.GetObject("CheckBox1.Appearance"), System.Windows.Forms.Appearance)
        Me.CheckBox1.BackgroundImage = CType(resources.GetObject("CheckBox1.BackgroundImage"), System.Drawing.Image)
        Me.CheckBox1.CheckAlign = CType(resources.GetObject("CheckBox1.CheckAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox1.Dock = CType(resources.GetObject("CheckBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.CheckBox1.Enabled = CType(resources.GetObject("CheckBox1.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.CheckBox1, resources.GetString("CheckBox1.Error"))
        Me.CheckBox1.FlatStyle = CType(resources.GetObject("CheckBox1.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.CheckBox1.Font = CType(resources.GetObject("CheckBox1.Font"), System.Drawing.Font)
        Me.ErrorProvider1.SetIconAlignment(Me.CheckBox1, CType(resources.GetObject("CheckBox1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.CheckBox1, CType(resources.GetObject("CheckBox1.IconPadding"), Integer))
        Me.CheckBox1.Image = CType(resources.GetObject("CheckBox1.Image"), System.Drawing.Image)
        Me.CheckBox1.ImageAlign = CType(resources.GetObject("CheckBox1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox1.ImageIndex = CType(resources.GetObject("CheckBox1.ImageIndex"), Integer)
        Me.CheckBox1.ImeMode = CType(resources.GetObject("CheckBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.CheckBox1.Location = CType(resources.GetObject("CheckBox1.Location"), System.Drawing.Point)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = CType(resources.GetObject("CheckBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.CheckBox1.Size = CType(resources.GetObject("CheckBox1.Size"), System.Drawing.Size)
        Me.CheckBox1.TabIndex = CType(resources.GetObject("CheckBox1.TabIndex"), Integer)
        Me.CheckBox1.Tag = "Siemens 800"
        Me.CheckBox1.Text = resources.GetString("CheckBox1.Text")
        Me.CheckBox1.TextAlign = CType(resources.GetObject("CheckBox1.TextAlign"), System.Drawing.ContentAlignment)
        Me.CheckBox1.Visible = CType(resources.GetObject("CheckBox1.Visible"), Boolean)
        '
        'frmRegInfo
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.ControlBox = False
        Me.Controls.Add(Me.boxLicenseOption)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSendMail)
        Me.Controls.Add(Me.btnSaveFile)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmRegInfo"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.boxLicenseOption.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
