Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Comm1 = New AxMSCommLib.AxMSComm
		Me.frmResults = New System.Windows.Forms.GroupBox
		Me.txtComp = New System.Windows.Forms.TextBox
		Me.lblMaxChange = New System.Windows.Forms.Label
		Me.lblBacklash = New System.Windows.Forms.Label
		Me._lblUnitmm_16 = New System.Windows.Forms.Label
		Me._lblItem_3 = New System.Windows.Forms.Label
		Me._lblUnitmm_7 = New System.Windows.Forms.Label
		Me.lblCompInt = New System.Windows.Forms.Label
		Me.lblMinError = New System.Windows.Forms.Label
		Me._lblUnitmm_3 = New System.Windows.Forms.Label
		Me._lblUnitmm_2 = New System.Windows.Forms.Label
		Me.lblMaxError = New System.Windows.Forms.Label
		Me._lblUnitmm_1 = New System.Windows.Forms.Label
		Me._lblItem_13 = New System.Windows.Forms.Label
		Me._lblItem_12 = New System.Windows.Forms.Label
		Me.lblParamsCnt = New System.Windows.Forms.Label
		Me.lblCompPointCnt = New System.Windows.Forms.Label
		Me._lblItem_11 = New System.Windows.Forms.Label
		Me._lblItem_10 = New System.Windows.Forms.Label
		Me._lblItem_9 = New System.Windows.Forms.Label
		Me._lblItem_8 = New System.Windows.Forms.Label
		Me._lblItem_7 = New System.Windows.Forms.Label
		Me.lblMPoits = New System.Windows.Forms.Label
		Me.txtConfig = New System.Windows.Forms.TextBox
		Me.frmMeasurement = New System.Windows.Forms.GroupBox
		Me.txtRefPointValue = New System.Windows.Forms.TextBox
		Me.lstMSet = New System.Windows.Forms.CheckedListBox
		Me._lblUnitmm_0 = New System.Windows.Forms.Label
		Me._lblItem_5 = New System.Windows.Forms.Label
		Me._lblItem_2 = New System.Windows.Forms.Label
		Me._lblItem_15 = New System.Windows.Forms.Label
		Me.lblMFileName = New System.Windows.Forms.Label
		Me.frmController = New System.Windows.Forms.GroupBox
		Me.cmbCType = New System.Windows.Forms.ComboBox
		Me.CMDialog1 = New AxMSComDlg.AxCommonDialog
		Me.frmH700 = New System.Windows.Forms.GroupBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.lblPoints700 = New System.Windows.Forms.Label
		Me.cmbH7Model = New System.Windows.Forms.ComboBox
		Me.txtH7Interval = New System.Windows.Forms.TextBox
		Me.cmbH7Axis = New System.Windows.Forms.ComboBox
		Me.txtH7Datum = New System.Windows.Forms.TextBox
		Me._lblItem_6 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me._lblUnitmm_13 = New System.Windows.Forms.Label
		Me._lblItem_14 = New System.Windows.Forms.Label
		Me._lblUnitmm_12 = New System.Windows.Forms.Label
		Me._lblItem_1 = New System.Windows.Forms.Label
		Me.cmbH7Interval = New System.Windows.Forms.ComboBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.chkUseParH7 = New System.Windows.Forms.CheckBox
		Me.cmdH7ParamFile = New System.Windows.Forms.Button
		Me.lblH7CompFile = New System.Windows.Forms.Label
		Me.lblH7ParamFile = New System.Windows.Forms.Label
		Me.cmdH7CompFile = New System.Windows.Forms.Button
		Me.frmH200 = New System.Windows.Forms.GroupBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.lblPoints200 = New System.Windows.Forms.Label
		Me._lblUnitmm_15 = New System.Windows.Forms.Label
		Me.cmbH2Model = New System.Windows.Forms.ComboBox
		Me.txtH2Datum = New System.Windows.Forms.TextBox
		Me.txtH2Interval = New System.Windows.Forms.TextBox
		Me.cmbH2Interval = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me._lblItem_23 = New System.Windows.Forms.Label
		Me._lblItem_30 = New System.Windows.Forms.Label
		Me._lblUnitmm_14 = New System.Windows.Forms.Label
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.chkUseParH2 = New System.Windows.Forms.CheckBox
		Me.cmdH2ParamFile = New System.Windows.Forms.Button
		Me._lblItem_27 = New System.Windows.Forms.Label
		Me.lblH2CompFile = New System.Windows.Forms.Label
		Me._lblItem_25 = New System.Windows.Forms.Label
		Me.cmdH2CompFile = New System.Windows.Forms.Button
		Me.lblH2ParamFile = New System.Windows.Forms.Label
		Me.frmF16C = New System.Windows.Forms.GroupBox
		Me.cmbRefDir = New System.Windows.Forms.ComboBox
		Me.lblRefDir = New System.Windows.Forms.Label
		Me.txtOffsetFanucNegative = New System.Windows.Forms.TextBox
		Me.lblOffsetNegative = New System.Windows.Forms.Label
		Me.chkInterpolation = New System.Windows.Forms.CheckBox
		Me.chkBothDirection = New System.Windows.Forms.CheckBox
		Me.txtDUnitFanuc = New System.Windows.Forms.TextBox
		Me.txtUnitFanuc = New System.Windows.Forms.TextBox
		Me.txtIntervalFanuc = New System.Windows.Forms.TextBox
		Me.chkUseParFanuc = New System.Windows.Forms.CheckBox
		Me.cmbFanucAx = New System.Windows.Forms.ComboBox
		Me.txtOffSetFanuc = New System.Windows.Forms.TextBox
		Me._lblUnitmm_9 = New System.Windows.Forms.Label
		Me._lblUnitmm_5 = New System.Windows.Forms.Label
		Me._lblItem_16 = New System.Windows.Forms.Label
		Me._lblItem_17 = New System.Windows.Forms.Label
		Me._lblItem_18 = New System.Windows.Forms.Label
		Me._lblItem_19 = New System.Windows.Forms.Label
		Me._lblItem_20 = New System.Windows.Forms.Label
		Me._lblItem_21 = New System.Windows.Forms.Label
		Me.txtMagFanuc = New System.Windows.Forms.TextBox
		Me.cmbF00Magnification = New System.Windows.Forms.ComboBox
		Me.frmHHtnc = New System.Windows.Forms.GroupBox
		Me.cmbHHtnc = New System.Windows.Forms.ComboBox
		Me.txtHHdatum = New System.Windows.Forms.TextBox
		Me.cmbHHinterval = New System.Windows.Forms.ComboBox
		Me.txtHHcompfile = New System.Windows.Forms.TextBox
		Me.txtHHconfigfile = New System.Windows.Forms.TextBox
		Me._lblItem_24 = New System.Windows.Forms.Label
		Me._lblItem_26 = New System.Windows.Forms.Label
		Me._lblItem_28 = New System.Windows.Forms.Label
		Me._lblItem_29 = New System.Windows.Forms.Label
		Me._lblItem_0 = New System.Windows.Forms.Label
		Me._linDivider_3 = New System.Windows.Forms.Label
		Me._linDivider_2 = New System.Windows.Forms.Label
		Me._lblUnitmm_11 = New System.Windows.Forms.Label
		Me._lblUnitmm_10 = New System.Windows.Forms.Label
		Me.chkUseParHH = New System.Windows.Forms.CheckBox
		Me.frm840D = New System.Windows.Forms.GroupBox
		Me._lblUnitmm840DModulo = New System.Windows.Forms.Label
		Me.chkAccumulative840D = New System.Windows.Forms.CheckBox
		Me.txtModuloLength840D = New System.Windows.Forms.TextBox
		Me.lblModuloLength840D = New System.Windows.Forms.Label
		Me.chkModulo840D = New System.Windows.Forms.CheckBox
		Me.txtAccuracy840D = New System.Windows.Forms.TextBox
		Me.txtInterval840D = New System.Windows.Forms.TextBox
		Me.txtAxName840D = New System.Windows.Forms.TextBox
		Me.txtEncoder840D = New System.Windows.Forms.TextBox
		Me._lblUnitmm_4 = New System.Windows.Forms.Label
		Me._Label1_23 = New System.Windows.Forms.Label
		Me._lblUnitmm_8 = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me._Label1_14 = New System.Windows.Forms.Label
		Me._Label1_6 = New System.Windows.Forms.Label
		Me.frm8xx = New System.Windows.Forms.GroupBox
		Me.txtCompResol = New System.Windows.Forms.TextBox
		Me.txtCompAccr = New System.Windows.Forms.TextBox
		Me.chk2DMeasure = New System.Windows.Forms.CheckBox
		Me.txtAxNum = New System.Windows.Forms.TextBox
		Me.txtCompParam1 = New System.Windows.Forms.TextBox
		Me._lblUnitmm_6 = New System.Windows.Forms.Label
		Me._Label1_22 = New System.Windows.Forms.Label
		Me._Label1_3 = New System.Windows.Forms.Label
		Me._Label1_0 = New System.Windows.Forms.Label
		Me._Label1_4 = New System.Windows.Forms.Label
		Me._imgArrow_1 = New System.Windows.Forms.PictureBox
		Me._imgArrow_0 = New System.Windows.Forms.PictureBox
		Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.imgArrow = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(components)
		Me.lblItem = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblUnitmm = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.linDivider = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.MainMenu1 = New System.Windows.Forms.MainMenu
		Me.mnuFile = New System.Windows.Forms.MenuItem
		Me.mnuFileOpen = New System.Windows.Forms.MenuItem
		Me.mParameters = New System.Windows.Forms.MenuItem
		Me.mnuFileComp = New System.Windows.Forms.MenuItem
		Me.mnuFileCalc = New System.Windows.Forms.MenuItem
		Me.mnuFileSave = New System.Windows.Forms.MenuItem
		Me.mnuFileSep2 = New System.Windows.Forms.MenuItem
		Me.mLanguage = New System.Windows.Forms.MenuItem
		Me.mnuFileSep1 = New System.Windows.Forms.MenuItem
		Me.mnuFileExit = New System.Windows.Forms.MenuItem
		Me.mUnits = New System.Windows.Forms.MenuItem
		Me.mSelectmm = New System.Windows.Forms.MenuItem
		Me.mSelectInch = New System.Windows.Forms.MenuItem
		Me.mnuFileSep3 = New System.Windows.Forms.MenuItem
		Me.mTomm = New System.Windows.Forms.MenuItem
		Me.mToInch = New System.Windows.Forms.MenuItem
		Me.mCommunication = New System.Windows.Forms.MenuItem
		Me.mSend = New System.Windows.Forms.MenuItem
		Me.mReceive = New System.Windows.Forms.MenuItem
		Me.mnuSendAuto = New System.Windows.Forms.MenuItem
		Me.mnuReceiveAuto = New System.Windows.Forms.MenuItem
		Me.mnuHelp = New System.Windows.Forms.MenuItem
		Me.mnuHelpContents = New System.Windows.Forms.MenuItem
		Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
		Me.mnuRegInfo = New System.Windows.Forms.MenuItem
		Me.mnuRegister = New System.Windows.Forms.MenuItem
		Me.imgList = New AxMSComctlLib.AxImageList
		Me.tlbMain = New AxMSComctlLib.AxToolbar
		Me.frmLicense = New System.Windows.Forms.Panel
		Me.lblLicenseTo = New System.Windows.Forms.Label
		Me.frmBeckhoff = New System.Windows.Forms.GroupBox
		Me._lblUnitmmBeckhoffModulo = New System.Windows.Forms.Label
		Me.txtBeckhoffModuloLength = New System.Windows.Forms.TextBox
		Me.lblBeckhoffModuloLength = New System.Windows.Forms.Label
		Me.chkBeckhoffModulo = New System.Windows.Forms.CheckBox
		Me.txtBeckhoffAxisName = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.chkBeckhoffAccumulative = New System.Windows.Forms.CheckBox
		Me.cmbBeckhoffAxis = New System.Windows.Forms.ComboBox
		Me.Label14 = New System.Windows.Forms.Label
		Me.chkBeckhoffBidirectional = New System.Windows.Forms.CheckBox
		Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
		Me.chkBacklash = New System.Windows.Forms.CheckBox
		DirectCast(Me.Comm1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frmResults.SuspendLayout()
		Me.frmMeasurement.SuspendLayout()
		Me.frmController.SuspendLayout()
		DirectCast(Me.CMDialog1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frmH700.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.frmH200.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.frmF16C.SuspendLayout()
		Me.frmHHtnc.SuspendLayout()
		Me.frm840D.SuspendLayout()
		Me.frm8xx.SuspendLayout()
		DirectCast(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(Me.imgArrow, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(Me.lblItem, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(Me.lblUnitmm, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(Me.linDivider, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(Me.imgList, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(Me.tlbMain, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tlbMain.SuspendLayout()
		Me.frmLicense.SuspendLayout()
		Me.frmBeckhoff.SuspendLayout()
		Me.SuspendLayout()
		'
		'Comm1
		'
		Me.Comm1.Enabled = True
		Me.Comm1.Location = New System.Drawing.Point(444, 8)
		Me.Comm1.Name = "Comm1"
		Me.Comm1.OcxState = CType(resources.GetObject("Comm1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.Comm1.Size = New System.Drawing.Size(32, 32)
		Me.Comm1.TabIndex = 0
		'
		'frmResults
		'
		Me.frmResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.frmResults.BackColor = System.Drawing.SystemColors.Control
		Me.frmResults.Controls.Add(Me.txtComp)
		Me.frmResults.Controls.Add(Me.lblMaxChange)
		Me.frmResults.Controls.Add(Me.lblBacklash)
		Me.frmResults.Controls.Add(Me._lblUnitmm_16)
		Me.frmResults.Controls.Add(Me._lblItem_3)
		Me.frmResults.Controls.Add(Me._lblUnitmm_7)
		Me.frmResults.Controls.Add(Me.lblCompInt)
		Me.frmResults.Controls.Add(Me.lblMinError)
		Me.frmResults.Controls.Add(Me._lblUnitmm_3)
		Me.frmResults.Controls.Add(Me._lblUnitmm_2)
		Me.frmResults.Controls.Add(Me.lblMaxError)
		Me.frmResults.Controls.Add(Me._lblUnitmm_1)
		Me.frmResults.Controls.Add(Me._lblItem_13)
		Me.frmResults.Controls.Add(Me._lblItem_12)
		Me.frmResults.Controls.Add(Me.lblParamsCnt)
		Me.frmResults.Controls.Add(Me.lblCompPointCnt)
		Me.frmResults.Controls.Add(Me._lblItem_11)
		Me.frmResults.Controls.Add(Me._lblItem_10)
		Me.frmResults.Controls.Add(Me._lblItem_9)
		Me.frmResults.Controls.Add(Me._lblItem_8)
		Me.frmResults.Controls.Add(Me._lblItem_7)
		Me.frmResults.Controls.Add(Me.lblMPoits)
		Me.frmResults.Controls.Add(Me.txtConfig)
		Me.frmResults.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmResults.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmResults.Location = New System.Drawing.Point(352, 40)
		Me.frmResults.Name = "frmResults"
		Me.frmResults.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmResults.Size = New System.Drawing.Size(405, 490)
		Me.frmResults.TabIndex = 43
		Me.frmResults.TabStop = False
		Me.frmResults.Text = "Results"
		'
		'txtComp
		'
		Me.txtComp.AcceptsReturn = True
		Me.txtComp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtComp.AutoSize = False
		Me.txtComp.BackColor = System.Drawing.SystemColors.Window
		Me.txtComp.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.txtComp.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtComp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtComp.Location = New System.Drawing.Point(12, 192)
		Me.txtComp.MaxLength = 0
		Me.txtComp.Multiline = True
		Me.txtComp.Name = "txtComp"
		Me.txtComp.ReadOnly = True
		Me.txtComp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtComp.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtComp.Size = New System.Drawing.Size(381, 286)
		Me.txtComp.TabIndex = 105
		Me.txtComp.TabStop = False
		Me.txtComp.Text = ""
		Me.txtComp.WordWrap = False
		'
		'lblMaxChange
		'
		Me.lblMaxChange.BackColor = System.Drawing.SystemColors.Control
		Me.lblMaxChange.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMaxChange.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMaxChange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMaxChange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMaxChange.Location = New System.Drawing.Point(280, 100)
		Me.lblMaxChange.Name = "lblMaxChange"
		Me.lblMaxChange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMaxChange.Size = New System.Drawing.Size(113, 19)
		Me.lblMaxChange.TabIndex = 20
		Me.lblMaxChange.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblBacklash
		'
		Me.lblBacklash.BackColor = System.Drawing.SystemColors.Control
		Me.lblBacklash.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblBacklash.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBacklash.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBacklash.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBacklash.Location = New System.Drawing.Point(280, 160)
		Me.lblBacklash.Name = "lblBacklash"
		Me.lblBacklash.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBacklash.Size = New System.Drawing.Size(113, 19)
		Me.lblBacklash.TabIndex = 114
		Me.lblBacklash.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblUnitmm_16
		'
		Me._lblUnitmm_16.AutoSize = True
		Me._lblUnitmm_16.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_16, CType(16, Short))
		Me._lblUnitmm_16.Location = New System.Drawing.Point(247, 164)
		Me._lblUnitmm_16.Name = "_lblUnitmm_16"
		Me._lblUnitmm_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_16.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_16.TabIndex = 113
		Me._lblUnitmm_16.Text = "(mm)"
		Me._lblUnitmm_16.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblItem_3
		'
		Me._lblItem_3.AutoSize = True
		Me._lblItem_3.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_3, CType(3, Short))
		Me._lblItem_3.Location = New System.Drawing.Point(12, 164)
		Me._lblItem_3.Name = "_lblItem_3"
		Me._lblItem_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_3.Size = New System.Drawing.Size(50, 16)
		Me._lblItem_3.TabIndex = 112
		Me._lblItem_3.Text = "Backlash"
		'
		'_lblUnitmm_7
		'
		Me._lblUnitmm_7.AutoSize = True
		Me._lblUnitmm_7.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_7, CType(7, Short))
		Me._lblUnitmm_7.Location = New System.Drawing.Point(247, 104)
		Me._lblUnitmm_7.Name = "_lblUnitmm_7"
		Me._lblUnitmm_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_7.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_7.TabIndex = 61
		Me._lblUnitmm_7.Text = "(mm)"
		Me._lblUnitmm_7.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblCompInt
		'
		Me.lblCompInt.BackColor = System.Drawing.SystemColors.Control
		Me.lblCompInt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCompInt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompInt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompInt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCompInt.Location = New System.Drawing.Point(280, 80)
		Me.lblCompInt.Name = "lblCompInt"
		Me.lblCompInt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompInt.Size = New System.Drawing.Size(113, 19)
		Me.lblCompInt.TabIndex = 19
		Me.lblCompInt.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblMinError
		'
		Me.lblMinError.BackColor = System.Drawing.SystemColors.Control
		Me.lblMinError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMinError.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMinError.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMinError.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinError.Location = New System.Drawing.Point(280, 60)
		Me.lblMinError.Name = "lblMinError"
		Me.lblMinError.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMinError.Size = New System.Drawing.Size(113, 19)
		Me.lblMinError.TabIndex = 18
		Me.lblMinError.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblUnitmm_3
		'
		Me._lblUnitmm_3.AutoSize = True
		Me._lblUnitmm_3.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_3, CType(3, Short))
		Me._lblUnitmm_3.Location = New System.Drawing.Point(247, 84)
		Me._lblUnitmm_3.Name = "_lblUnitmm_3"
		Me._lblUnitmm_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_3.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_3.TabIndex = 56
		Me._lblUnitmm_3.Text = "(mm)"
		Me._lblUnitmm_3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblUnitmm_2
		'
		Me._lblUnitmm_2.AutoSize = True
		Me._lblUnitmm_2.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_2, CType(2, Short))
		Me._lblUnitmm_2.Location = New System.Drawing.Point(247, 64)
		Me._lblUnitmm_2.Name = "_lblUnitmm_2"
		Me._lblUnitmm_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_2.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_2.TabIndex = 55
		Me._lblUnitmm_2.Text = "(mm)"
		Me._lblUnitmm_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblMaxError
		'
		Me.lblMaxError.BackColor = System.Drawing.SystemColors.Control
		Me.lblMaxError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMaxError.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMaxError.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMaxError.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMaxError.Location = New System.Drawing.Point(280, 40)
		Me.lblMaxError.Name = "lblMaxError"
		Me.lblMaxError.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMaxError.Size = New System.Drawing.Size(113, 19)
		Me.lblMaxError.TabIndex = 17
		Me.lblMaxError.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblUnitmm_1
		'
		Me._lblUnitmm_1.AutoSize = True
		Me._lblUnitmm_1.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_1, CType(1, Short))
		Me._lblUnitmm_1.Location = New System.Drawing.Point(247, 44)
		Me._lblUnitmm_1.Name = "_lblUnitmm_1"
		Me._lblUnitmm_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_1.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_1.TabIndex = 54
		Me._lblUnitmm_1.Text = "(mm)"
		Me._lblUnitmm_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblItem_13
		'
		Me._lblItem_13.AutoSize = True
		Me._lblItem_13.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_13, CType(13, Short))
		Me._lblItem_13.Location = New System.Drawing.Point(12, 144)
		Me._lblItem_13.Name = "_lblItem_13"
		Me._lblItem_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_13.Size = New System.Drawing.Size(138, 16)
		Me._lblItem_13.TabIndex = 50
		Me._lblItem_13.Text = "Compensation parameters"
		'
		'_lblItem_12
		'
		Me._lblItem_12.AutoSize = True
		Me._lblItem_12.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_12, CType(12, Short))
		Me._lblItem_12.Location = New System.Drawing.Point(12, 124)
		Me._lblItem_12.Name = "_lblItem_12"
		Me._lblItem_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_12.Size = New System.Drawing.Size(111, 16)
		Me._lblItem_12.TabIndex = 49
		Me._lblItem_12.Text = "Compensation points"
		'
		'lblParamsCnt
		'
		Me.lblParamsCnt.BackColor = System.Drawing.SystemColors.Control
		Me.lblParamsCnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblParamsCnt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblParamsCnt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblParamsCnt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblParamsCnt.Location = New System.Drawing.Point(280, 140)
		Me.lblParamsCnt.Name = "lblParamsCnt"
		Me.lblParamsCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblParamsCnt.Size = New System.Drawing.Size(113, 19)
		Me.lblParamsCnt.TabIndex = 22
		Me.lblParamsCnt.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblCompPointCnt
		'
		Me.lblCompPointCnt.BackColor = System.Drawing.SystemColors.Control
		Me.lblCompPointCnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCompPointCnt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompPointCnt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompPointCnt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCompPointCnt.Location = New System.Drawing.Point(280, 120)
		Me.lblCompPointCnt.Name = "lblCompPointCnt"
		Me.lblCompPointCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompPointCnt.Size = New System.Drawing.Size(113, 19)
		Me.lblCompPointCnt.TabIndex = 21
		Me.lblCompPointCnt.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblItem_11
		'
		Me._lblItem_11.AutoSize = True
		Me._lblItem_11.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_11, CType(11, Short))
		Me._lblItem_11.Location = New System.Drawing.Point(12, 84)
		Me._lblItem_11.Name = "_lblItem_11"
		Me._lblItem_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_11.Size = New System.Drawing.Size(117, 16)
		Me._lblItem_11.TabIndex = 48
		Me._lblItem_11.Text = "Compensation interval"
		'
		'_lblItem_10
		'
		Me._lblItem_10.AutoSize = True
		Me._lblItem_10.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_10, CType(10, Short))
		Me._lblItem_10.Location = New System.Drawing.Point(12, 104)
		Me._lblItem_10.Name = "_lblItem_10"
		Me._lblItem_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_10.Size = New System.Drawing.Size(84, 16)
		Me._lblItem_10.TabIndex = 47
		Me._lblItem_10.Text = "Change/interval"
		'
		'_lblItem_9
		'
		Me._lblItem_9.AutoSize = True
		Me._lblItem_9.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_9, CType(9, Short))
		Me._lblItem_9.Location = New System.Drawing.Point(12, 64)
		Me._lblItem_9.Name = "_lblItem_9"
		Me._lblItem_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_9.Size = New System.Drawing.Size(126, 16)
		Me._lblItem_9.TabIndex = 46
		Me._lblItem_9.Text = "Maximum negative error"
		'
		'_lblItem_8
		'
		Me._lblItem_8.AutoSize = True
		Me._lblItem_8.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_8, CType(8, Short))
		Me._lblItem_8.Location = New System.Drawing.Point(12, 44)
		Me._lblItem_8.Name = "_lblItem_8"
		Me._lblItem_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_8.Size = New System.Drawing.Size(122, 16)
		Me._lblItem_8.TabIndex = 45
		Me._lblItem_8.Text = "Maximum positive error"
		'
		'_lblItem_7
		'
		Me._lblItem_7.AutoSize = True
		Me._lblItem_7.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_7, CType(7, Short))
		Me._lblItem_7.Location = New System.Drawing.Point(12, 24)
		Me._lblItem_7.Name = "_lblItem_7"
		Me._lblItem_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_7.Size = New System.Drawing.Size(107, 16)
		Me._lblItem_7.TabIndex = 44
		Me._lblItem_7.Text = "Measurement points"
		'
		'lblMPoits
		'
		Me.lblMPoits.BackColor = System.Drawing.SystemColors.Control
		Me.lblMPoits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMPoits.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMPoits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMPoits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMPoits.Location = New System.Drawing.Point(280, 20)
		Me.lblMPoits.Name = "lblMPoits"
		Me.lblMPoits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMPoits.Size = New System.Drawing.Size(113, 19)
		Me.lblMPoits.TabIndex = 16
		Me.lblMPoits.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtConfig
		'
		Me.txtConfig.AcceptsReturn = True
		Me.txtConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtConfig.AutoSize = False
		Me.txtConfig.BackColor = System.Drawing.SystemColors.Window
		Me.txtConfig.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConfig.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtConfig.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConfig.Location = New System.Drawing.Point(12, 369)
		Me.txtConfig.MaxLength = 0
		Me.txtConfig.Multiline = True
		Me.txtConfig.Name = "txtConfig"
		Me.txtConfig.ReadOnly = True
		Me.txtConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConfig.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtConfig.Size = New System.Drawing.Size(381, 109)
		Me.txtConfig.TabIndex = 106
		Me.txtConfig.Text = ""
		Me.txtConfig.Visible = False
		Me.txtConfig.WordWrap = False
		'
		'frmMeasurement
		'
		Me.frmMeasurement.BackColor = System.Drawing.SystemColors.Control
		Me.frmMeasurement.Controls.Add(Me.txtRefPointValue)
		Me.frmMeasurement.Controls.Add(Me.lstMSet)
		Me.frmMeasurement.Controls.Add(Me._lblUnitmm_0)
		Me.frmMeasurement.Controls.Add(Me._lblItem_5)
		Me.frmMeasurement.Controls.Add(Me._lblItem_2)
		Me.frmMeasurement.Controls.Add(Me._lblItem_15)
		Me.frmMeasurement.Controls.Add(Me.lblMFileName)
		Me.frmMeasurement.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmMeasurement.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmMeasurement.Location = New System.Drawing.Point(12, 100)
		Me.frmMeasurement.Name = "frmMeasurement"
		Me.frmMeasurement.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmMeasurement.Size = New System.Drawing.Size(301, 148)
		Me.frmMeasurement.TabIndex = 24
		Me.frmMeasurement.TabStop = False
		Me.frmMeasurement.Text = "Measurement"
		'
		'txtRefPointValue
		'
		Me.txtRefPointValue.AcceptsReturn = True
		Me.txtRefPointValue.AutoSize = False
		Me.txtRefPointValue.BackColor = System.Drawing.SystemColors.Window
		Me.txtRefPointValue.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefPointValue.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRefPointValue.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRefPointValue.Location = New System.Drawing.Point(200, 44)
		Me.txtRefPointValue.MaxLength = 12
		Me.txtRefPointValue.Name = "txtRefPointValue"
		Me.txtRefPointValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefPointValue.Size = New System.Drawing.Size(89, 19)
		Me.txtRefPointValue.TabIndex = 2
		Me.txtRefPointValue.Text = ""
		'
		'lstMSet
		'
		Me.lstMSet.BackColor = System.Drawing.SystemColors.Window
		Me.lstMSet.ColumnWidth = 47
		Me.lstMSet.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstMSet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstMSet.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstMSet.IntegralHeight = False
		Me.lstMSet.Location = New System.Drawing.Point(12, 92)
		Me.lstMSet.MultiColumn = True
		Me.lstMSet.Name = "lstMSet"
		Me.lstMSet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstMSet.Size = New System.Drawing.Size(277, 40)
		Me.lstMSet.TabIndex = 3
		Me.lstMSet.TabStop = False
		'
		'_lblUnitmm_0
		'
		Me._lblUnitmm_0.AutoSize = True
		Me._lblUnitmm_0.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_0, CType(0, Short))
		Me._lblUnitmm_0.Location = New System.Drawing.Point(171, 48)
		Me._lblUnitmm_0.Name = "_lblUnitmm_0"
		Me._lblUnitmm_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_0.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_0.TabIndex = 53
		Me._lblUnitmm_0.Text = "(mm)"
		Me._lblUnitmm_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblItem_5
		'
		Me._lblItem_5.AutoSize = True
		Me._lblItem_5.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_5, CType(5, Short))
		Me._lblItem_5.Location = New System.Drawing.Point(12, 24)
		Me._lblItem_5.Name = "_lblItem_5"
		Me._lblItem_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_5.Size = New System.Drawing.Size(91, 16)
		Me._lblItem_5.TabIndex = 27
		Me._lblItem_5.Text = "Measurement file"
		'
		'_lblItem_2
		'
		Me._lblItem_2.AutoSize = True
		Me._lblItem_2.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_2, CType(2, Short))
		Me._lblItem_2.Location = New System.Drawing.Point(12, 48)
		Me._lblItem_2.Name = "_lblItem_2"
		Me._lblItem_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_2.Size = New System.Drawing.Size(140, 16)
		Me._lblItem_2.TabIndex = 26
		Me._lblItem_2.Text = "Distance to reference point"
		'
		'_lblItem_15
		'
		Me._lblItem_15.AutoSize = True
		Me._lblItem_15.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_15, CType(15, Short))
		Me._lblItem_15.Location = New System.Drawing.Point(12, 72)
		Me._lblItem_15.Name = "_lblItem_15"
		Me._lblItem_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_15.Size = New System.Drawing.Size(105, 16)
		Me._lblItem_15.TabIndex = 25
		Me._lblItem_15.Text = "Measurement set(s)"
		'
		'lblMFileName
		'
		Me.lblMFileName.BackColor = System.Drawing.SystemColors.Control
		Me.lblMFileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMFileName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMFileName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMFileName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMFileName.Location = New System.Drawing.Point(136, 20)
		Me.lblMFileName.Name = "lblMFileName"
		Me.lblMFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMFileName.Size = New System.Drawing.Size(153, 19)
		Me.lblMFileName.TabIndex = 1
		'
		'frmController
		'
		Me.frmController.BackColor = System.Drawing.SystemColors.Control
		Me.frmController.Controls.Add(Me.cmbCType)
		Me.frmController.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmController.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmController.Location = New System.Drawing.Point(12, 40)
		Me.frmController.Name = "frmController"
		Me.frmController.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmController.Size = New System.Drawing.Size(301, 53)
		Me.frmController.TabIndex = 23
		Me.frmController.TabStop = False
		Me.frmController.Text = "Controller"
		'
		'cmbCType
		'
		Me.cmbCType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbCType.Location = New System.Drawing.Point(12, 20)
		Me.cmbCType.Name = "cmbCType"
		Me.cmbCType.Size = New System.Drawing.Size(280, 22)
		Me.cmbCType.TabIndex = 0
		'
		'CMDialog1
		'
		Me.CMDialog1.Enabled = True
		Me.CMDialog1.Location = New System.Drawing.Point(408, 0)
		Me.CMDialog1.Name = "CMDialog1"
		Me.CMDialog1.OcxState = CType(resources.GetObject("CMDialog1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.CMDialog1.Size = New System.Drawing.Size(32, 32)
		Me.CMDialog1.TabIndex = 76
		'
		'frmH700
		'
		Me.frmH700.BackColor = System.Drawing.SystemColors.Control
		Me.frmH700.Controls.Add(Me.Label5)
		Me.frmH700.Controls.Add(Me.lblPoints700)
		Me.frmH700.Controls.Add(Me.cmbH7Model)
		Me.frmH700.Controls.Add(Me.txtH7Interval)
		Me.frmH700.Controls.Add(Me.cmbH7Axis)
		Me.frmH700.Controls.Add(Me.txtH7Datum)
		Me.frmH700.Controls.Add(Me._lblItem_6)
		Me.frmH700.Controls.Add(Me.Label2)
		Me.frmH700.Controls.Add(Me._lblUnitmm_13)
		Me.frmH700.Controls.Add(Me._lblItem_14)
		Me.frmH700.Controls.Add(Me._lblUnitmm_12)
		Me.frmH700.Controls.Add(Me._lblItem_1)
		Me.frmH700.Controls.Add(Me.cmbH7Interval)
		Me.frmH700.Controls.Add(Me.GroupBox1)
		Me.frmH700.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmH700.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmH700.Location = New System.Drawing.Point(12, 256)
		Me.frmH700.Name = "frmH700"
		Me.frmH700.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmH700.Size = New System.Drawing.Size(301, 272)
		Me.frmH700.TabIndex = 79
		Me.frmH700.TabStop = False
		Me.frmH700.Text = "Parameters"
		Me.frmH700.Visible = False
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(232, 44)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(56, 16)
		Me.Label5.TabIndex = 113
		Me.Label5.Text = "Points)"
		'
		'lblPoints700
		'
		Me.lblPoints700.Location = New System.Drawing.Point(204, 44)
		Me.lblPoints700.Name = "lblPoints700"
		Me.lblPoints700.Size = New System.Drawing.Size(48, 16)
		Me.lblPoints700.TabIndex = 112
		Me.lblPoints700.Text = "(64"
		'
		'cmbH7Model
		'
		Me.cmbH7Model.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbH7Model.Location = New System.Drawing.Point(132, 20)
		Me.cmbH7Model.Name = "cmbH7Model"
		Me.cmbH7Model.Size = New System.Drawing.Size(156, 22)
		Me.cmbH7Model.TabIndex = 86
		'
		'txtH7Interval
		'
		Me.txtH7Interval.AcceptsReturn = True
		Me.txtH7Interval.AutoSize = False
		Me.txtH7Interval.BackColor = System.Drawing.SystemColors.Window
		Me.txtH7Interval.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtH7Interval.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtH7Interval.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtH7Interval.Location = New System.Drawing.Point(192, 100)
		Me.txtH7Interval.MaxLength = 12
		Me.txtH7Interval.Name = "txtH7Interval"
		Me.txtH7Interval.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtH7Interval.Size = New System.Drawing.Size(96, 19)
		Me.txtH7Interval.TabIndex = 89
		Me.txtH7Interval.Text = "0"
		'
		'cmbH7Axis
		'
		Me.cmbH7Axis.BackColor = System.Drawing.SystemColors.Window
		Me.cmbH7Axis.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbH7Axis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbH7Axis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbH7Axis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbH7Axis.Location = New System.Drawing.Point(192, 68)
		Me.cmbH7Axis.Name = "cmbH7Axis"
		Me.cmbH7Axis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbH7Axis.Size = New System.Drawing.Size(96, 22)
		Me.cmbH7Axis.TabIndex = 87
		'
		'txtH7Datum
		'
		Me.txtH7Datum.AcceptsReturn = True
		Me.txtH7Datum.AutoSize = False
		Me.txtH7Datum.BackColor = System.Drawing.SystemColors.Window
		Me.txtH7Datum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtH7Datum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtH7Datum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtH7Datum.Location = New System.Drawing.Point(192, 132)
		Me.txtH7Datum.MaxLength = 12
		Me.txtH7Datum.Name = "txtH7Datum"
		Me.txtH7Datum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtH7Datum.Size = New System.Drawing.Size(96, 19)
		Me.txtH7Datum.TabIndex = 92
		Me.txtH7Datum.Text = "0"
		'
		'_lblItem_6
		'
		Me._lblItem_6.AutoSize = True
		Me._lblItem_6.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_6, CType(6, Short))
		Me._lblItem_6.Location = New System.Drawing.Point(12, 72)
		Me._lblItem_6.Name = "_lblItem_6"
		Me._lblItem_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_6.Size = New System.Drawing.Size(101, 16)
		Me._lblItem_6.TabIndex = 90
		Me._lblItem_6.Text = "Compensation axis"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(12, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(97, 17)
		Me.Label2.TabIndex = 85
		Me.Label2.Text = "Model"
		'
		'_lblUnitmm_13
		'
		Me._lblUnitmm_13.AutoSize = True
		Me._lblUnitmm_13.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_13, CType(13, Short))
		Me._lblUnitmm_13.Location = New System.Drawing.Point(156, 104)
		Me._lblUnitmm_13.Name = "_lblUnitmm_13"
		Me._lblUnitmm_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_13.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_13.TabIndex = 84
		Me._lblUnitmm_13.Text = "(mm)"
		Me._lblUnitmm_13.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblItem_14
		'
		Me._lblItem_14.AutoSize = True
		Me._lblItem_14.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_14, CType(14, Short))
		Me._lblItem_14.Location = New System.Drawing.Point(12, 104)
		Me._lblItem_14.Name = "_lblItem_14"
		Me._lblItem_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_14.Size = New System.Drawing.Size(117, 16)
		Me._lblItem_14.TabIndex = 83
		Me._lblItem_14.Text = "Compensation interval"
		'
		'_lblUnitmm_12
		'
		Me._lblUnitmm_12.AutoSize = True
		Me._lblUnitmm_12.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_12, CType(12, Short))
		Me._lblUnitmm_12.Location = New System.Drawing.Point(160, 136)
		Me._lblUnitmm_12.Name = "_lblUnitmm_12"
		Me._lblUnitmm_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_12.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_12.TabIndex = 81
		Me._lblUnitmm_12.Text = "(mm)"
		Me._lblUnitmm_12.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblItem_1
		'
		Me._lblItem_1.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_1, CType(1, Short))
		Me._lblItem_1.Location = New System.Drawing.Point(12, 136)
		Me._lblItem_1.Name = "_lblItem_1"
		Me._lblItem_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_1.Size = New System.Drawing.Size(149, 13)
		Me._lblItem_1.TabIndex = 80
		Me._lblItem_1.Text = "Start of compensation table"
		'
		'cmbH7Interval
		'
		Me.cmbH7Interval.BackColor = System.Drawing.SystemColors.Window
		Me.cmbH7Interval.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbH7Interval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbH7Interval.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbH7Interval.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbH7Interval.Location = New System.Drawing.Point(192, 100)
		Me.cmbH7Interval.Name = "cmbH7Interval"
		Me.cmbH7Interval.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbH7Interval.Size = New System.Drawing.Size(96, 22)
		Me.cmbH7Interval.TabIndex = 88
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Label7)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.chkUseParH7)
		Me.GroupBox1.Controls.Add(Me.cmdH7ParamFile)
		Me.GroupBox1.Controls.Add(Me.lblH7CompFile)
		Me.GroupBox1.Controls.Add(Me.lblH7ParamFile)
		Me.GroupBox1.Controls.Add(Me.cmdH7CompFile)
		Me.GroupBox1.Location = New System.Drawing.Point(8, 160)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(284, 104)
		Me.GroupBox1.TabIndex = 114
		Me.GroupBox1.TabStop = False
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(8, 72)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(108, 20)
		Me.Label7.TabIndex = 98
		Me.Label7.Text = "Old  comp. file"
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(8, 44)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(108, 20)
		Me.Label4.TabIndex = 96
		Me.Label4.Text = "Old  param. file"
		'
		'chkUseParH7
		'
		Me.chkUseParH7.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseParH7.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseParH7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseParH7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseParH7.Location = New System.Drawing.Point(8, 16)
		Me.chkUseParH7.Name = "chkUseParH7"
		Me.chkUseParH7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseParH7.Size = New System.Drawing.Size(268, 20)
		Me.chkUseParH7.TabIndex = 93
		Me.chkUseParH7.Text = "Add old compensation values"
		'
		'cmdH7ParamFile
		'
		Me.cmdH7ParamFile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdH7ParamFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdH7ParamFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdH7ParamFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdH7ParamFile.Location = New System.Drawing.Point(248, 44)
		Me.cmdH7ParamFile.Name = "cmdH7ParamFile"
		Me.cmdH7ParamFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdH7ParamFile.Size = New System.Drawing.Size(25, 20)
		Me.cmdH7ParamFile.TabIndex = 94
		Me.cmdH7ParamFile.Text = "..."
		'
		'lblH7CompFile
		'
		Me.lblH7CompFile.BackColor = System.Drawing.SystemColors.Control
		Me.lblH7CompFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblH7CompFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblH7CompFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblH7CompFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblH7CompFile.Location = New System.Drawing.Point(116, 72)
		Me.lblH7CompFile.Name = "lblH7CompFile"
		Me.lblH7CompFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblH7CompFile.Size = New System.Drawing.Size(132, 20)
		Me.lblH7CompFile.TabIndex = 95
		Me.lblH7CompFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblH7ParamFile
		'
		Me.lblH7ParamFile.BackColor = System.Drawing.SystemColors.Control
		Me.lblH7ParamFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblH7ParamFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblH7ParamFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblH7ParamFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblH7ParamFile.Location = New System.Drawing.Point(116, 44)
		Me.lblH7ParamFile.Name = "lblH7ParamFile"
		Me.lblH7ParamFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblH7ParamFile.Size = New System.Drawing.Size(132, 20)
		Me.lblH7ParamFile.TabIndex = 93
		Me.lblH7ParamFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmdH7CompFile
		'
		Me.cmdH7CompFile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdH7CompFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdH7CompFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdH7CompFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdH7CompFile.Location = New System.Drawing.Point(248, 72)
		Me.cmdH7CompFile.Name = "cmdH7CompFile"
		Me.cmdH7CompFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdH7CompFile.Size = New System.Drawing.Size(25, 20)
		Me.cmdH7CompFile.TabIndex = 95
		Me.cmdH7CompFile.Text = "..."
		'
		'frmH200
		'
		Me.frmH200.BackColor = System.Drawing.SystemColors.Control
		Me.frmH200.Controls.Add(Me.Label6)
		Me.frmH200.Controls.Add(Me.lblPoints200)
		Me.frmH200.Controls.Add(Me._lblUnitmm_15)
		Me.frmH200.Controls.Add(Me.cmbH2Model)
		Me.frmH200.Controls.Add(Me.txtH2Datum)
		Me.frmH200.Controls.Add(Me.txtH2Interval)
		Me.frmH200.Controls.Add(Me.cmbH2Interval)
		Me.frmH200.Controls.Add(Me.Label3)
		Me.frmH200.Controls.Add(Me._lblItem_23)
		Me.frmH200.Controls.Add(Me._lblItem_30)
		Me.frmH200.Controls.Add(Me._lblUnitmm_14)
		Me.frmH200.Controls.Add(Me.GroupBox2)
		Me.frmH200.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmH200.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmH200.Location = New System.Drawing.Point(12, 256)
		Me.frmH200.Name = "frmH200"
		Me.frmH200.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmH200.Size = New System.Drawing.Size(301, 272)
		Me.frmH200.TabIndex = 91
		Me.frmH200.TabStop = False
		Me.frmH200.Text = "Parameters"
		Me.frmH200.Visible = False
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(232, 44)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(52, 16)
		Me.Label6.TabIndex = 123
		Me.Label6.Text = "Points)"
		'
		'lblPoints200
		'
		Me.lblPoints200.Location = New System.Drawing.Point(204, 44)
		Me.lblPoints200.Name = "lblPoints200"
		Me.lblPoints200.Size = New System.Drawing.Size(32, 16)
		Me.lblPoints200.TabIndex = 122
		Me.lblPoints200.Text = "(64"
		'
		'_lblUnitmm_15
		'
		Me._lblUnitmm_15.AutoSize = True
		Me._lblUnitmm_15.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_15, CType(15, Short))
		Me._lblUnitmm_15.Location = New System.Drawing.Point(156, 104)
		Me._lblUnitmm_15.Name = "_lblUnitmm_15"
		Me._lblUnitmm_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_15.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_15.TabIndex = 108
		Me._lblUnitmm_15.Text = "(mm)"
		Me._lblUnitmm_15.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'cmbH2Model
		'
		Me.cmbH2Model.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbH2Model.Location = New System.Drawing.Point(132, 21)
		Me.cmbH2Model.Name = "cmbH2Model"
		Me.cmbH2Model.Size = New System.Drawing.Size(156, 22)
		Me.cmbH2Model.TabIndex = 97
		'
		'txtH2Datum
		'
		Me.txtH2Datum.AcceptsReturn = True
		Me.txtH2Datum.AutoSize = False
		Me.txtH2Datum.BackColor = System.Drawing.SystemColors.Window
		Me.txtH2Datum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtH2Datum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtH2Datum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtH2Datum.Location = New System.Drawing.Point(192, 100)
		Me.txtH2Datum.MaxLength = 12
		Me.txtH2Datum.Name = "txtH2Datum"
		Me.txtH2Datum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtH2Datum.Size = New System.Drawing.Size(96, 19)
		Me.txtH2Datum.TabIndex = 100
		Me.txtH2Datum.Text = "0"
		'
		'txtH2Interval
		'
		Me.txtH2Interval.AcceptsReturn = True
		Me.txtH2Interval.AutoSize = False
		Me.txtH2Interval.BackColor = System.Drawing.SystemColors.Window
		Me.txtH2Interval.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtH2Interval.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtH2Interval.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtH2Interval.Location = New System.Drawing.Point(192, 68)
		Me.txtH2Interval.MaxLength = 12
		Me.txtH2Interval.Name = "txtH2Interval"
		Me.txtH2Interval.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtH2Interval.Size = New System.Drawing.Size(96, 19)
		Me.txtH2Interval.TabIndex = 98
		Me.txtH2Interval.Text = "0"
		Me.txtH2Interval.Visible = False
		'
		'cmbH2Interval
		'
		Me.cmbH2Interval.BackColor = System.Drawing.SystemColors.Window
		Me.cmbH2Interval.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbH2Interval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbH2Interval.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbH2Interval.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbH2Interval.Location = New System.Drawing.Point(192, 68)
		Me.cmbH2Interval.Name = "cmbH2Interval"
		Me.cmbH2Interval.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbH2Interval.Size = New System.Drawing.Size(96, 22)
		Me.cmbH2Interval.TabIndex = 99
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(12, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(97, 17)
		Me.Label3.TabIndex = 119
		Me.Label3.Text = "Model"
		'
		'_lblItem_23
		'
		Me._lblItem_23.AutoSize = True
		Me._lblItem_23.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_23, CType(23, Short))
		Me._lblItem_23.Location = New System.Drawing.Point(12, 72)
		Me._lblItem_23.Name = "_lblItem_23"
		Me._lblItem_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_23.Size = New System.Drawing.Size(117, 16)
		Me._lblItem_23.TabIndex = 118
		Me._lblItem_23.Text = "Compensation interval"
		'
		'_lblItem_30
		'
		Me._lblItem_30.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_30.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_30.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_30, CType(30, Short))
		Me._lblItem_30.Location = New System.Drawing.Point(12, 104)
		Me._lblItem_30.Name = "_lblItem_30"
		Me._lblItem_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_30.Size = New System.Drawing.Size(149, 13)
		Me._lblItem_30.TabIndex = 115
		Me._lblItem_30.Text = "Start of compensation table"
		'
		'_lblUnitmm_14
		'
		Me._lblUnitmm_14.AutoSize = True
		Me._lblUnitmm_14.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_14, CType(14, Short))
		Me._lblUnitmm_14.Location = New System.Drawing.Point(152, 72)
		Me._lblUnitmm_14.Name = "_lblUnitmm_14"
		Me._lblUnitmm_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_14.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_14.TabIndex = 107
		Me._lblUnitmm_14.Text = "(mm)"
		Me._lblUnitmm_14.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.chkUseParH2)
		Me.GroupBox2.Controls.Add(Me.cmdH2ParamFile)
		Me.GroupBox2.Controls.Add(Me._lblItem_27)
		Me.GroupBox2.Controls.Add(Me.lblH2CompFile)
		Me.GroupBox2.Controls.Add(Me._lblItem_25)
		Me.GroupBox2.Controls.Add(Me.cmdH2CompFile)
		Me.GroupBox2.Controls.Add(Me.lblH2ParamFile)
		Me.GroupBox2.Location = New System.Drawing.Point(8, 160)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(284, 104)
		Me.GroupBox2.TabIndex = 124
		Me.GroupBox2.TabStop = False
		'
		'chkUseParH2
		'
		Me.chkUseParH2.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseParH2.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseParH2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseParH2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseParH2.Location = New System.Drawing.Point(8, 16)
		Me.chkUseParH2.Name = "chkUseParH2"
		Me.chkUseParH2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseParH2.Size = New System.Drawing.Size(268, 20)
		Me.chkUseParH2.TabIndex = 101
		Me.chkUseParH2.Text = "Add old compensation values"
		'
		'cmdH2ParamFile
		'
		Me.cmdH2ParamFile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdH2ParamFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdH2ParamFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdH2ParamFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdH2ParamFile.Location = New System.Drawing.Point(248, 44)
		Me.cmdH2ParamFile.Name = "cmdH2ParamFile"
		Me.cmdH2ParamFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdH2ParamFile.Size = New System.Drawing.Size(25, 20)
		Me.cmdH2ParamFile.TabIndex = 102
		Me.cmdH2ParamFile.Text = "..."
		'
		'_lblItem_27
		'
		Me._lblItem_27.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_27.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_27.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_27, CType(27, Short))
		Me._lblItem_27.Location = New System.Drawing.Point(8, 44)
		Me._lblItem_27.Name = "_lblItem_27"
		Me._lblItem_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_27.Size = New System.Drawing.Size(108, 20)
		Me._lblItem_27.TabIndex = 116
		Me._lblItem_27.Text = "Old  param. file"
		'
		'lblH2CompFile
		'
		Me.lblH2CompFile.BackColor = System.Drawing.SystemColors.Control
		Me.lblH2CompFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblH2CompFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblH2CompFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblH2CompFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblH2CompFile.Location = New System.Drawing.Point(116, 72)
		Me.lblH2CompFile.Name = "lblH2CompFile"
		Me.lblH2CompFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblH2CompFile.Size = New System.Drawing.Size(132, 20)
		Me.lblH2CompFile.TabIndex = 111
		'
		'_lblItem_25
		'
		Me._lblItem_25.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_25.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_25, CType(25, Short))
		Me._lblItem_25.Location = New System.Drawing.Point(8, 72)
		Me._lblItem_25.Name = "_lblItem_25"
		Me._lblItem_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_25.Size = New System.Drawing.Size(108, 20)
		Me._lblItem_25.TabIndex = 117
		Me._lblItem_25.Text = "Old  comp. file "
		'
		'cmdH2CompFile
		'
		Me.cmdH2CompFile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdH2CompFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdH2CompFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdH2CompFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdH2CompFile.Location = New System.Drawing.Point(248, 72)
		Me.cmdH2CompFile.Name = "cmdH2CompFile"
		Me.cmdH2CompFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdH2CompFile.Size = New System.Drawing.Size(25, 19)
		Me.cmdH2CompFile.TabIndex = 103
		Me.cmdH2CompFile.Text = "..."
		'
		'lblH2ParamFile
		'
		Me.lblH2ParamFile.BackColor = System.Drawing.SystemColors.Control
		Me.lblH2ParamFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblH2ParamFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblH2ParamFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblH2ParamFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblH2ParamFile.Location = New System.Drawing.Point(116, 44)
		Me.lblH2ParamFile.Name = "lblH2ParamFile"
		Me.lblH2ParamFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblH2ParamFile.Size = New System.Drawing.Size(132, 20)
		Me.lblH2ParamFile.TabIndex = 110
		'
		'frmF16C
		'
		Me.frmF16C.BackColor = System.Drawing.SystemColors.Control
		Me.frmF16C.Controls.Add(Me.chkBacklash)
		Me.frmF16C.Controls.Add(Me.cmbRefDir)
		Me.frmF16C.Controls.Add(Me.lblRefDir)
		Me.frmF16C.Controls.Add(Me.txtOffsetFanucNegative)
		Me.frmF16C.Controls.Add(Me.lblOffsetNegative)
		Me.frmF16C.Controls.Add(Me.chkInterpolation)
		Me.frmF16C.Controls.Add(Me.chkBothDirection)
		Me.frmF16C.Controls.Add(Me.txtDUnitFanuc)
		Me.frmF16C.Controls.Add(Me.txtUnitFanuc)
		Me.frmF16C.Controls.Add(Me.txtIntervalFanuc)
		Me.frmF16C.Controls.Add(Me.chkUseParFanuc)
		Me.frmF16C.Controls.Add(Me.cmbFanucAx)
		Me.frmF16C.Controls.Add(Me.txtOffSetFanuc)
		Me.frmF16C.Controls.Add(Me._lblUnitmm_9)
		Me.frmF16C.Controls.Add(Me._lblUnitmm_5)
		Me.frmF16C.Controls.Add(Me._lblItem_16)
		Me.frmF16C.Controls.Add(Me._lblItem_17)
		Me.frmF16C.Controls.Add(Me._lblItem_18)
		Me.frmF16C.Controls.Add(Me._lblItem_19)
		Me.frmF16C.Controls.Add(Me._lblItem_20)
		Me.frmF16C.Controls.Add(Me._lblItem_21)
		Me.frmF16C.Controls.Add(Me.txtMagFanuc)
		Me.frmF16C.Controls.Add(Me.cmbF00Magnification)
		Me.frmF16C.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmF16C.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmF16C.Location = New System.Drawing.Point(12, 256)
		Me.frmF16C.Name = "frmF16C"
		Me.frmF16C.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmF16C.Size = New System.Drawing.Size(301, 272)
		Me.frmF16C.TabIndex = 28
		Me.frmF16C.TabStop = False
		Me.frmF16C.Text = "Parameters"
		Me.frmF16C.Visible = False
		'
		'cmbRefDir
		'
		Me.cmbRefDir.BackColor = System.Drawing.SystemColors.Window
		Me.cmbRefDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbRefDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbRefDir.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbRefDir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbRefDir.Items.AddRange(New Object() {"+", "-"})
		Me.cmbRefDir.Location = New System.Drawing.Point(200, 244)
		Me.cmbRefDir.Name = "cmbRefDir"
		Me.cmbRefDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbRefDir.Size = New System.Drawing.Size(85, 22)
		Me.cmbRefDir.TabIndex = 73
		Me.cmbRefDir.Visible = False
		'
		'lblRefDir
		'
		Me.lblRefDir.AutoSize = True
		Me.lblRefDir.BackColor = System.Drawing.Color.Transparent
		Me.lblRefDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefDir.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRefDir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblRefDir.Location = New System.Drawing.Point(12, 248)
		Me.lblRefDir.Name = "lblRefDir"
		Me.lblRefDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefDir.Size = New System.Drawing.Size(187, 16)
		Me.lblRefDir.TabIndex = 72
		Me.lblRefDir.Text = "Direction of reference position return"
		Me.lblRefDir.Visible = False
		'
		'txtOffsetFanucNegative
		'
		Me.txtOffsetFanucNegative.AcceptsReturn = True
		Me.txtOffsetFanucNegative.AutoSize = False
		Me.txtOffsetFanucNegative.BackColor = System.Drawing.SystemColors.Window
		Me.txtOffsetFanucNegative.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOffsetFanucNegative.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOffsetFanucNegative.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOffsetFanucNegative.Location = New System.Drawing.Point(200, 228)
		Me.txtOffsetFanucNegative.MaxLength = 4
		Me.txtOffsetFanucNegative.Name = "txtOffsetFanucNegative"
		Me.txtOffsetFanucNegative.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOffsetFanucNegative.Size = New System.Drawing.Size(85, 19)
		Me.txtOffsetFanucNegative.TabIndex = 19
		Me.txtOffsetFanucNegative.Text = ""
		Me.txtOffsetFanucNegative.Visible = False
		'
		'lblOffsetNegative
		'
		Me.lblOffsetNegative.AutoSize = True
		Me.lblOffsetNegative.BackColor = System.Drawing.Color.Transparent
		Me.lblOffsetNegative.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOffsetNegative.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOffsetNegative.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblOffsetNegative.Location = New System.Drawing.Point(12, 228)
		Me.lblOffsetNegative.Name = "lblOffsetNegative"
		Me.lblOffsetNegative.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOffsetNegative.Size = New System.Drawing.Size(168, 16)
		Me.lblOffsetNegative.TabIndex = 71
		Me.lblOffsetNegative.Text = "Parameter area start (- direction)"
		Me.lblOffsetNegative.Visible = False
		'
		'chkInterpolation
		'
		Me.chkInterpolation.BackColor = System.Drawing.SystemColors.Control
		Me.chkInterpolation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkInterpolation.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInterpolation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkInterpolation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkInterpolation.Location = New System.Drawing.Point(12, 188)
		Me.chkInterpolation.Name = "chkInterpolation"
		Me.chkInterpolation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInterpolation.Size = New System.Drawing.Size(272, 16)
		Me.chkInterpolation.TabIndex = 17
		Me.chkInterpolation.Text = "Interpolation between compensation points"
		Me.chkInterpolation.Visible = False
		'
		'chkBothDirection
		'
		Me.chkBothDirection.BackColor = System.Drawing.SystemColors.Control
		Me.chkBothDirection.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkBothDirection.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBothDirection.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBothDirection.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBothDirection.Location = New System.Drawing.Point(12, 208)
		Me.chkBothDirection.Name = "chkBothDirection"
		Me.chkBothDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBothDirection.Size = New System.Drawing.Size(272, 16)
		Me.chkBothDirection.TabIndex = 18
		Me.chkBothDirection.Text = "Bidirectional compensation"
		Me.chkBothDirection.Visible = False
		'
		'txtDUnitFanuc
		'
		Me.txtDUnitFanuc.AcceptsReturn = True
		Me.txtDUnitFanuc.AutoSize = False
		Me.txtDUnitFanuc.BackColor = System.Drawing.SystemColors.Window
		Me.txtDUnitFanuc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDUnitFanuc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDUnitFanuc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDUnitFanuc.Location = New System.Drawing.Point(200, 123)
		Me.txtDUnitFanuc.MaxLength = 16
		Me.txtDUnitFanuc.Name = "txtDUnitFanuc"
		Me.txtDUnitFanuc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDUnitFanuc.Size = New System.Drawing.Size(85, 19)
		Me.txtDUnitFanuc.TabIndex = 15
		Me.txtDUnitFanuc.Text = ""
		'
		'txtUnitFanuc
		'
		Me.txtUnitFanuc.AcceptsReturn = True
		Me.txtUnitFanuc.AutoSize = False
		Me.txtUnitFanuc.BackColor = System.Drawing.SystemColors.Window
		Me.txtUnitFanuc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUnitFanuc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUnitFanuc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUnitFanuc.Location = New System.Drawing.Point(200, 103)
		Me.txtUnitFanuc.MaxLength = 8
		Me.txtUnitFanuc.Name = "txtUnitFanuc"
		Me.txtUnitFanuc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUnitFanuc.Size = New System.Drawing.Size(85, 19)
		Me.txtUnitFanuc.TabIndex = 14
		Me.txtUnitFanuc.Text = ""
		'
		'txtIntervalFanuc
		'
		Me.txtIntervalFanuc.AcceptsReturn = True
		Me.txtIntervalFanuc.AutoSize = False
		Me.txtIntervalFanuc.BackColor = System.Drawing.SystemColors.Window
		Me.txtIntervalFanuc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIntervalFanuc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtIntervalFanuc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIntervalFanuc.Location = New System.Drawing.Point(200, 63)
		Me.txtIntervalFanuc.MaxLength = 12
		Me.txtIntervalFanuc.Name = "txtIntervalFanuc"
		Me.txtIntervalFanuc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIntervalFanuc.Size = New System.Drawing.Size(85, 19)
		Me.txtIntervalFanuc.TabIndex = 12
		Me.txtIntervalFanuc.Text = ""
		'
		'chkUseParFanuc
		'
		Me.chkUseParFanuc.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseParFanuc.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkUseParFanuc.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseParFanuc.Enabled = False
		Me.chkUseParFanuc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseParFanuc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseParFanuc.Location = New System.Drawing.Point(12, 148)
		Me.chkUseParFanuc.Name = "chkUseParFanuc"
		Me.chkUseParFanuc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseParFanuc.Size = New System.Drawing.Size(272, 16)
		Me.chkUseParFanuc.TabIndex = 16
		Me.chkUseParFanuc.Text = "Add to existing pitch compensation"
		'
		'cmbFanucAx
		'
		Me.cmbFanucAx.BackColor = System.Drawing.SystemColors.Window
		Me.cmbFanucAx.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbFanucAx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFanucAx.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbFanucAx.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbFanucAx.Location = New System.Drawing.Point(200, 20)
		Me.cmbFanucAx.Name = "cmbFanucAx"
		Me.cmbFanucAx.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbFanucAx.Size = New System.Drawing.Size(85, 22)
		Me.cmbFanucAx.TabIndex = 10
		'
		'txtOffSetFanuc
		'
		Me.txtOffSetFanuc.AcceptsReturn = True
		Me.txtOffSetFanuc.AutoSize = False
		Me.txtOffSetFanuc.BackColor = System.Drawing.SystemColors.Window
		Me.txtOffSetFanuc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOffSetFanuc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOffSetFanuc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOffSetFanuc.Location = New System.Drawing.Point(200, 43)
		Me.txtOffSetFanuc.MaxLength = 4
		Me.txtOffSetFanuc.Name = "txtOffSetFanuc"
		Me.txtOffSetFanuc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOffSetFanuc.Size = New System.Drawing.Size(85, 19)
		Me.txtOffSetFanuc.TabIndex = 11
		Me.txtOffSetFanuc.Text = ""
		'
		'_lblUnitmm_9
		'
		Me._lblUnitmm_9.AutoSize = True
		Me._lblUnitmm_9.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_9, CType(9, Short))
		Me._lblUnitmm_9.Location = New System.Drawing.Point(164, 107)
		Me._lblUnitmm_9.Name = "_lblUnitmm_9"
		Me._lblUnitmm_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_9.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_9.TabIndex = 66
		Me._lblUnitmm_9.Text = "(mm)"
		Me._lblUnitmm_9.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblUnitmm_5
		'
		Me._lblUnitmm_5.AutoSize = True
		Me._lblUnitmm_5.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_5, CType(5, Short))
		Me._lblUnitmm_5.Location = New System.Drawing.Point(164, 64)
		Me._lblUnitmm_5.Name = "_lblUnitmm_5"
		Me._lblUnitmm_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_5.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_5.TabIndex = 57
		Me._lblUnitmm_5.Text = "(mm)"
		Me._lblUnitmm_5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblItem_16
		'
		Me._lblItem_16.AutoSize = True
		Me._lblItem_16.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_16, CType(16, Short))
		Me._lblItem_16.Location = New System.Drawing.Point(12, 64)
		Me._lblItem_16.Name = "_lblItem_16"
		Me._lblItem_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_16.Size = New System.Drawing.Size(117, 16)
		Me._lblItem_16.TabIndex = 36
		Me._lblItem_16.Text = "Compensation interval"
		'
		'_lblItem_17
		'
		Me._lblItem_17.AutoSize = True
		Me._lblItem_17.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_17, CType(17, Short))
		Me._lblItem_17.Location = New System.Drawing.Point(12, 44)
		Me._lblItem_17.Name = "_lblItem_17"
		Me._lblItem_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_17.Size = New System.Drawing.Size(108, 16)
		Me._lblItem_17.TabIndex = 35
		Me._lblItem_17.Text = "Parameter area start"
		'
		'_lblItem_18
		'
		Me._lblItem_18.AutoSize = True
		Me._lblItem_18.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_18, CType(18, Short))
		Me._lblItem_18.Location = New System.Drawing.Point(12, 23)
		Me._lblItem_18.Name = "_lblItem_18"
		Me._lblItem_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_18.Size = New System.Drawing.Size(67, 16)
		Me._lblItem_18.TabIndex = 34
		Me._lblItem_18.Text = "Axis number"
		'
		'_lblItem_19
		'
		Me._lblItem_19.AutoSize = True
		Me._lblItem_19.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_19, CType(19, Short))
		Me._lblItem_19.Location = New System.Drawing.Point(12, 86)
		Me._lblItem_19.Name = "_lblItem_19"
		Me._lblItem_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_19.Size = New System.Drawing.Size(71, 16)
		Me._lblItem_19.TabIndex = 33
		Me._lblItem_19.Text = "Magnification"
		'
		'_lblItem_20
		'
		Me._lblItem_20.AutoSize = True
		Me._lblItem_20.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_20, CType(20, Short))
		Me._lblItem_20.Location = New System.Drawing.Point(12, 107)
		Me._lblItem_20.Name = "_lblItem_20"
		Me._lblItem_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_20.Size = New System.Drawing.Size(141, 16)
		Me._lblItem_20.TabIndex = 32
		Me._lblItem_20.Text = "Machine tool increment MS"
		'
		'_lblItem_21
		'
		Me._lblItem_21.AutoSize = True
		Me._lblItem_21.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_21, CType(21, Short))
		Me._lblItem_21.Location = New System.Drawing.Point(12, 127)
		Me._lblItem_21.Name = "_lblItem_21"
		Me._lblItem_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_21.Size = New System.Drawing.Size(106, 16)
		Me._lblItem_21.TabIndex = 31
		Me._lblItem_21.Text = "Detection unit   [MS]"
		'
		'txtMagFanuc
		'
		Me.txtMagFanuc.AcceptsReturn = True
		Me.txtMagFanuc.AutoSize = False
		Me.txtMagFanuc.BackColor = System.Drawing.SystemColors.Window
		Me.txtMagFanuc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMagFanuc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMagFanuc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMagFanuc.Location = New System.Drawing.Point(200, 83)
		Me.txtMagFanuc.MaxLength = 3
		Me.txtMagFanuc.Name = "txtMagFanuc"
		Me.txtMagFanuc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMagFanuc.Size = New System.Drawing.Size(85, 19)
		Me.txtMagFanuc.TabIndex = 13
		Me.txtMagFanuc.Text = ""
		'
		'cmbF00Magnification
		'
		Me.cmbF00Magnification.BackColor = System.Drawing.SystemColors.Window
		Me.cmbF00Magnification.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbF00Magnification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbF00Magnification.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbF00Magnification.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbF00Magnification.Items.AddRange(New Object() {"1", "2", "4", "8"})
		Me.cmbF00Magnification.Location = New System.Drawing.Point(200, 82)
		Me.cmbF00Magnification.Name = "cmbF00Magnification"
		Me.cmbF00Magnification.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbF00Magnification.Size = New System.Drawing.Size(85, 22)
		Me.cmbF00Magnification.TabIndex = 67
		'
		'frmHHtnc
		'
		Me.frmHHtnc.BackColor = System.Drawing.SystemColors.Control
		Me.frmHHtnc.Controls.Add(Me.cmbHHtnc)
		Me.frmHHtnc.Controls.Add(Me.txtHHdatum)
		Me.frmHHtnc.Controls.Add(Me.cmbHHinterval)
		Me.frmHHtnc.Controls.Add(Me.txtHHcompfile)
		Me.frmHHtnc.Controls.Add(Me.txtHHconfigfile)
		Me.frmHHtnc.Controls.Add(Me._lblItem_24)
		Me.frmHHtnc.Controls.Add(Me._lblItem_26)
		Me.frmHHtnc.Controls.Add(Me._lblItem_28)
		Me.frmHHtnc.Controls.Add(Me._lblItem_29)
		Me.frmHHtnc.Controls.Add(Me._lblItem_0)
		Me.frmHHtnc.Controls.Add(Me._linDivider_3)
		Me.frmHHtnc.Controls.Add(Me._linDivider_2)
		Me.frmHHtnc.Controls.Add(Me._lblUnitmm_11)
		Me.frmHHtnc.Controls.Add(Me._lblUnitmm_10)
		Me.frmHHtnc.Controls.Add(Me.chkUseParHH)
		Me.frmHHtnc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmHHtnc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmHHtnc.Location = New System.Drawing.Point(12, 256)
		Me.frmHHtnc.Name = "frmHHtnc"
		Me.frmHHtnc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmHHtnc.Size = New System.Drawing.Size(301, 272)
		Me.frmHHtnc.TabIndex = 67
		Me.frmHHtnc.TabStop = False
		Me.frmHHtnc.Text = "Parameters"
		'
		'cmbHHtnc
		'
		Me.cmbHHtnc.BackColor = System.Drawing.SystemColors.Window
		Me.cmbHHtnc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbHHtnc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbHHtnc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbHHtnc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbHHtnc.Location = New System.Drawing.Point(200, 20)
		Me.cmbHHtnc.Name = "cmbHHtnc"
		Me.cmbHHtnc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbHHtnc.Size = New System.Drawing.Size(89, 22)
		Me.cmbHHtnc.TabIndex = 68
		'
		'txtHHdatum
		'
		Me.txtHHdatum.AcceptsReturn = True
		Me.txtHHdatum.AutoSize = False
		Me.txtHHdatum.BackColor = System.Drawing.SystemColors.Window
		Me.txtHHdatum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHHdatum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHHdatum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHHdatum.Location = New System.Drawing.Point(200, 84)
		Me.txtHHdatum.MaxLength = 12
		Me.txtHHdatum.Name = "txtHHdatum"
		Me.txtHHdatum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHHdatum.Size = New System.Drawing.Size(88, 19)
		Me.txtHHdatum.TabIndex = 70
		Me.txtHHdatum.Text = ""
		'
		'cmbHHinterval
		'
		Me.cmbHHinterval.BackColor = System.Drawing.SystemColors.Window
		Me.cmbHHinterval.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbHHinterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbHHinterval.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbHHinterval.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbHHinterval.Location = New System.Drawing.Point(200, 52)
		Me.cmbHHinterval.Name = "cmbHHinterval"
		Me.cmbHHinterval.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbHHinterval.Size = New System.Drawing.Size(89, 22)
		Me.cmbHHinterval.TabIndex = 69
		'
		'txtHHcompfile
		'
		Me.txtHHcompfile.AcceptsReturn = True
		Me.txtHHcompfile.AutoSize = False
		Me.txtHHcompfile.BackColor = System.Drawing.SystemColors.Window
		Me.txtHHcompfile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHHcompfile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHHcompfile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHHcompfile.Location = New System.Drawing.Point(144, 140)
		Me.txtHHcompfile.MaxLength = 0
		Me.txtHHcompfile.Name = "txtHHcompfile"
		Me.txtHHcompfile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHHcompfile.Size = New System.Drawing.Size(144, 19)
		Me.txtHHcompfile.TabIndex = 72
		Me.txtHHcompfile.Text = "1comp.com"
		'
		'txtHHconfigfile
		'
		Me.txtHHconfigfile.AcceptsReturn = True
		Me.txtHHconfigfile.AutoSize = False
		Me.txtHHconfigfile.BackColor = System.Drawing.SystemColors.Window
		Me.txtHHconfigfile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHHconfigfile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHHconfigfile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHHconfigfile.Location = New System.Drawing.Point(144, 112)
		Me.txtHHconfigfile.MaxLength = 0
		Me.txtHHconfigfile.Name = "txtHHconfigfile"
		Me.txtHHconfigfile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHHconfigfile.Size = New System.Drawing.Size(144, 19)
		Me.txtHHconfigfile.TabIndex = 71
		Me.txtHHconfigfile.Text = "comp.cma"
		'
		'_lblItem_24
		'
		Me._lblItem_24.AutoSize = True
		Me._lblItem_24.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_24.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_24, CType(24, Short))
		Me._lblItem_24.Location = New System.Drawing.Point(12, 56)
		Me._lblItem_24.Name = "_lblItem_24"
		Me._lblItem_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_24.Size = New System.Drawing.Size(117, 16)
		Me._lblItem_24.TabIndex = 124
		Me._lblItem_24.Text = "Compensation interval"
		'
		'_lblItem_26
		'
		Me._lblItem_26.AutoSize = True
		Me._lblItem_26.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_26.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_26, CType(26, Short))
		Me._lblItem_26.Location = New System.Drawing.Point(12, 24)
		Me._lblItem_26.Name = "_lblItem_26"
		Me._lblItem_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_26.Size = New System.Drawing.Size(67, 16)
		Me._lblItem_26.TabIndex = 123
		Me._lblItem_26.Text = "Axis number"
		'
		'_lblItem_28
		'
		Me._lblItem_28.AutoSize = True
		Me._lblItem_28.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_28.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_28.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_28, CType(28, Short))
		Me._lblItem_28.Location = New System.Drawing.Point(12, 144)
		Me._lblItem_28.Name = "_lblItem_28"
		Me._lblItem_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_28.Size = New System.Drawing.Size(95, 16)
		Me._lblItem_28.TabIndex = 122
		Me._lblItem_28.Text = "Compensation file"
		'
		'_lblItem_29
		'
		Me._lblItem_29.AutoSize = True
		Me._lblItem_29.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_29.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_29.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_29, CType(29, Short))
		Me._lblItem_29.Location = New System.Drawing.Point(12, 112)
		Me._lblItem_29.Name = "_lblItem_29"
		Me._lblItem_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_29.Size = New System.Drawing.Size(89, 16)
		Me._lblItem_29.TabIndex = 121
		Me._lblItem_29.Text = "Configuration file"
		'
		'_lblItem_0
		'
		Me._lblItem_0.BackColor = System.Drawing.Color.Transparent
		Me._lblItem_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblItem_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblItem_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblItem.SetIndex(Me._lblItem_0, CType(0, Short))
		Me._lblItem_0.Location = New System.Drawing.Point(12, 84)
		Me._lblItem_0.Name = "_lblItem_0"
		Me._lblItem_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblItem_0.Size = New System.Drawing.Size(149, 17)
		Me._lblItem_0.TabIndex = 120
		Me._lblItem_0.Text = "Distance from ref. point"
		'
		'_linDivider_3
		'
		Me._linDivider_3.BackColor = System.Drawing.SystemColors.WindowText
		Me.linDivider.SetIndex(Me._linDivider_3, CType(3, Short))
		Me._linDivider_3.Location = New System.Drawing.Point(24, 180)
		Me._linDivider_3.Name = "_linDivider_3"
		Me._linDivider_3.Size = New System.Drawing.Size(16, 1)
		Me._linDivider_3.TabIndex = 125
		'
		'_linDivider_2
		'
		Me._linDivider_2.BackColor = System.Drawing.SystemColors.WindowText
		Me.linDivider.SetIndex(Me._linDivider_2, CType(2, Short))
		Me._linDivider_2.Location = New System.Drawing.Point(24, 164)
		Me._linDivider_2.Name = "_linDivider_2"
		Me._linDivider_2.Size = New System.Drawing.Size(1, 16)
		Me._linDivider_2.TabIndex = 126
		'
		'_lblUnitmm_11
		'
		Me._lblUnitmm_11.AutoSize = True
		Me._lblUnitmm_11.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_11, CType(11, Short))
		Me._lblUnitmm_11.Location = New System.Drawing.Point(168, 84)
		Me._lblUnitmm_11.Name = "_lblUnitmm_11"
		Me._lblUnitmm_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_11.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_11.TabIndex = 78
		Me._lblUnitmm_11.Text = "(mm)"
		Me._lblUnitmm_11.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblUnitmm_10
		'
		Me._lblUnitmm_10.AutoSize = True
		Me._lblUnitmm_10.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_10, CType(10, Short))
		Me._lblUnitmm_10.Location = New System.Drawing.Point(167, 56)
		Me._lblUnitmm_10.Name = "_lblUnitmm_10"
		Me._lblUnitmm_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_10.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_10.TabIndex = 74
		Me._lblUnitmm_10.Text = "(mm)"
		Me._lblUnitmm_10.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkUseParHH
		'
		Me.chkUseParHH.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseParHH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkUseParHH.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseParHH.Enabled = False
		Me.chkUseParHH.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseParHH.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseParHH.Location = New System.Drawing.Point(40, 172)
		Me.chkUseParHH.Name = "chkUseParHH"
		Me.chkUseParHH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseParHH.Size = New System.Drawing.Size(240, 21)
		Me.chkUseParHH.TabIndex = 73
		Me.chkUseParHH.Text = "Add to existing pitch compensation"
		'
		'frm840D
		'
		Me.frm840D.BackColor = System.Drawing.SystemColors.Control
		Me.frm840D.Controls.Add(Me._lblUnitmm840DModulo)
		Me.frm840D.Controls.Add(Me.chkAccumulative840D)
		Me.frm840D.Controls.Add(Me.txtModuloLength840D)
		Me.frm840D.Controls.Add(Me.lblModuloLength840D)
		Me.frm840D.Controls.Add(Me.chkModulo840D)
		Me.frm840D.Controls.Add(Me.txtAccuracy840D)
		Me.frm840D.Controls.Add(Me.txtInterval840D)
		Me.frm840D.Controls.Add(Me.txtAxName840D)
		Me.frm840D.Controls.Add(Me.txtEncoder840D)
		Me.frm840D.Controls.Add(Me._lblUnitmm_4)
		Me.frm840D.Controls.Add(Me._Label1_23)
		Me.frm840D.Controls.Add(Me._lblUnitmm_8)
		Me.frm840D.Controls.Add(Me._Label1_1)
		Me.frm840D.Controls.Add(Me._Label1_14)
		Me.frm840D.Controls.Add(Me._Label1_6)
		Me.frm840D.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frm840D.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm840D.Location = New System.Drawing.Point(12, 256)
		Me.frm840D.Name = "frm840D"
		Me.frm840D.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm840D.Size = New System.Drawing.Size(301, 272)
		Me.frm840D.TabIndex = 30
		Me.frm840D.TabStop = False
		Me.frm840D.Text = "Parameters"
		Me.frm840D.Visible = False
		'
		'_lblUnitmm840DModulo
		'
		Me._lblUnitmm840DModulo.AutoSize = True
		Me._lblUnitmm840DModulo.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm840DModulo.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm840DModulo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm840DModulo.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblUnitmm840DModulo.Location = New System.Drawing.Point(172, 213)
		Me._lblUnitmm840DModulo.Name = "_lblUnitmm840DModulo"
		Me._lblUnitmm840DModulo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm840DModulo.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm840DModulo.TabIndex = 70
		Me._lblUnitmm840DModulo.Text = "(mm)"
		Me._lblUnitmm840DModulo.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblUnitmm840DModulo.Visible = False
		'
		'chkAccumulative840D
		'
		Me.chkAccumulative840D.BackColor = System.Drawing.SystemColors.Control
		Me.chkAccumulative840D.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkAccumulative840D.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAccumulative840D.Enabled = False
		Me.chkAccumulative840D.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAccumulative840D.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAccumulative840D.Location = New System.Drawing.Point(12, 140)
		Me.chkAccumulative840D.Name = "chkAccumulative840D"
		Me.chkAccumulative840D.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAccumulative840D.Size = New System.Drawing.Size(276, 25)
		Me.chkAccumulative840D.TabIndex = 11
		Me.chkAccumulative840D.Text = "Add to existing pitch compensation"
		'
		'txtModuloLength840D
		'
		Me.txtModuloLength840D.AcceptsReturn = True
		Me.txtModuloLength840D.AutoSize = False
		Me.txtModuloLength840D.BackColor = System.Drawing.SystemColors.Window
		Me.txtModuloLength840D.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtModuloLength840D.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtModuloLength840D.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModuloLength840D.Location = New System.Drawing.Point(203, 212)
		Me.txtModuloLength840D.MaxLength = 20
		Me.txtModuloLength840D.Name = "txtModuloLength840D"
		Me.txtModuloLength840D.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtModuloLength840D.Size = New System.Drawing.Size(85, 19)
		Me.txtModuloLength840D.TabIndex = 13
		Me.txtModuloLength840D.Text = ""
		Me.txtModuloLength840D.Visible = False
		'
		'lblModuloLength840D
		'
		Me.lblModuloLength840D.AutoSize = True
		Me.lblModuloLength840D.BackColor = System.Drawing.Color.Transparent
		Me.lblModuloLength840D.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblModuloLength840D.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblModuloLength840D.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblModuloLength840D.Location = New System.Drawing.Point(32, 213)
		Me.lblModuloLength840D.Name = "lblModuloLength840D"
		Me.lblModuloLength840D.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblModuloLength840D.Size = New System.Drawing.Size(75, 16)
		Me.lblModuloLength840D.TabIndex = 69
		Me.lblModuloLength840D.Text = "Modulo length"
		Me.lblModuloLength840D.Visible = False
		'
		'chkModulo840D
		'
		Me.chkModulo840D.BackColor = System.Drawing.SystemColors.Control
		Me.chkModulo840D.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkModulo840D.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkModulo840D.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkModulo840D.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModulo840D.Location = New System.Drawing.Point(12, 176)
		Me.chkModulo840D.Name = "chkModulo840D"
		Me.chkModulo840D.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkModulo840D.Size = New System.Drawing.Size(276, 25)
		Me.chkModulo840D.TabIndex = 12
		Me.chkModulo840D.Text = "Modulo axis compensation"
		'
		'txtAccuracy840D
		'
		Me.txtAccuracy840D.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAccuracy840D.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAccuracy840D.Location = New System.Drawing.Point(200, 108)
		Me.txtAccuracy840D.MaxLength = 8
		Me.txtAccuracy840D.Name = "txtAccuracy840D"
		Me.txtAccuracy840D.Size = New System.Drawing.Size(88, 20)
		Me.txtAccuracy840D.TabIndex = 10
		Me.txtAccuracy840D.Text = ""
		'
		'txtInterval840D
		'
		Me.txtInterval840D.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtInterval840D.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtInterval840D.Location = New System.Drawing.Point(200, 52)
		Me.txtInterval840D.MaxLength = 5
		Me.txtInterval840D.Name = "txtInterval840D"
		Me.txtInterval840D.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtInterval840D.Size = New System.Drawing.Size(88, 20)
		Me.txtInterval840D.TabIndex = 8
		Me.txtInterval840D.Text = ""
		'
		'txtAxName840D
		'
		Me.txtAxName840D.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAxName840D.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAxName840D.Location = New System.Drawing.Point(200, 24)
		Me.txtAxName840D.MaxLength = 12
		Me.txtAxName840D.Name = "txtAxName840D"
		Me.txtAxName840D.Size = New System.Drawing.Size(88, 20)
		Me.txtAxName840D.TabIndex = 7
		Me.txtAxName840D.Text = ""
		'
		'txtEncoder840D
		'
		Me.txtEncoder840D.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEncoder840D.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEncoder840D.Location = New System.Drawing.Point(200, 80)
		Me.txtEncoder840D.MaxLength = 2
		Me.txtEncoder840D.Name = "txtEncoder840D"
		Me.txtEncoder840D.Size = New System.Drawing.Size(88, 20)
		Me.txtEncoder840D.TabIndex = 9
		Me.txtEncoder840D.Text = ""
		'
		'_lblUnitmm_4
		'
		Me._lblUnitmm_4.AutoSize = True
		Me._lblUnitmm_4.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_4, CType(4, Short))
		Me._lblUnitmm_4.Location = New System.Drawing.Point(167, 56)
		Me._lblUnitmm_4.Name = "_lblUnitmm_4"
		Me._lblUnitmm_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_4.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_4.TabIndex = 65
		Me._lblUnitmm_4.Text = "(mm)"
		Me._lblUnitmm_4.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_Label1_23
		'
		Me._Label1_23.AutoSize = True
		Me._Label1_23.BackColor = System.Drawing.Color.Transparent
		Me._Label1_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.SetIndex(Me._Label1_23, CType(23, Short))
		Me._Label1_23.Location = New System.Drawing.Point(12, 112)
		Me._Label1_23.Name = "_Label1_23"
		Me._Label1_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_23.Size = New System.Drawing.Size(112, 16)
		Me._Label1_23.TabIndex = 64
		Me._Label1_23.Text = "System unit accuracy"
		'
		'_lblUnitmm_8
		'
		Me._lblUnitmm_8.AutoSize = True
		Me._lblUnitmm_8.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_8, CType(8, Short))
		Me._lblUnitmm_8.Location = New System.Drawing.Point(164, 112)
		Me._lblUnitmm_8.Name = "_lblUnitmm_8"
		Me._lblUnitmm_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_8.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_8.TabIndex = 63
		Me._lblUnitmm_8.Text = "(mm)"
		Me._lblUnitmm_8.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_Label1_1
		'
		Me._Label1_1.AutoSize = True
		Me._Label1_1.BackColor = System.Drawing.Color.Transparent
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
		Me._Label1_1.Location = New System.Drawing.Point(12, 24)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(57, 16)
		Me._Label1_1.TabIndex = 39
		Me._Label1_1.Text = "Axis name"
		'
		'_Label1_14
		'
		Me._Label1_14.AutoSize = True
		Me._Label1_14.BackColor = System.Drawing.Color.Transparent
		Me._Label1_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.SetIndex(Me._Label1_14, CType(14, Short))
		Me._Label1_14.Location = New System.Drawing.Point(12, 56)
		Me._Label1_14.Name = "_Label1_14"
		Me._Label1_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_14.Size = New System.Drawing.Size(117, 16)
		Me._Label1_14.TabIndex = 38
		Me._Label1_14.Text = "Compensation interval"
		'
		'_Label1_6
		'
		Me._Label1_6.AutoSize = True
		Me._Label1_6.BackColor = System.Drawing.Color.Transparent
		Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.SetIndex(Me._Label1_6, CType(6, Short))
		Me._Label1_6.Location = New System.Drawing.Point(12, 84)
		Me._Label1_6.Name = "_Label1_6"
		Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_6.Size = New System.Drawing.Size(88, 16)
		Me._Label1_6.TabIndex = 37
		Me._Label1_6.Text = "Encoder number"
		'
		'frm8xx
		'
		Me.frm8xx.BackColor = System.Drawing.SystemColors.Control
		Me.frm8xx.Controls.Add(Me.txtCompResol)
		Me.frm8xx.Controls.Add(Me.txtCompAccr)
		Me.frm8xx.Controls.Add(Me.chk2DMeasure)
		Me.frm8xx.Controls.Add(Me.txtAxNum)
		Me.frm8xx.Controls.Add(Me.txtCompParam1)
		Me.frm8xx.Controls.Add(Me._lblUnitmm_6)
		Me.frm8xx.Controls.Add(Me._Label1_22)
		Me.frm8xx.Controls.Add(Me._Label1_3)
		Me.frm8xx.Controls.Add(Me._Label1_0)
		Me.frm8xx.Controls.Add(Me._Label1_4)
		Me.frm8xx.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frm8xx.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm8xx.Location = New System.Drawing.Point(12, 256)
		Me.frm8xx.Name = "frm8xx"
		Me.frm8xx.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm8xx.Size = New System.Drawing.Size(301, 272)
		Me.frm8xx.TabIndex = 29
		Me.frm8xx.TabStop = False
		Me.frm8xx.Text = "Parameters"
		Me.frm8xx.Visible = False
		'
		'txtCompResol
		'
		Me.txtCompResol.AcceptsReturn = True
		Me.txtCompResol.AutoSize = False
		Me.txtCompResol.BackColor = System.Drawing.SystemColors.Window
		Me.txtCompResol.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCompResol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCompResol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCompResol.Location = New System.Drawing.Point(200, 132)
		Me.txtCompResol.MaxLength = 8
		Me.txtCompResol.Name = "txtCompResol"
		Me.txtCompResol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCompResol.Size = New System.Drawing.Size(88, 19)
		Me.txtCompResol.TabIndex = 58
		Me.txtCompResol.Text = ""
		'
		'txtCompAccr
		'
		Me.txtCompAccr.AcceptsReturn = True
		Me.txtCompAccr.AutoSize = False
		Me.txtCompAccr.BackColor = System.Drawing.SystemColors.Window
		Me.txtCompAccr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCompAccr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCompAccr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCompAccr.Location = New System.Drawing.Point(200, 76)
		Me.txtCompAccr.MaxLength = 4
		Me.txtCompAccr.Name = "txtCompAccr"
		Me.txtCompAccr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCompAccr.Size = New System.Drawing.Size(88, 19)
		Me.txtCompAccr.TabIndex = 6
		Me.txtCompAccr.Text = ""
		'
		'chk2DMeasure
		'
		Me.chk2DMeasure.BackColor = System.Drawing.SystemColors.Control
		Me.chk2DMeasure.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chk2DMeasure.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk2DMeasure.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk2DMeasure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk2DMeasure.Location = New System.Drawing.Point(12, 104)
		Me.chk2DMeasure.Name = "chk2DMeasure"
		Me.chk2DMeasure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk2DMeasure.Size = New System.Drawing.Size(273, 17)
		Me.chk2DMeasure.TabIndex = 51
		Me.chk2DMeasure.Text = "2D compensation"
		'
		'txtAxNum
		'
		Me.txtAxNum.AcceptsReturn = True
		Me.txtAxNum.AutoSize = False
		Me.txtAxNum.BackColor = System.Drawing.SystemColors.Window
		Me.txtAxNum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAxNum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAxNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxNum.Location = New System.Drawing.Point(200, 21)
		Me.txtAxNum.MaxLength = 1
		Me.txtAxNum.Name = "txtAxNum"
		Me.txtAxNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAxNum.Size = New System.Drawing.Size(88, 19)
		Me.txtAxNum.TabIndex = 4
		Me.txtAxNum.Text = ""
		'
		'txtCompParam1
		'
		Me.txtCompParam1.AcceptsReturn = True
		Me.txtCompParam1.AutoSize = False
		Me.txtCompParam1.BackColor = System.Drawing.SystemColors.Window
		Me.txtCompParam1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCompParam1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCompParam1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCompParam1.Location = New System.Drawing.Point(200, 48)
		Me.txtCompParam1.MaxLength = 4
		Me.txtCompParam1.Name = "txtCompParam1"
		Me.txtCompParam1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCompParam1.Size = New System.Drawing.Size(88, 19)
		Me.txtCompParam1.TabIndex = 5
		Me.txtCompParam1.Text = ""
		'
		'_lblUnitmm_6
		'
		Me._lblUnitmm_6.AutoSize = True
		Me._lblUnitmm_6.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmm_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmm_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmm_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitmm.SetIndex(Me._lblUnitmm_6, CType(6, Short))
		Me._lblUnitmm_6.Location = New System.Drawing.Point(167, 136)
		Me._lblUnitmm_6.Name = "_lblUnitmm_6"
		Me._lblUnitmm_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmm_6.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmm_6.TabIndex = 60
		Me._lblUnitmm_6.Text = "(mm)"
		Me._lblUnitmm_6.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_Label1_22
		'
		Me._Label1_22.BackColor = System.Drawing.Color.Transparent
		Me._Label1_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.SetIndex(Me._Label1_22, CType(22, Short))
		Me._Label1_22.Location = New System.Drawing.Point(12, 136)
		Me._Label1_22.Name = "_Label1_22"
		Me._Label1_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_22.Size = New System.Drawing.Size(157, 13)
		Me._Label1_22.TabIndex = 59
		Me._Label1_22.Text = "Measuring system unit - MS"
		'
		'_Label1_3
		'
		Me._Label1_3.AutoSize = True
		Me._Label1_3.BackColor = System.Drawing.Color.Transparent
		Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
		Me._Label1_3.Location = New System.Drawing.Point(12, 80)
		Me._Label1_3.Name = "_Label1_3"
		Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_3.Size = New System.Drawing.Size(159, 16)
		Me._Label1_3.TabIndex = 42
		Me._Label1_3.Text = "Compensation accuracy - [MS]"
		'
		'_Label1_0
		'
		Me._Label1_0.AutoSize = True
		Me._Label1_0.BackColor = System.Drawing.Color.Transparent
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
		Me._Label1_0.Location = New System.Drawing.Point(12, 24)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(94, 16)
		Me._Label1_0.TabIndex = 41
		Me._Label1_0.Text = "Axis number (1-9)"
		'
		'_Label1_4
		'
		Me._Label1_4.AutoSize = True
		Me._Label1_4.BackColor = System.Drawing.Color.Transparent
		Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.SetIndex(Me._Label1_4, CType(4, Short))
		Me._Label1_4.Location = New System.Drawing.Point(12, 52)
		Me._Label1_4.Name = "_Label1_4"
		Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_4.Size = New System.Drawing.Size(131, 16)
		Me._Label1_4.TabIndex = 40
		Me._Label1_4.Text = "Parameter address offset"
		'
		'_imgArrow_1
		'
		Me._imgArrow_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._imgArrow_1.Image = CType(resources.GetObject("_imgArrow_1.Image"), System.Drawing.Image)
		Me.imgArrow.SetIndex(Me._imgArrow_1, CType(1, Short))
		Me._imgArrow_1.Location = New System.Drawing.Point(316, 264)
		Me._imgArrow_1.Name = "_imgArrow_1"
		Me._imgArrow_1.Size = New System.Drawing.Size(32, 32)
		Me._imgArrow_1.TabIndex = 92
		Me._imgArrow_1.TabStop = False
		Me._imgArrow_1.Visible = False
		'
		'_imgArrow_0
		'
		Me._imgArrow_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._imgArrow_0.Image = CType(resources.GetObject("_imgArrow_0.Image"), System.Drawing.Image)
		Me.imgArrow.SetIndex(Me._imgArrow_0, CType(0, Short))
		Me._imgArrow_0.Location = New System.Drawing.Point(316, 264)
		Me._imgArrow_0.Name = "_imgArrow_0"
		Me._imgArrow_0.Size = New System.Drawing.Size(32, 32)
		Me._imgArrow_0.TabIndex = 93
		Me._imgArrow_0.TabStop = False
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mUnits, Me.mCommunication, Me.mnuHelp})
		'
		'mnuFile
		'
		Me.mnuFile.Index = 0
		Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileOpen, Me.mParameters, Me.mnuFileComp, Me.mnuFileCalc, Me.mnuFileSave, Me.mnuFileSep2, Me.mLanguage, Me.mnuFileSep1, Me.mnuFileExit})
		Me.mnuFile.Text = "&File"
		'
		'mnuFileOpen
		'
		Me.mnuFileOpen.Index = 0
		Me.mnuFileOpen.Text = "&Open Measurement File..."
		'
		'mParameters
		'
		Me.mParameters.Enabled = False
		Me.mParameters.Index = 1
		Me.mParameters.Text = "&Read Parameters from File..."
		'
		'mnuFileComp
		'
		Me.mnuFileComp.Enabled = False
		Me.mnuFileComp.Index = 2
		Me.mnuFileComp.Text = "Read &Compensation Table from File ..."
		'
		'mnuFileCalc
		'
		Me.mnuFileCalc.Enabled = False
		Me.mnuFileCalc.Index = 3
		Me.mnuFileCalc.Text = "&Calculate Compensation File"
		'
		'mnuFileSave
		'
		Me.mnuFileSave.Enabled = False
		Me.mnuFileSave.Index = 4
		Me.mnuFileSave.Text = "&Save..."
		'
		'mnuFileSep2
		'
		Me.mnuFileSep2.Index = 5
		Me.mnuFileSep2.Text = "-"
		'
		'mLanguage
		'
		Me.mLanguage.Index = 6
		Me.mLanguage.Text = "&Language..."
		'
		'mnuFileSep1
		'
		Me.mnuFileSep1.Index = 7
		Me.mnuFileSep1.Text = "-"
		'
		'mnuFileExit
		'
		Me.mnuFileExit.Index = 8
		Me.mnuFileExit.Text = "&Exit"
		'
		'mUnits
		'
		Me.mUnits.Index = 1
		Me.mUnits.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mSelectmm, Me.mSelectInch, Me.mnuFileSep3, Me.mTomm, Me.mToInch})
		Me.mUnits.Text = "&Units"
		'
		'mSelectmm
		'
		Me.mSelectmm.Checked = True
		Me.mSelectmm.Index = 0
		Me.mSelectmm.Text = "Select Unit mm"
		'
		'mSelectInch
		'
		Me.mSelectInch.Index = 1
		Me.mSelectInch.Text = "Select Unit Inch"
		'
		'mnuFileSep3
		'
		Me.mnuFileSep3.Index = 2
		Me.mnuFileSep3.Text = "-"
		'
		'mTomm
		'
		Me.mTomm.Enabled = False
		Me.mTomm.Index = 3
		Me.mTomm.Text = "Convert Measurement to &mm"
		'
		'mToInch
		'
		Me.mToInch.Enabled = False
		Me.mToInch.Index = 4
		Me.mToInch.Text = "Convert Measurement to &Inch"
		'
		'mCommunication
		'
		Me.mCommunication.Index = 2
		Me.mCommunication.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mSend, Me.mReceive, Me.mnuSendAuto, Me.mnuReceiveAuto})
		Me.mCommunication.Text = "&Communication"
		'
		'mSend
		'
		Me.mSend.Index = 0
		Me.mSend.Text = "&Send File to Controller Manually ..."
		'
		'mReceive
		'
		Me.mReceive.Index = 1
		Me.mReceive.Text = "&Receive File from Controller Manually ..."
		'
		'mnuSendAuto
		'
		Me.mnuSendAuto.Index = 2
		Me.mnuSendAuto.Text = "Se&nd File to Controller Automatically ..."
		'
		'mnuReceiveAuto
		'
		Me.mnuReceiveAuto.Index = 3
		Me.mnuReceiveAuto.Text = "Re&ceive File from Controller Automatically ..."
		'
		'mnuHelp
		'
		Me.mnuHelp.Index = 3
		Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpContents, Me.mnuHelpAbout, Me.mnuRegInfo, Me.mnuRegister})
		Me.mnuHelp.Text = "&Help"
		'
		'mnuHelpContents
		'
		Me.mnuHelpContents.Index = 0
		Me.mnuHelpContents.Text = "&Contents"
		'
		'mnuHelpAbout
		'
		Me.mnuHelpAbout.Index = 1
		Me.mnuHelpAbout.Text = "&About..."
		'
		'mnuRegInfo
		'
		Me.mnuRegInfo.Index = 2
		Me.mnuRegInfo.Text = "Send Registration &Info ..."
		'
		'mnuRegister
		'
		Me.mnuRegister.Index = 3
		Me.mnuRegister.Text = "Input Registration &Key ..."
		'
		'imgList
		'
		Me.imgList.Enabled = True
		Me.imgList.Location = New System.Drawing.Point(492, 4)
		Me.imgList.Name = "imgList"
		Me.imgList.OcxState = CType(resources.GetObject("imgList.OcxState"), System.Windows.Forms.AxHost.State)
		Me.imgList.Size = New System.Drawing.Size(38, 38)
		Me.imgList.TabIndex = 94
		'
		'tlbMain
		'
		Me.tlbMain.Controls.Add(Me.frmLicense)
		Me.tlbMain.Dock = System.Windows.Forms.DockStyle.Top
		Me.tlbMain.Location = New System.Drawing.Point(0, 0)
		Me.tlbMain.Name = "tlbMain"
		Me.tlbMain.OcxState = CType(resources.GetObject("tlbMain.OcxState"), System.Windows.Forms.AxHost.State)
		Me.tlbMain.Size = New System.Drawing.Size(769, 40)
		Me.tlbMain.TabIndex = 95
		Me.tlbMain.Buttons.Add(, "OPEN_FILE", "Open").ToolTipText = "Open measurement file"
		Me.tlbMain.Buttons.Add(, "READ_FILE", "Param").ToolTipText = "Read machine parameters"
		Me.tlbMain.Buttons.Add(, "CALCULATE", "Calc").ToolTipText = "Calculate compensation"
		Me.tlbMain.Buttons.Add(, "SAVE", "Save").ToolTipText = "Save compensation"
		Me.tlbMain.Buttons.Add(, "SEND_RS", "Send").ToolTipText = "Send file RS232"
		Me.tlbMain.Buttons.Add(, "RECEIVE_RS", "Recv").ToolTipText = "Receive file RS232"
		Me.tlbMain.Buttons.Add(, "AUTOSEND", "ASend").ToolTipText = "Automatic send"
		Me.tlbMain.Buttons.Add(, "AUTORECEIVE", "ARecv").ToolTipText = "Automatic receive"
		Me.tlbMain.Buttons.Add(, "EXIT", "Exit").ToolTipText = "Exit"
		'
		'frmLicense
		'
		Me.frmLicense.BackColor = System.Drawing.SystemColors.Control
		Me.frmLicense.Controls.Add(Me.lblLicenseTo)
		Me.frmLicense.Cursor = System.Windows.Forms.Cursors.Default
		Me.frmLicense.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmLicense.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmLicense.Location = New System.Drawing.Point(440, 0)
		Me.frmLicense.Name = "frmLicense"
		Me.frmLicense.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmLicense.Size = New System.Drawing.Size(317, 33)
		Me.frmLicense.TabIndex = 76
		'
		'lblLicenseTo
		'
		Me.lblLicenseTo.BackColor = System.Drawing.Color.Transparent
		Me.lblLicenseTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLicenseTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLicenseTo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLicenseTo.Location = New System.Drawing.Point(8, 8)
		Me.lblLicenseTo.Name = "lblLicenseTo"
		Me.lblLicenseTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLicenseTo.Size = New System.Drawing.Size(304, 17)
		Me.lblLicenseTo.TabIndex = 77
		Me.lblLicenseTo.Text = "Demo"
		'
		'frmBeckhoff
		'
		Me.frmBeckhoff.BackColor = System.Drawing.SystemColors.Control
		Me.frmBeckhoff.Controls.Add(Me._lblUnitmmBeckhoffModulo)
		Me.frmBeckhoff.Controls.Add(Me.txtBeckhoffModuloLength)
		Me.frmBeckhoff.Controls.Add(Me.lblBeckhoffModuloLength)
		Me.frmBeckhoff.Controls.Add(Me.chkBeckhoffModulo)
		Me.frmBeckhoff.Controls.Add(Me.txtBeckhoffAxisName)
		Me.frmBeckhoff.Controls.Add(Me.Label8)
		Me.frmBeckhoff.Controls.Add(Me.chkBeckhoffAccumulative)
		Me.frmBeckhoff.Controls.Add(Me.cmbBeckhoffAxis)
		Me.frmBeckhoff.Controls.Add(Me.Label14)
		Me.frmBeckhoff.Controls.Add(Me.chkBeckhoffBidirectional)
		Me.frmBeckhoff.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmBeckhoff.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmBeckhoff.Location = New System.Drawing.Point(12, 256)
		Me.frmBeckhoff.Name = "frmBeckhoff"
		Me.frmBeckhoff.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmBeckhoff.Size = New System.Drawing.Size(301, 272)
		Me.frmBeckhoff.TabIndex = 96
		Me.frmBeckhoff.TabStop = False
		Me.frmBeckhoff.Text = "Parameters"
		Me.frmBeckhoff.Visible = False
		'
		'_lblUnitmmBeckhoffModulo
		'
		Me._lblUnitmmBeckhoffModulo.AutoSize = True
		Me._lblUnitmmBeckhoffModulo.BackColor = System.Drawing.Color.Transparent
		Me._lblUnitmmBeckhoffModulo.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitmmBeckhoffModulo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUnitmmBeckhoffModulo.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblUnitmmBeckhoffModulo.Location = New System.Drawing.Point(170, 242)
		Me._lblUnitmmBeckhoffModulo.Name = "_lblUnitmmBeckhoffModulo"
		Me._lblUnitmmBeckhoffModulo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitmmBeckhoffModulo.Size = New System.Drawing.Size(31, 16)
		Me._lblUnitmmBeckhoffModulo.TabIndex = 63
		Me._lblUnitmmBeckhoffModulo.Text = "(mm)"
		Me._lblUnitmmBeckhoffModulo.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblUnitmmBeckhoffModulo.Visible = False
		'
		'txtBeckhoffModuloLength
		'
		Me.txtBeckhoffModuloLength.AcceptsReturn = True
		Me.txtBeckhoffModuloLength.AutoSize = False
		Me.txtBeckhoffModuloLength.BackColor = System.Drawing.SystemColors.Window
		Me.txtBeckhoffModuloLength.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBeckhoffModuloLength.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBeckhoffModuloLength.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBeckhoffModuloLength.Location = New System.Drawing.Point(202, 240)
		Me.txtBeckhoffModuloLength.MaxLength = 20
		Me.txtBeckhoffModuloLength.Name = "txtBeckhoffModuloLength"
		Me.txtBeckhoffModuloLength.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBeckhoffModuloLength.Size = New System.Drawing.Size(85, 19)
		Me.txtBeckhoffModuloLength.TabIndex = 15
		Me.txtBeckhoffModuloLength.Text = ""
		Me.txtBeckhoffModuloLength.Visible = False
		'
		'lblBeckhoffModuloLength
		'
		Me.lblBeckhoffModuloLength.AutoSize = True
		Me.lblBeckhoffModuloLength.BackColor = System.Drawing.Color.Transparent
		Me.lblBeckhoffModuloLength.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBeckhoffModuloLength.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBeckhoffModuloLength.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblBeckhoffModuloLength.Location = New System.Drawing.Point(36, 242)
		Me.lblBeckhoffModuloLength.Name = "lblBeckhoffModuloLength"
		Me.lblBeckhoffModuloLength.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBeckhoffModuloLength.Size = New System.Drawing.Size(75, 16)
		Me.lblBeckhoffModuloLength.TabIndex = 62
		Me.lblBeckhoffModuloLength.Text = "Modulo length"
		Me.lblBeckhoffModuloLength.Visible = False
		'
		'chkBeckhoffModulo
		'
		Me.chkBeckhoffModulo.BackColor = System.Drawing.SystemColors.Control
		Me.chkBeckhoffModulo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkBeckhoffModulo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBeckhoffModulo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBeckhoffModulo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBeckhoffModulo.Location = New System.Drawing.Point(14, 200)
		Me.chkBeckhoffModulo.Name = "chkBeckhoffModulo"
		Me.chkBeckhoffModulo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBeckhoffModulo.Size = New System.Drawing.Size(272, 25)
		Me.chkBeckhoffModulo.TabIndex = 14
		Me.chkBeckhoffModulo.Text = "Modulo axis compensation"
		'
		'txtBeckhoffAxisName
		'
		Me.txtBeckhoffAxisName.AcceptsReturn = True
		Me.txtBeckhoffAxisName.AutoSize = False
		Me.txtBeckhoffAxisName.BackColor = System.Drawing.SystemColors.Window
		Me.txtBeckhoffAxisName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBeckhoffAxisName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBeckhoffAxisName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBeckhoffAxisName.Location = New System.Drawing.Point(202, 74)
		Me.txtBeckhoffAxisName.MaxLength = 4
		Me.txtBeckhoffAxisName.Name = "txtBeckhoffAxisName"
		Me.txtBeckhoffAxisName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBeckhoffAxisName.Size = New System.Drawing.Size(85, 19)
		Me.txtBeckhoffAxisName.TabIndex = 11
		Me.txtBeckhoffAxisName.Text = ""
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.Color.Transparent
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label8.Location = New System.Drawing.Point(14, 76)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(57, 16)
		Me.Label8.TabIndex = 59
		Me.Label8.Text = "Axis name"
		'
		'chkBeckhoffAccumulative
		'
		Me.chkBeckhoffAccumulative.BackColor = System.Drawing.SystemColors.Control
		Me.chkBeckhoffAccumulative.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkBeckhoffAccumulative.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBeckhoffAccumulative.Enabled = False
		Me.chkBeckhoffAccumulative.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBeckhoffAccumulative.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBeckhoffAccumulative.Location = New System.Drawing.Point(14, 112)
		Me.chkBeckhoffAccumulative.Name = "chkBeckhoffAccumulative"
		Me.chkBeckhoffAccumulative.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBeckhoffAccumulative.Size = New System.Drawing.Size(272, 25)
		Me.chkBeckhoffAccumulative.TabIndex = 12
		Me.chkBeckhoffAccumulative.Text = "Add to existing pitch compensation"
		'
		'cmbBeckhoffAxis
		'
		Me.cmbBeckhoffAxis.BackColor = System.Drawing.SystemColors.Window
		Me.cmbBeckhoffAxis.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbBeckhoffAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBeckhoffAxis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbBeckhoffAxis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbBeckhoffAxis.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
		Me.cmbBeckhoffAxis.Location = New System.Drawing.Point(202, 34)
		Me.cmbBeckhoffAxis.Name = "cmbBeckhoffAxis"
		Me.cmbBeckhoffAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbBeckhoffAxis.Size = New System.Drawing.Size(85, 22)
		Me.cmbBeckhoffAxis.TabIndex = 10
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.BackColor = System.Drawing.Color.Transparent
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label14.Location = New System.Drawing.Point(14, 36)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(67, 16)
		Me.Label14.TabIndex = 34
		Me.Label14.Text = "Axis number"
		'
		'chkBeckhoffBidirectional
		'
		Me.chkBeckhoffBidirectional.BackColor = System.Drawing.SystemColors.Control
		Me.chkBeckhoffBidirectional.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkBeckhoffBidirectional.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBeckhoffBidirectional.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBeckhoffBidirectional.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBeckhoffBidirectional.Location = New System.Drawing.Point(14, 156)
		Me.chkBeckhoffBidirectional.Name = "chkBeckhoffBidirectional"
		Me.chkBeckhoffBidirectional.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBeckhoffBidirectional.Size = New System.Drawing.Size(272, 25)
		Me.chkBeckhoffBidirectional.TabIndex = 13
		Me.chkBeckhoffBidirectional.Text = "Bidirectional compensation"
		'
		'chkBacklash
		'
		Me.chkBacklash.BackColor = System.Drawing.SystemColors.Control
		Me.chkBacklash.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkBacklash.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBacklash.Enabled = False
		Me.chkBacklash.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBacklash.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBacklash.Location = New System.Drawing.Point(12, 168)
		Me.chkBacklash.Name = "chkBacklash"
		Me.chkBacklash.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBacklash.Size = New System.Drawing.Size(272, 16)
		Me.chkBacklash.TabIndex = 17
		Me.chkBacklash.Text = "Backlash compensation"
		Me.chkBacklash.Visible = False
		'
		'frmMain
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(769, 540)
		Me.Controls.Add(Me.tlbMain)
		Me.Controls.Add(Me.imgList)
		Me.Controls.Add(Me.Comm1)
		Me.Controls.Add(Me.frmResults)
		Me.Controls.Add(Me.frmMeasurement)
		Me.Controls.Add(Me.frmController)
		Me.Controls.Add(Me.CMDialog1)
		Me.Controls.Add(Me._imgArrow_1)
		Me.Controls.Add(Me._imgArrow_0)
		Me.Controls.Add(Me.frmF16C)
		Me.Controls.Add(Me.frmHHtnc)
		Me.Controls.Add(Me.frm840D)
		Me.Controls.Add(Me.frm8xx)
		Me.Controls.Add(Me.frmH700)
		Me.Controls.Add(Me.frmH200)
		Me.Controls.Add(Me.frmBeckhoff)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(25, 41)
		Me.Menu = Me.MainMenu1
		Me.Name = "frmMain"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Tag = "Main"
		Me.Text = "CNC Pitch Error Compensation"
		DirectCast(Me.Comm1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frmResults.ResumeLayout(False)
		Me.frmMeasurement.ResumeLayout(False)
		Me.frmController.ResumeLayout(False)
		DirectCast(Me.CMDialog1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frmH700.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.frmH200.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.frmF16C.ResumeLayout(False)
		Me.frmHHtnc.ResumeLayout(False)
		Me.frm840D.ResumeLayout(False)
		Me.frm8xx.ResumeLayout(False)
		DirectCast(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(Me.imgArrow, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(Me.lblItem, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(Me.lblUnitmm, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(Me.linDivider, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(Me.imgList, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(Me.tlbMain, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tlbMain.ResumeLayout(False)
		Me.frmLicense.ResumeLayout(False)
		Me.frmBeckhoff.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
