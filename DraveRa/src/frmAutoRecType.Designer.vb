Partial Class frmAutoRecType
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents _optAutoTrans_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optAutoTrans_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optAutoTrans_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optAutoTrans_3 As System.Windows.Forms.RadioButton
	Public WithEvents optAutoTrans As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me._optAutoTrans_2 = New System.Windows.Forms.RadioButton
		Me._optAutoTrans_1 = New System.Windows.Forms.RadioButton
		Me._optAutoTrans_0 = New System.Windows.Forms.RadioButton
		Me._optAutoTrans_3 = New System.Windows.Forms.RadioButton
		Me.optAutoTrans = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		CType(Me.optAutoTrans, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(320, 48)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(88, 26)
		Me.cmdCancel.TabIndex = 6
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(320, 16)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(88, 26)
		Me.cmdOK.TabIndex = 5
		Me.cmdOK.Text = "&OK"
		Me._optAutoTrans_2.BackColor = System.Drawing.SystemColors.Control
		Me._optAutoTrans_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optAutoTrans_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optAutoTrans_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAutoTrans.SetIndex(Me._optAutoTrans_2, CType(2, Short))
		Me._optAutoTrans_2.Location = New System.Drawing.Point(40, 64)
		Me._optAutoTrans_2.Name = "_optAutoTrans_2"
		Me._optAutoTrans_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optAutoTrans_2.Size = New System.Drawing.Size(272, 17)
		Me._optAutoTrans_2.TabIndex = 3
		Me._optAutoTrans_2.TabStop = True
		Me._optAutoTrans_2.Text = "Receive Z compensation file"
		Me._optAutoTrans_1.BackColor = System.Drawing.SystemColors.Control
		Me._optAutoTrans_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optAutoTrans_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optAutoTrans_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAutoTrans.SetIndex(Me._optAutoTrans_1, CType(1, Short))
		Me._optAutoTrans_1.Location = New System.Drawing.Point(40, 40)
		Me._optAutoTrans_1.Name = "_optAutoTrans_1"
		Me._optAutoTrans_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optAutoTrans_1.Size = New System.Drawing.Size(272, 17)
		Me._optAutoTrans_1.TabIndex = 2
		Me._optAutoTrans_1.TabStop = True
		Me._optAutoTrans_1.Text = "Receive Y compensation file"
		Me._optAutoTrans_0.BackColor = System.Drawing.SystemColors.Control
		Me._optAutoTrans_0.Checked = True
		Me._optAutoTrans_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optAutoTrans_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optAutoTrans_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAutoTrans.SetIndex(Me._optAutoTrans_0, CType(0, Short))
		Me._optAutoTrans_0.Location = New System.Drawing.Point(40, 16)
		Me._optAutoTrans_0.Name = "_optAutoTrans_0"
		Me._optAutoTrans_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optAutoTrans_0.Size = New System.Drawing.Size(272, 17)
		Me._optAutoTrans_0.TabIndex = 1
		Me._optAutoTrans_0.TabStop = True
		Me._optAutoTrans_0.Text = "Receive X compensation file"
		Me._optAutoTrans_3.BackColor = System.Drawing.SystemColors.Control
		Me._optAutoTrans_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optAutoTrans_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optAutoTrans_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAutoTrans.SetIndex(Me._optAutoTrans_3, CType(3, Short))
		Me._optAutoTrans_3.Location = New System.Drawing.Point(40, 88)
		Me._optAutoTrans_3.Name = "_optAutoTrans_3"
		Me._optAutoTrans_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optAutoTrans_3.Size = New System.Drawing.Size(272, 17)
		Me._optAutoTrans_3.TabIndex = 4
		Me._optAutoTrans_3.TabStop = True
		Me._optAutoTrans_3.Text = "Receive Parameter file"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(422, 124)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me._optAutoTrans_2)
		Me.Controls.Add(Me._optAutoTrans_1)
		Me.Controls.Add(Me._optAutoTrans_0)
		Me.Controls.Add(Me._optAutoTrans_3)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAutoRecType"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Select File Type to Be Received"
		CType(Me.optAutoTrans, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
