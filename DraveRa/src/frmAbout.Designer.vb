<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdSysInfo As System.Windows.Forms.Button
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents _lblDisclaimer_8 As System.Windows.Forms.Label
    Public WithEvents _lblDisclaimer_6 As System.Windows.Forms.Label
    Public WithEvents _lblDisclaimer_7 As System.Windows.Forms.Label
    Public WithEvents _lblDisclaimer_5 As System.Windows.Forms.Label
    Public WithEvents _lblDisclaimer_4 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Public WithEvents Line1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblDisclaimer As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents imgLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdSysInfo = New System.Windows.Forms.Button
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me._lblDisclaimer_8 = New System.Windows.Forms.Label
        Me._lblDisclaimer_6 = New System.Windows.Forms.Label
        Me._lblDisclaimer_7 = New System.Windows.Forms.Label
        Me._lblDisclaimer_5 = New System.Windows.Forms.Label
        Me._lblDisclaimer_4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.Line1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblDisclaimer = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.imgLogo = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDisclaimer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(305, 158)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(88, 26)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        '
        'cmdSysInfo
        '
        Me.cmdSysInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSysInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSysInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSysInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSysInfo.Location = New System.Drawing.Point(305, 190)
        Me.cmdSysInfo.Name = "cmdSysInfo"
        Me.cmdSysInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSysInfo.Size = New System.Drawing.Size(88, 26)
        Me.cmdSysInfo.TabIndex = 1
        Me.cmdSysInfo.Text = "&System Info..."
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(39, 144)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(65, 57)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 2
        Me.Image1.TabStop = False
        '
        '_lblDisclaimer_8
        '
        Me._lblDisclaimer_8.BackColor = System.Drawing.Color.Transparent
        Me._lblDisclaimer_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDisclaimer_8.ForeColor = System.Drawing.Color.Black
        Me.lblDisclaimer.SetIndex(Me._lblDisclaimer_8, CType(8, Short))
        Me._lblDisclaimer_8.Location = New System.Drawing.Point(145, 199)
        Me._lblDisclaimer_8.Name = "_lblDisclaimer_8"
        Me._lblDisclaimer_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDisclaimer_8.Size = New System.Drawing.Size(120, 15)
        Me._lblDisclaimer_8.TabIndex = 9
        Me._lblDisclaimer_8.Text = "support@vendor.example"
        Me._lblDisclaimer_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblDisclaimer_6
        '
        Me._lblDisclaimer_6.BackColor = System.Drawing.Color.Transparent
        Me._lblDisclaimer_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDisclaimer_6.ForeColor = System.Drawing.Color.Black
        Me.lblDisclaimer.SetIndex(Me._lblDisclaimer_6, CType(6, Short))
        Me._lblDisclaimer_6.Location = New System.Drawing.Point(121, 167)
        Me._lblDisclaimer_6.Name = "_lblDisclaimer_6"
        Me._lblDisclaimer_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDisclaimer_6.Size = New System.Drawing.Size(168, 15)
        Me._lblDisclaimer_6.TabIndex = 8
        Me._lblDisclaimer_6.Text = "00000 Sampletown, Country"
        Me._lblDisclaimer_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblDisclaimer_7
        '
        Me._lblDisclaimer_7.BackColor = System.Drawing.Color.Transparent
        Me._lblDisclaimer_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDisclaimer_7.ForeColor = System.Drawing.Color.Black
        Me.lblDisclaimer.SetIndex(Me._lblDisclaimer_7, CType(7, Short))
        Me._lblDisclaimer_7.Location = New System.Drawing.Point(145, 183)
        Me._lblDisclaimer_7.Name = "_lblDisclaimer_7"
        Me._lblDisclaimer_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDisclaimer_7.Size = New System.Drawing.Size(120, 15)
        Me._lblDisclaimer_7.TabIndex = 7
        Me._lblDisclaimer_7.Text = "http://www.vendor.example"
        Me._lblDisclaimer_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblDisclaimer_5
        '
        Me._lblDisclaimer_5.BackColor = System.Drawing.Color.Transparent
        Me._lblDisclaimer_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDisclaimer_5.ForeColor = System.Drawing.Color.Black
        Me.lblDisclaimer.SetIndex(Me._lblDisclaimer_5, CType(5, Short))
        Me._lblDisclaimer_5.Location = New System.Drawing.Point(145, 151)
        Me._lblDisclaimer_5.Name = "_lblDisclaimer_5"
        Me._lblDisclaimer_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDisclaimer_5.Size = New System.Drawing.Size(120, 15)
        Me._lblDisclaimer_5.TabIndex = 6
        Me._lblDisclaimer_5.Text = "Example Street 1"
        Me._lblDisclaimer_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblDisclaimer_4
        '
        Me._lblDisclaimer_4.BackColor = System.Drawing.Color.Transparent
        Me._lblDisclaimer_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDisclaimer_4.ForeColor = System.Drawing.Color.Black
        Me.lblDisclaimer.SetIndex(Me._lblDisclaimer_4, CType(4, Short))
        Me._lblDisclaimer_4.Location = New System.Drawing.Point(145, 135)
        Me._lblDisclaimer_4.Name = "_lblDisclaimer_4"
        Me._lblDisclaimer_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDisclaimer_4.Size = New System.Drawing.Size(120, 15)
        Me._lblDisclaimer_4.TabIndex = 5
        Me._lblDisclaimer_4.Text = "Vendor Ltd"
        Me._lblDisclaimer_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(155, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(79, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Version"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Times New Roman", 27.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(133, 17)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(220, 51)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "DraveRa"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersion.Location = New System.Drawing.Point(239, 73)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersion.Size = New System.Drawing.Size(111, 15)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "1.0"
        '
        'imgLogo
        '
        Me.imgLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgLogo.Image = CType(resources.GetObject("imgLogo.Image"), System.Drawing.Image)
        Me.imgLogo.Location = New System.Drawing.Point(4, 16)
        Me.imgLogo.Name = "imgLogo"
        Me.imgLogo.Size = New System.Drawing.Size(136, 85)
        Me.imgLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgLogo.TabIndex = 12
        Me.imgLogo.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlText
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(13, 113)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(386, 3)
        Me.Label2.TabIndex = 13
        '
        'frmAbout
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(410, 236)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.imgLogo)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdSysInfo)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me._lblDisclaimer_8)
        Me.Controls.Add(Me._lblDisclaimer_6)
        Me.Controls.Add(Me._lblDisclaimer_7)
        Me.Controls.Add(Me._lblDisclaimer_5)
        Me.Controls.Add(Me._lblDisclaimer_4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblVersion)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(156, 129)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "About"
        Me.Text = "About"
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDisclaimer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
