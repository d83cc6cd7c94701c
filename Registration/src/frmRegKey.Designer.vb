Partial Class frmRegKey
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtDriveSerial As System.Windows.Forms.TextBox
    Friend WithEvents lblDriveSerial As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtRegKey As System.Windows.Forms.TextBox
    Friend WithEvents lblRegKey As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRegKey))
        Me.txtDriveSerial = New System.Windows.Forms.TextBox()
        Me.lblDriveSerial = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtRegKey = New System.Windows.Forms.TextBox()
        Me.lblRegKey = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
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
        Me.txtDriveSerial.Font = CType(resources.GetObject("txtDriveSerial.Font"), System.Drawing.Font)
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
        Me.lblDriveSerial.Font = CType(resources.GetObject("lblDriveSerial.Font"), System.Drawing.Font)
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
        'txtUserName
        '
        Me.txtUserName.AccessibleDescription = resources.GetString("txtUserName.AccessibleDescription")
        Me.txtUserName.AccessibleName = resources.GetString("txtUserName.AccessibleName")
        Me.txtUserName.Anchor = CType(resources.GetObject("txtUserName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.AutoSize = CType(resources.GetObject("txtUserName.AutoSize"), Boolean)
        Me.txtUserName.BackgroundImage = CType(resources.GetObject("txtUserName.BackgroundImage"), System.Drawing.Image)
        Me.txtUserName.Dock = CType(resources.GetObject("txtUserName.Dock"), System.Windows.Forms.DockStyle)
        Me.txtUserName.Enabled = CType(resources.GetObject("txtUserName.Enabled"), Boolean)
        Me.txtUserName.Font = CType(resources.GetObject("txtUserName.Font"), System.Drawing.Font)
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
        'lblUserName
        '
        Me.lblUserName.AccessibleDescription = resources.GetString("lblUserName.AccessibleDescription")
        Me.lblUserName.AccessibleName = resources.GetString("lblUserName.AccessibleName")
        Me.lblUserName.Anchor = CType(resources.GetObject("lblUserName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblUserName.AutoSize = CType(resources.GetObject("lblUserName.AutoSize"), Boolean)
        Me.lblUserName.Dock = CType(resources.GetObject("lblUserName.Dock"), System.Windows.Forms.DockStyle)
        Me.lblUserName.Enabled = CType(resources.GetObject("lblUserName.Enabled"), Boolean)
        Me.lblUserName.Font = CType(resources.GetObject("lblUserName.Font"), System.Drawing.Font)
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
        'txtRegKey
        '
        Me.txtRegKey.AccessibleDescription = resources.GetString("txtRegKey.AccessibleDescription")
        Me.txtRegKey.AccessibleName = resources.GetString("txtRegKey.AccessibleName")
        Me.txtRegKey.Anchor = CType(resources.GetObject("txtRegKey.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtRegKey.AutoSize = CType(resources.GetObject("txtRegKey.AutoSize"), Boolean)
        Me.txtRegKey.BackgroundImage = CType(resources.GetObject("txtRegKey.BackgroundImage"), System.Drawing.Image)
        Me.txtRegKey.Dock = CType(resources.GetObject("txtRegKey.Dock"), System.Windows.Forms.DockStyle)
        Me.txtRegKey.Enabled = CType(resources.GetObject("txtRegKey.Enabled"), Boolean)
        Me.txtRegKey.Font = CType(resources.GetObject("txtRegKey.Font"), System.Drawing.Font)
        Me.txtRegKey.ImeMode = CType(resources.GetObject("txtRegKey.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtRegKey.Location = CType(resources.GetObject("txtRegKey.Location"), System.Drawing.Point)
        Me.txtRegKey.MaxLength = CType(resources.GetObject("txtRegKey.MaxLength"), Integer)
        Me.txtRegKey.Multiline = CType(resources.GetObject("txtRegKey.Multiline"), Boolean)
        Me.txtRegKey.Name = "txtRegKey"
        Me.txtRegKey.PasswordChar = CType(resources.GetObject("txtRegKey.PasswordChar"), Char)
        Me.txtRegKey.RightToLeft = CType(resources.GetObject("txtRegKey.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtRegKey.ScrollBars = CType(resources.GetObject("txtRegKey.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtRegKey.Size = CType(resources.GetObject("txtRegKey.Size"), System.Drawing.Size)
        Me.txtRegKey.TabIndex = CType(resources.GetObject("txtRegKey.TabIndex"), Integer)
        Me.txtRegKey.Text = resources.GetString("txtRegKey.Text")
        Me.txtRegKey.TextAlign = CType(resources.GetObject("txtRegKey.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtRegKey.Visible = CType(resources.GetObject("txtRegKey.Visible"), Boolean)
        Me.txtRegKey.WordWrap = CType(resources.GetObject("txtRegKey.WordWrap"), Boolean)
        '
        'lblRegKey
        '
        Me.lblRegKey.AccessibleDescription = resources.GetString("lblRegKey.AccessibleDescription")
        Me.lblRegKey.AccessibleName = resources.GetString("lblRegKey.AccessibleName")
        Me.lblRegKey.Anchor = CType(resources.GetObject("lblRegKey.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblRegKey.AutoSize = CType(resources.GetObject("lblRegKey.AutoSize"), Boolean)
        Me.lblRegKey.Dock = CType(resources.GetObject("lblRegKey.Dock"), System.Windows.Forms.DockStyle)
        Me.lblRegKey.Enabled = CType(resources.GetObject("lblRegKey.Enabled"), Boolean)
        Me.lblRegKey.Font = CType(resources.GetObject("lblRegKey.Font"), System.Drawing.Font)
        Me.lblRegKey.Image = CType(resources.GetObject("lblRegKey.Image"), System.Drawing.Image)
        Me.lblRegKey.ImageAlign = CType(resources.GetObject("lblRegKey.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblRegKey.ImageIndex = CType(resources.GetObject("lblRegKey.ImageIndex"), Integer)
        Me.lblRegKey.ImeMode = CType(resources.GetObject("lblRegKey.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblRegKey.Location = CType(resources.GetObject("lblRegKey.Location"), System.Drawing.Point)
        Me.lblRegKey.Name = "lblRegKey"
        Me.lblRegKey.RightToLeft = CType(resources.GetObject("lblRegKey.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblRegKey.Size = CType(resources.GetObject("lblRegKey.Size"), System.Drawing.Size)
        Me.lblRegKey.TabIndex = CType(resources.GetObject("lblRegKey.TabIndex"), Integer)
        Me.lblRegKey.Text = resources.GetString("lblRegKey.Text")
        Me.lblRegKey.TextAlign = CType(resources.GetObject("lblRegKey.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblRegKey.Visible = CType(resources.GetObject("lblRegKey.Visible"), Boolean)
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
        Me.Label8.Font = CType(resources.GetObject("Label8.Font"), System.Drawing.Font)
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
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = resources.GetString("btnCancel.AccessibleDescription")
        Me.btnCancel.AccessibleName = resources.GetString("btnCancel.AccessibleName")
        Me.btnCancel.Anchor = CType(resources.GetObject("btnCancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = CType(resources.GetObject("btnCancel.Dock"), System.Windows.Forms.DockStyle)
        Me.btnCancel.Enabled = CType(resources.GetObject("btnCancel.Enabled"), Boolean)
        Me.btnCancel.FlatStyle = CType(resources.GetObject("btnCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnCancel.Font = CType(resources.GetObject("btnCancel.Font"), System.Drawing.Font)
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
        'btnOK
        '
        Me.btnOK.AccessibleDescription = resources.GetString("btnOK.AccessibleDescription")
        Me.btnOK.AccessibleName = resources.GetString("btnOK.AccessibleName")
        Me.btnOK.Anchor = CType(resources.GetObject("btnOK.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.Dock = CType(resources.GetObject("btnOK.Dock"), System.Windows.Forms.DockStyle)
        Me.btnOK.Enabled = CType(resources.GetObject("btnOK.Enabled"), Boolean)
        Me.btnOK.FlatStyle = CType(resources.GetObject("btnOK.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnOK.Font = CType(resources.GetObject("btnOK.Font"), System.Drawing.Font)
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = CType(resources.GetObject("btnOK.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnOK.ImageIndex = CType(resources.GetObject("btnOK.ImageIndex"), Integer)
        Me.btnOK.ImeMode = CType(resources.GetObject("btnOK.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnOK.Location = CType(resources.GetObject("btnOK.Location"), System.Drawing.Point)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = CType(resources.GetObject("btnOK.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnOK.Size = CType(resources.GetObject("btnOK.Size"), System.Drawing.Size)
        Me.btnOK.TabIndex = CType(resources.GetObject("btnOK.TabIndex"), Integer)
        Me.btnOK.Text = resources.GetString("btnOK.Text")
        Me.btnOK.TextAlign = CType(resources.GetObject("btnOK.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnOK.Visible = CType(resources.GetObject("btnOK.Visible"), Boolean)
        '
        'txtCompany
        '
        Me.txtCompany.AccessibleDescription = resources.GetString("txtCompany.AccessibleDescription")
        Me.txtCompany.AccessibleName = resources.GetString("txtCompany.AccessibleName")
        Me.txtCompany.Anchor = CType(resources.GetObject("txtCompany.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtCompany.AutoSize = CType(resources.GetObject("txtCompany.AutoSize"), Boolean)
        Me.txtCompany.BackgroundImage = CType(resources.GetObject("txtCompany.BackgroundImage"), System.Drawing.Image)
        Me.txtCompany.Dock = CType(resources.GetObject("txtCompany.Dock"), System.Windows.Forms.DockStyle)
        Me.txtCompany.Enabled = CType(resources.GetObject("txtCompany.Enabled"), Boolean)
        Me.txtCompany.Font = CType(resources.GetObject("txtCompany.Font"), System.Drawing.Font)
        Me.txtCompany.ImeMode = CType(resources.GetObject("txtCompany.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtCompany.Location = CType(resources.GetObject("txtCompany.Location"), System.Drawing.Point)
        Me.txtCompany.MaxLength = CType(resources.GetObject("txtCompany.MaxLength"), Integer)
        Me.txtCompany.Multiline = CType(resources.GetObject("txtCompany.Multiline"), Boolean)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.PasswordChar = CType(resources.GetObject("txtCompany.PasswordChar"), Char)
        Me.txtCompany.RightToLeft = CType(resources.GetObject("txtCompany.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtCompany.ScrollBars = CType(resources.GetObject("txtCompany.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtCompany.Size = CType(resources.GetObject("txtCompany.Size"), System.Drawing.Size)
        Me.txtCompany.TabIndex = CType(resources.GetObject("txtCompany.TabIndex"), Integer)
        Me.txtCompany.Text = resources.GetString("txtCompany.Text")
        Me.txtCompany.TextAlign = CType(resources.GetObject("txtCompany.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtCompany.Visible = CType(resources.GetObject("txtCompany.Visible"), Boolean)
        Me.txtCompany.WordWrap = CType(resources.GetObject("txtCompany.WordWrap"), Boolean)
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = resources.GetString("Label1.AccessibleDescription")
        Me.Label1.AccessibleName = resources.GetString("Label1.AccessibleName")
        Me.Label1.Anchor = CType(resources.GetObject("Label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = CType(resources.GetObject("Label1.AutoSize"), Boolean)
        Me.Label1.Dock = CType(resources.GetObject("Label1.Dock"), System.Windows.Forms.DockStyle)
        Me.Label1.Enabled = CType(resources.GetObject("Label1.Enabled"), Boolean)
        Me.Label1.Font = CType(resources.GetObject("Label1.Font"), System.Drawing.Font)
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
        'frmRegKey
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
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.txtRegKey)
        Me.Controls.Add(Me.txtDriveSerial)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblRegKey)
        Me.Controls.Add(Me.lblDriveSerial)
        Me.Controls.Add(Me.lblUserName)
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
        Me.Name = "frmRegKey"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub
End Class
