<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmComm
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmComm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmFlow = New System.Windows.Forms.GroupBox()
        Me._optFlow_2 = New System.Windows.Forms.RadioButton()
        Me._optFlow_1 = New System.Windows.Forms.RadioButton()
        Me._optFlow_0 = New System.Windows.Forms.RadioButton()
        Me.frmParity = New System.Windows.Forms.GroupBox()
        Me._optParity_4 = New System.Windows.Forms.RadioButton()
        Me._optParity_3 = New System.Windows.Forms.RadioButton()
        Me._optParity_2 = New System.Windows.Forms.RadioButton()
        Me._optParity_1 = New System.Windows.Forms.RadioButton()
        Me._optParity_0 = New System.Windows.Forms.RadioButton()
        Me.frmStopbits = New System.Windows.Forms.GroupBox()
        Me._optStopbit_0 = New System.Windows.Forms.RadioButton()
        Me._optStopbit_1 = New System.Windows.Forms.RadioButton()
        Me.fmrDatabits = New System.Windows.Forms.GroupBox()
        Me._optDatabit_2 = New System.Windows.Forms.RadioButton()
        Me._optDatabit_1 = New System.Windows.Forms.RadioButton()
        Me._optDatabit_0 = New System.Windows.Forms.RadioButton()
        Me.frmBaudrate = New System.Windows.Forms.GroupBox()
        Me._optBaudrate_9 = New System.Windows.Forms.RadioButton()
        Me._optBaudrate_8 = New System.Windows.Forms.RadioButton()
        Me._optBaudrate_7 = New System.Windows.Forms.RadioButton()
        Me._optBaudrate_6 = New System.Windows.Forms.RadioButton()
        Me._optBaudrate_5 = New System.Windows.Forms.RadioButton()
        Me._optBaudrate_4 = New System.Windows.Forms.RadioButton()
        Me._optBaudrate_3 = New System.Windows.Forms.RadioButton()
        Me._optBaudrate_2 = New System.Windows.Forms.RadioButton()
        Me._optBaudrate_1 = New System.Windows.Forms.RadioButton()
        Me._optBaudrate_0 = New System.Windows.Forms.RadioButton()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmbPort = New System.Windows.Forms.ComboBox()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.optBaudrate = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optDatabit = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optFlow = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optParity = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optStopbit = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.frmFlow.SuspendLayout()
        Me.frmParity.SuspendLayout()
        Me.frmStopbits.SuspendLayout()
        Me.fmrDatabits.SuspendLayout()
        Me.frmBaudrate.SuspendLayout()
        CType(Me.optBaudrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optDatabit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optFlow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optParity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optStopbit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmFlow
        '
        Me.frmFlow.BackColor = System.Drawing.SystemColors.Control
        Me.frmFlow.Controls.Add(Me._optFlow_2)
        Me.frmFlow.Controls.Add(Me._optFlow_1)
        Me.frmFlow.Controls.Add(Me._optFlow_0)
        Me.frmFlow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmFlow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmFlow.Location = New System.Drawing.Point(192, 144)
        Me.frmFlow.Name = "frmFlow"
        Me.frmFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmFlow.Size = New System.Drawing.Size(166, 98)
        Me.frmFlow.TabIndex = 29
        Me.frmFlow.TabStop = False
        Me.frmFlow.Text = "Flow control"
        '
        '_optFlow_2
        '
        Me._optFlow_2.BackColor = System.Drawing.SystemColors.Control
        Me._optFlow_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optFlow_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optFlow_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFlow.SetIndex(Me._optFlow_2, CType(2, Short))
        Me._optFlow_2.Location = New System.Drawing.Point(12, 68)
        Me._optFlow_2.Name = "_optFlow_2"
        Me._optFlow_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optFlow_2.Size = New System.Drawing.Size(113, 17)
        Me._optFlow_2.TabIndex = 22
        Me._optFlow_2.TabStop = True
        Me._optFlow_2.Text = "None"
        '
        '_optFlow_1
        '
        Me._optFlow_1.BackColor = System.Drawing.SystemColors.Control
        Me._optFlow_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optFlow_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optFlow_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFlow.SetIndex(Me._optFlow_1, CType(1, Short))
        Me._optFlow_1.Location = New System.Drawing.Point(12, 44)
        Me._optFlow_1.Name = "_optFlow_1"
        Me._optFlow_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optFlow_1.Size = New System.Drawing.Size(113, 17)
        Me._optFlow_1.TabIndex = 21
        Me._optFlow_1.TabStop = True
        Me._optFlow_1.Text = "Hardware"
        '
        '_optFlow_0
        '
        Me._optFlow_0.BackColor = System.Drawing.SystemColors.Control
        Me._optFlow_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optFlow_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optFlow_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFlow.SetIndex(Me._optFlow_0, CType(0, Short))
        Me._optFlow_0.Location = New System.Drawing.Point(12, 20)
        Me._optFlow_0.Name = "_optFlow_0"
        Me._optFlow_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optFlow_0.Size = New System.Drawing.Size(113, 17)
        Me._optFlow_0.TabIndex = 20
        Me._optFlow_0.TabStop = True
        Me._optFlow_0.Text = "Xon/Xoff"
        '
        'frmParity
        '
        Me.frmParity.BackColor = System.Drawing.SystemColors.Control
        Me.frmParity.Controls.Add(Me._optParity_4)
        Me.frmParity.Controls.Add(Me._optParity_3)
        Me.frmParity.Controls.Add(Me._optParity_2)
        Me.frmParity.Controls.Add(Me._optParity_1)
        Me.frmParity.Controls.Add(Me._optParity_0)
        Me.frmParity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmParity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmParity.Location = New System.Drawing.Point(8, 144)
        Me.frmParity.Name = "frmParity"
        Me.frmParity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmParity.Size = New System.Drawing.Size(170, 141)
        Me.frmParity.TabIndex = 28
        Me.frmParity.TabStop = False
        Me.frmParity.Text = "Parity"
        '
        '_optParity_4
        '
        Me._optParity_4.BackColor = System.Drawing.SystemColors.Control
        Me._optParity_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optParity_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optParity_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParity.SetIndex(Me._optParity_4, CType(4, Short))
        Me._optParity_4.Location = New System.Drawing.Point(12, 116)
        Me._optParity_4.Name = "_optParity_4"
        Me._optParity_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optParity_4.Size = New System.Drawing.Size(113, 17)
        Me._optParity_4.TabIndex = 19
        Me._optParity_4.TabStop = True
        Me._optParity_4.Text = "Space"
        '
        '_optParity_3
        '
        Me._optParity_3.BackColor = System.Drawing.SystemColors.Control
        Me._optParity_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optParity_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optParity_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParity.SetIndex(Me._optParity_3, CType(3, Short))
        Me._optParity_3.Location = New System.Drawing.Point(12, 92)
        Me._optParity_3.Name = "_optParity_3"
        Me._optParity_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optParity_3.Size = New System.Drawing.Size(113, 17)
        Me._optParity_3.TabIndex = 18
        Me._optParity_3.TabStop = True
        Me._optParity_3.Text = "Mark"
        '
        '_optParity_2
        '
        Me._optParity_2.BackColor = System.Drawing.SystemColors.Control
        Me._optParity_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optParity_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optParity_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParity.SetIndex(Me._optParity_2, CType(2, Short))
        Me._optParity_2.Location = New System.Drawing.Point(12, 68)
        Me._optParity_2.Name = "_optParity_2"
        Me._optParity_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optParity_2.Size = New System.Drawing.Size(113, 17)
        Me._optParity_2.TabIndex = 17
        Me._optParity_2.TabStop = True
        Me._optParity_2.Text = "Even"
        '
        '_optParity_1
        '
        Me._optParity_1.BackColor = System.Drawing.SystemColors.Control
        Me._optParity_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optParity_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optParity_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParity.SetIndex(Me._optParity_1, CType(1, Short))
        Me._optParity_1.Location = New System.Drawing.Point(12, 44)
        Me._optParity_1.Name = "_optParity_1"
        Me._optParity_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optParity_1.Size = New System.Drawing.Size(113, 17)
        Me._optParity_1.TabIndex = 16
        Me._optParity_1.TabStop = True
        Me._optParity_1.Text = "Odd"
        '
        '_optParity_0
        '
        Me._optParity_0.BackColor = System.Drawing.SystemColors.Control
        Me._optParity_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optParity_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optParity_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParity.SetIndex(Me._optParity_0, CType(0, Short))
        Me._optParity_0.Location = New System.Drawing.Point(12, 20)
        Me._optParity_0.Name = "_optParity_0"
        Me._optParity_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optParity_0.Size = New System.Drawing.Size(113, 17)
        Me._optParity_0.TabIndex = 15
        Me._optParity_0.TabStop = True
        Me._optParity_0.Text = "None"
        '
        'frmStopbits
        '
        Me.frmStopbits.BackColor = System.Drawing.SystemColors.Control
        Me.frmStopbits.Controls.Add(Me._optStopbit_0)
        Me.frmStopbits.Controls.Add(Me._optStopbit_1)
        Me.frmStopbits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmStopbits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmStopbits.Location = New System.Drawing.Point(190, 90)
        Me.frmStopbits.Name = "frmStopbits"
        Me.frmStopbits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmStopbits.Size = New System.Drawing.Size(168, 49)
        Me.frmStopbits.TabIndex = 27
        Me.frmStopbits.TabStop = False
        Me.frmStopbits.Text = "Stop bits"
        '
        '_optStopbit_0
        '
        Me._optStopbit_0.BackColor = System.Drawing.SystemColors.Control
        Me._optStopbit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optStopbit_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optStopbit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopbit.SetIndex(Me._optStopbit_0, CType(0, Short))
        Me._optStopbit_0.Location = New System.Drawing.Point(12, 24)
        Me._optStopbit_0.Name = "_optStopbit_0"
        Me._optStopbit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optStopbit_0.Size = New System.Drawing.Size(45, 13)
        Me._optStopbit_0.TabIndex = 13
        Me._optStopbit_0.TabStop = True
        Me._optStopbit_0.Text = "1"
        '
        '_optStopbit_1
        '
        Me._optStopbit_1.BackColor = System.Drawing.SystemColors.Control
        Me._optStopbit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optStopbit_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optStopbit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopbit.SetIndex(Me._optStopbit_1, CType(1, Short))
        Me._optStopbit_1.Location = New System.Drawing.Point(104, 24)
        Me._optStopbit_1.Name = "_optStopbit_1"
        Me._optStopbit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optStopbit_1.Size = New System.Drawing.Size(61, 13)
        Me._optStopbit_1.TabIndex = 14
        Me._optStopbit_1.TabStop = True
        Me._optStopbit_1.Text = "2"
        '
        'fmrDatabits
        '
        Me.fmrDatabits.BackColor = System.Drawing.SystemColors.Control
        Me.fmrDatabits.Controls.Add(Me._optDatabit_2)
        Me.fmrDatabits.Controls.Add(Me._optDatabit_1)
        Me.fmrDatabits.Controls.Add(Me._optDatabit_0)
        Me.fmrDatabits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmrDatabits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmrDatabits.Location = New System.Drawing.Point(10, 90)
        Me.fmrDatabits.Name = "fmrDatabits"
        Me.fmrDatabits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmrDatabits.Size = New System.Drawing.Size(168, 49)
        Me.fmrDatabits.TabIndex = 26
        Me.fmrDatabits.TabStop = False
        Me.fmrDatabits.Text = "Data bits"
        '
        '_optDatabit_2
        '
        Me._optDatabit_2.BackColor = System.Drawing.SystemColors.Control
        Me._optDatabit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDatabit_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDatabit_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDatabit.SetIndex(Me._optDatabit_2, CType(2, Short))
        Me._optDatabit_2.Location = New System.Drawing.Point(100, 24)
        Me._optDatabit_2.Name = "_optDatabit_2"
        Me._optDatabit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDatabit_2.Size = New System.Drawing.Size(33, 13)
        Me._optDatabit_2.TabIndex = 12
        Me._optDatabit_2.TabStop = True
        Me._optDatabit_2.Text = "8"
        '
        '_optDatabit_1
        '
        Me._optDatabit_1.BackColor = System.Drawing.SystemColors.Control
        Me._optDatabit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDatabit_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDatabit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDatabit.SetIndex(Me._optDatabit_1, CType(1, Short))
        Me._optDatabit_1.Location = New System.Drawing.Point(56, 24)
        Me._optDatabit_1.Name = "_optDatabit_1"
        Me._optDatabit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDatabit_1.Size = New System.Drawing.Size(33, 13)
        Me._optDatabit_1.TabIndex = 11
        Me._optDatabit_1.TabStop = True
        Me._optDatabit_1.Text = "7"
        '
        '_optDatabit_0
        '
        Me._optDatabit_0.BackColor = System.Drawing.SystemColors.Control
        Me._optDatabit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDatabit_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDatabit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDatabit.SetIndex(Me._optDatabit_0, CType(0, Short))
        Me._optDatabit_0.Location = New System.Drawing.Point(12, 24)
        Me._optDatabit_0.Name = "_optDatabit_0"
        Me._optDatabit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDatabit_0.Size = New System.Drawing.Size(33, 13)
        Me._optDatabit_0.TabIndex = 10
        Me._optDatabit_0.TabStop = True
        Me._optDatabit_0.Text = "6"
        '
        'frmBaudrate
        '
        Me.frmBaudrate.BackColor = System.Drawing.SystemColors.Control
        Me.frmBaudrate.Controls.Add(Me._optBaudrate_9)
        Me.frmBaudrate.Controls.Add(Me._optBaudrate_8)
        Me.frmBaudrate.Controls.Add(Me._optBaudrate_7)
        Me.frmBaudrate.Controls.Add(Me._optBaudrate_6)
        Me.frmBaudrate.Controls.Add(Me._optBaudrate_5)
        Me.frmBaudrate.Controls.Add(Me._optBaudrate_4)
        Me.frmBaudrate.Controls.Add(Me._optBaudrate_3)
        Me.frmBaudrate.Controls.Add(Me._optBaudrate_2)
        Me.frmBaudrate.Controls.Add(Me._optBaudrate_1)
        Me.frmBaudrate.Controls.Add(Me._optBaudrate_0)
        Me.frmBaudrate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmBaudrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmBaudrate.Location = New System.Drawing.Point(8, 12)
        Me.frmBaudrate.Name = "frmBaudrate"
        Me.frmBaudrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmBaudrate.Size = New System.Drawing.Size(350, 69)
        Me.frmBaudrate.TabIndex = 25
        Me.frmBaudrate.TabStop = False
        Me.frmBaudrate.Text = "Baud rate"
        '
        '_optBaudrate_9
        '
        Me._optBaudrate_9.BackColor = System.Drawing.SystemColors.Control
        Me._optBaudrate_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBaudrate_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBaudrate_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBaudrate.SetIndex(Me._optBaudrate_9, CType(9, Short))
        Me._optBaudrate_9.Location = New System.Drawing.Point(76, 22)
        Me._optBaudrate_9.Name = "_optBaudrate_9"
        Me._optBaudrate_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBaudrate_9.Size = New System.Drawing.Size(52, 13)
        Me._optBaudrate_9.TabIndex = 3
        Me._optBaudrate_9.Text = "150"
        '
        '_optBaudrate_8
        '
        Me._optBaudrate_8.BackColor = System.Drawing.SystemColors.Control
        Me._optBaudrate_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBaudrate_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBaudrate_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBaudrate.SetIndex(Me._optBaudrate_8, CType(8, Short))
        Me._optBaudrate_8.Location = New System.Drawing.Point(268, 44)
        Me._optBaudrate_8.Name = "_optBaudrate_8"
        Me._optBaudrate_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBaudrate_8.Size = New System.Drawing.Size(65, 13)
        Me._optBaudrate_8.TabIndex = 3
        Me._optBaudrate_8.Text = "38400"
        '
        '_optBaudrate_7
        '
        Me._optBaudrate_7.BackColor = System.Drawing.SystemColors.Control
        Me._optBaudrate_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBaudrate_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBaudrate_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBaudrate.SetIndex(Me._optBaudrate_7, CType(7, Short))
        Me._optBaudrate_7.Location = New System.Drawing.Point(204, 44)
        Me._optBaudrate_7.Name = "_optBaudrate_7"
        Me._optBaudrate_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBaudrate_7.Size = New System.Drawing.Size(65, 13)
        Me._optBaudrate_7.TabIndex = 10
        Me._optBaudrate_7.Text = "19200"
        '
        '_optBaudrate_6
        '
        Me._optBaudrate_6.BackColor = System.Drawing.SystemColors.Control
        Me._optBaudrate_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBaudrate_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBaudrate_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBaudrate.SetIndex(Me._optBaudrate_6, CType(6, Short))
        Me._optBaudrate_6.Location = New System.Drawing.Point(140, 44)
        Me._optBaudrate_6.Name = "_optBaudrate_6"
        Me._optBaudrate_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBaudrate_6.Size = New System.Drawing.Size(65, 13)
        Me._optBaudrate_6.TabIndex = 9
        Me._optBaudrate_6.Text = "9600"
        '
        '_optBaudrate_5
        '
        Me._optBaudrate_5.BackColor = System.Drawing.SystemColors.Control
        Me._optBaudrate_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBaudrate_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBaudrate_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBaudrate.SetIndex(Me._optBaudrate_5, CType(5, Short))
        Me._optBaudrate_5.Location = New System.Drawing.Point(76, 44)
        Me._optBaudrate_5.Name = "_optBaudrate_5"
        Me._optBaudrate_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBaudrate_5.Size = New System.Drawing.Size(65, 13)
        Me._optBaudrate_5.TabIndex = 8
        Me._optBaudrate_5.Text = "4800"
        '
        '_optBaudrate_4
        '
        Me._optBaudrate_4.BackColor = System.Drawing.SystemColors.Control
        Me._optBaudrate_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBaudrate_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBaudrate_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBaudrate.SetIndex(Me._optBaudrate_4, CType(4, Short))
        Me._optBaudrate_4.Location = New System.Drawing.Point(12, 44)
        Me._optBaudrate_4.Name = "_optBaudrate_4"
        Me._optBaudrate_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBaudrate_4.Size = New System.Drawing.Size(65, 13)
        Me._optBaudrate_4.TabIndex = 7
        Me._optBaudrate_4.Text = "2400"
        '
        '_optBaudrate_3
        '
        Me._optBaudrate_3.BackColor = System.Drawing.SystemColors.Control
        Me._optBaudrate_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBaudrate_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBaudrate_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBaudrate.SetIndex(Me._optBaudrate_3, CType(3, Short))
        Me._optBaudrate_3.Location = New System.Drawing.Point(268, 22)
        Me._optBaudrate_3.Name = "_optBaudrate_3"
        Me._optBaudrate_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBaudrate_3.Size = New System.Drawing.Size(65, 13)
        Me._optBaudrate_3.TabIndex = 6
        Me._optBaudrate_3.Text = "1200"
        '
        '_optBaudrate_2
        '
        Me._optBaudrate_2.BackColor = System.Drawing.SystemColors.Control
        Me._optBaudrate_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBaudrate_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBaudrate_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBaudrate.SetIndex(Me._optBaudrate_2, CType(2, Short))
        Me._optBaudrate_2.Location = New System.Drawing.Point(204, 22)
        Me._optBaudrate_2.Name = "_optBaudrate_2"
        Me._optBaudrate_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBaudrate_2.Size = New System.Drawing.Size(65, 13)
        Me._optBaudrate_2.TabIndex = 5
        Me._optBaudrate_2.Text = "600"
        '
        '_optBaudrate_1
        '
        Me._optBaudrate_1.BackColor = System.Drawing.SystemColors.Control
        Me._optBaudrate_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBaudrate_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBaudrate_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBaudrate.SetIndex(Me._optBaudrate_1, CType(1, Short))
        Me._optBaudrate_1.Location = New System.Drawing.Point(140, 22)
        Me._optBaudrate_1.Name = "_optBaudrate_1"
        Me._optBaudrate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBaudrate_1.Size = New System.Drawing.Size(65, 13)
        Me._optBaudrate_1.TabIndex = 4
        Me._optBaudrate_1.Text = "300"
        '
        '_optBaudrate_0
        '
        Me._optBaudrate_0.BackColor = System.Drawing.SystemColors.Control
        Me._optBaudrate_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBaudrate_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBaudrate_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBaudrate.SetIndex(Me._optBaudrate_0, CType(0, Short))
        Me._optBaudrate_0.Location = New System.Drawing.Point(12, 20)
        Me._optBaudrate_0.Name = "_optBaudrate_0"
        Me._optBaudrate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBaudrate_0.Size = New System.Drawing.Size(65, 13)
        Me._optBaudrate_0.TabIndex = 2
        Me._optBaudrate_0.Text = "110"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(368, 48)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(88, 26)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(368, 16)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(88, 26)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        '
        'cmbPort
        '
        Me.cmbPort.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPort.Location = New System.Drawing.Point(192, 264)
        Me.cmbPort.Name = "cmbPort"
        Me.cmbPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPort.Size = New System.Drawing.Size(168, 22)
        Me.cmbPort.TabIndex = 23
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.Color.Transparent
        Me.lblItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItem.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblItem.Location = New System.Drawing.Point(194, 248)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItem.Size = New System.Drawing.Size(137, 17)
        Me.lblItem.TabIndex = 24
        Me.lblItem.Text = "Communication port"
        '
        'frmComm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(466, 301)
        Me.Controls.Add(Me.frmFlow)
        Me.Controls.Add(Me.frmParity)
        Me.Controls.Add(Me.frmStopbits)
        Me.Controls.Add(Me.fmrDatabits)
        Me.Controls.Add(Me.frmBaudrate)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmbPort)
        Me.Controls.Add(Me.lblItem)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(99, 126)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "Comm"
        Me.Text = "Communication Parameters"
        Me.frmFlow.ResumeLayout(False)
        Me.frmParity.ResumeLayout(False)
        Me.frmStopbits.ResumeLayout(False)
        Me.fmrDatabits.ResumeLayout(False)
        Me.frmBaudrate.ResumeLayout(False)
        CType(Me.optBaudrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optDatabit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optFlow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optParity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optStopbit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _optFlow_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optFlow_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optFlow_0 As System.Windows.Forms.RadioButton
	Public WithEvents frmFlow As System.Windows.Forms.GroupBox
	Public WithEvents _optParity_4 As System.Windows.Forms.RadioButton
	Public WithEvents _optParity_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optParity_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optParity_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optParity_0 As System.Windows.Forms.RadioButton
	Public WithEvents frmParity As System.Windows.Forms.GroupBox
	Public WithEvents _optStopbit_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optStopbit_1 As System.Windows.Forms.RadioButton
	Public WithEvents frmStopbits As System.Windows.Forms.GroupBox
	Public WithEvents _optDatabit_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optDatabit_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optDatabit_0 As System.Windows.Forms.RadioButton
	Public WithEvents fmrDatabits As System.Windows.Forms.GroupBox
	Public WithEvents _optBaudrate_9 As System.Windows.Forms.RadioButton
	Public WithEvents _optBaudrate_8 As System.Windows.Forms.RadioButton
	Public WithEvents _optBaudrate_7 As System.Windows.Forms.RadioButton
	Public WithEvents _optBaudrate_6 As System.Windows.Forms.RadioButton
	Public WithEvents _optBaudrate_5 As System.Windows.Forms.RadioButton
	Public WithEvents _optBaudrate_4 As System.Windows.Forms.RadioButton
	Public WithEvents _optBaudrate_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optBaudrate_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optBaudrate_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optBaudrate_0 As System.Windows.Forms.RadioButton
	Public WithEvents frmBaudrate As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmbPort As System.Windows.Forms.ComboBox
	Public WithEvents lblItem As System.Windows.Forms.Label
	Public WithEvents optBaudrate As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optDatabit As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optFlow As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optParity As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optStopbit As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
#End Region 
End Class
