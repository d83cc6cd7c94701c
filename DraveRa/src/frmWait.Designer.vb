Partial Class frmWait
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents _LineDivider_1 As System.Windows.Forms.Label
    Public WithEvents _LineDivider_0 As System.Windows.Forms.Label
    Public WithEvents lblBytes As System.Windows.Forms.Label
    Public WithEvents _lblItem_1 As System.Windows.Forms.Label
    Public WithEvents LineDivider As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblItem As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWait))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me._LineDivider_1 = New System.Windows.Forms.Label()
    Me._LineDivider_0 = New System.Windows.Forms.Label()
    Me.lblBytes = New System.Windows.Forms.Label()
    Me._lblItem_1 = New System.Windows.Forms.Label()
    Me.LineDivider = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
    Me.lblItem = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
    CType(Me.LineDivider, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblItem, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdCancel
    '
    Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
    Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdCancel.Location = New System.Drawing.Point(64, 56)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdCancel.Size = New System.Drawing.Size(88, 26)
    Me.cmdCancel.TabIndex = 2
    Me.cmdCancel.Text = "&Cancel"
    '
    '_LineDivider_1
    '
    Me._LineDivider_1.BackColor = System.Drawing.SystemColors.AppWorkspace
    Me.LineDivider.SetIndex(Me._LineDivider_1, CType(1, Short))
    Me._LineDivider_1.Location = New System.Drawing.Point(8, 47)
    Me._LineDivider_1.Name = "_LineDivider_1"
    Me._LineDivider_1.Size = New System.Drawing.Size(200, 1)
    Me._LineDivider_1.TabIndex = 3
    '
    '_LineDivider_0
    '
    Me._LineDivider_0.BackColor = System.Drawing.SystemColors.HighlightText
    Me.LineDivider.SetIndex(Me._LineDivider_0, CType(0, Short))
    Me._LineDivider_0.Location = New System.Drawing.Point(8, 48)
    Me._LineDivider_0.Name = "_LineDivider_0"
    Me._LineDivider_0.Size = New System.Drawing.Size(200, 1)
    Me._LineDivider_0.TabIndex = 4
    '
    'lblBytes
    '
    Me.lblBytes.BackColor = System.Drawing.SystemColors.Control
    Me.lblBytes.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblBytes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblBytes.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblBytes.Location = New System.Drawing.Point(136, 16)
    Me.lblBytes.Name = "lblBytes"
    Me.lblBytes.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblBytes.Size = New System.Drawing.Size(68, 16)
    Me.lblBytes.TabIndex = 1
    Me.lblBytes.Text = "0"
    '
    '_lblItem_1
    '
    Me._lblItem_1.BackColor = System.Drawing.SystemColors.Control
    Me._lblItem_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblItem_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._lblItem_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblItem.SetIndex(Me._lblItem_1, CType(1, Short))
    Me._lblItem_1.Location = New System.Drawing.Point(0, 16)
    Me._lblItem_1.Name = "_lblItem_1"
    Me._lblItem_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblItem_1.Size = New System.Drawing.Size(120, 13)
    Me._lblItem_1.TabIndex = 0
    Me._lblItem_1.Text = "Bytes received:"
    Me._lblItem_1.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'frmWait
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.CancelButton = Me.cmdCancel
    Me.ClientSize = New System.Drawing.Size(218, 90)
    Me.ControlBox = False
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me._LineDivider_1)
    Me.Controls.Add(Me._LineDivider_0)
    Me.Controls.Add(Me.lblBytes)
    Me.Controls.Add(Me._lblItem_1)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmWait"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Tag = "Wait"
    Me.Text = "Receive data"
    Me.TopMost = True
    CType(Me.LineDivider, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblItem, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
End Class
