Partial Class frmRegOption
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents radRegLater As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents radInputRegKey As System.Windows.Forms.RadioButton
    Friend WithEvents radSendRegInfo As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRegOption))
        Me.Label2 = New System.Windows.Forms.Label
        Me.radRegLater = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.radInputRegKey = New System.Windows.Forms.RadioButton
        Me.radSendRegInfo = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = resources.GetString("Label2.AccessibleDescription")
        Me.Label2.AccessibleName = resources.GetString("Label2.AccessibleName")
        Me.Label2.Anchor = CType(resources.GetObject("Label2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = CType(resources.GetObject("Label2.AutoSize"), Boolean)
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlText
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Dock = CType(resources.GetObject("Label2.Dock"), System.Windows.Forms.DockStyle)
        Me.Label2.Enabled = CType(resources.GetObject("Label2.Enabled"), Boolean)
        Me.Label2.Font = CType(resources.GetObject("Label2.Font"), System.Drawing.Font)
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
        'radRegLater
        '
        Me.radRegLater.AccessibleDescription = resources.GetString("radRegLater.AccessibleDescription")
        Me.radRegLater.AccessibleName = resources.GetString("radRegLater.AccessibleName")
        Me.radRegLater.Anchor = CType(resources.GetObject("radRegLater.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.radRegLater.Appearance = CType(resources.GetObject("radRegLater.Appearance"), System.Windows.Forms.Appearance)
        Me.radRegLater.BackgroundImage = CType(resources.GetObject("radRegLater.BackgroundImage"), System.Drawing.Image)
        Me.radRegLater.CheckAlign = CType(resources.GetObject("radRegLater.CheckAlign"), System.Drawing.ContentAlignment)
        Me.radRegLater.Dock = CType(resources.GetObject("radRegLater.Dock"), System.Windows.Forms.DockStyle)
        Me.radRegLater.Enabled = CType(resources.GetObject("radRegLater.Enabled"), Boolean)
        Me.radRegLater.FlatStyle = CType(resources.GetObject("radRegLater.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.radRegLater.Font = CType(resources.GetObject("radRegLater.Font"), System.Drawing.Font)
        Me.radRegLater.Image = CType(resources.GetObject("radRegLater.Image"), System.Drawing.Image)
        Me.radRegLater.ImageAlign = CType(resources.GetObject("radRegLater.ImageAlign"), System.Drawing.ContentAlignment)
        Me.radRegLater.ImageIndex = CType(resources.GetObject("radRegLater.ImageIndex"), Integer)
        Me.radRegLater.ImeMode = CType(resources.GetObject("radRegLater.ImeMode"), System.Windows.Forms.ImeMode)
        Me.radRegLater.Location = CType(resources.GetObject("radRegLater.Location"), System.Drawing.Point)
        Me.radRegLater.Name = "radRegLater"
        Me.radRegLater.RightToLeft = CType(resources.GetObject("radRegLater.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.radRegLater.Size = CType(resources.GetObject("radRegLater.Size"), System.Drawing.Size)
        Me.radRegLater.TabIndex = CType(resources.GetObject("radRegLater.TabIndex"), Integer)
        Me.radRegLater.Text = resources.GetString("radRegLater.Text")
        Me.radRegLater.TextAlign = CType(resources.GetObject("radRegLater.TextAlign"), System.Drawing.ContentAlignment)
        Me.radRegLater.Visible = CType(resources.GetObject("radRegLater.Visible"), Boolean)
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = resources.GetString("btnOK.AccessibleDescription")
        Me.btnOK.AccessibleName = resources.GetString("btnOK.AccessibleName")
        Me.btnOK.Anchor = CType(resources.GetObject("btnOK.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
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
        'radInputRegKey
        '
        Me.radInputRegKey.AccessibleDescription = resources.GetString("radInputRegKey.AccessibleDescription")
        Me.radInputRegKey.AccessibleName = resources.GetString("radInputRegKey.AccessibleName")
        Me.radInputRegKey.Anchor = CType(resources.GetObject("radInputRegKey.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.radInputRegKey.Appearance = CType(resources.GetObject("radInputRegKey.Appearance"), System.Windows.Forms.Appearance)
        Me.radInputRegKey.BackgroundImage = CType(resources.GetObject("radInputRegKey.BackgroundImage"), System.Drawing.Image)
        Me.radInputRegKey.CheckAlign = CType(resources.GetObject("radInputRegKey.CheckAlign"), System.Drawing.ContentAlignment)
        Me.radInputRegKey.Dock = CType(resources.GetObject("radInputRegKey.Dock"), System.Windows.Forms.DockStyle)
        Me.radInputRegKey.Enabled = CType(resources.GetObject("radInputRegKey.Enabled"), Boolean)
        Me.radInputRegKey.FlatStyle = CType(resources.GetObject("radInputRegKey.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.radInputRegKey.Font = CType(resources.GetObject("radInputRegKey.Font"), System.Drawing.Font)
        Me.radInputRegKey.Image = CType(resources.GetObject("radInputRegKey.Image"), System.Drawing.Image)
        Me.radInputRegKey.ImageAlign = CType(resources.GetObject("radInputRegKey.ImageAlign"), System.Drawing.ContentAlignment)
        Me.radInputRegKey.ImageIndex = CType(resources.GetObject("radInputRegKey.ImageIndex"), Integer)
        Me.radInputRegKey.ImeMode = CType(resources.GetObject("radInputRegKey.ImeMode"), System.Windows.Forms.ImeMode)
        Me.radInputRegKey.Location = CType(resources.GetObject("radInputRegKey.Location"), System.Drawing.Point)
        Me.radInputRegKey.Name = "radInputRegKey"
        Me.radInputRegKey.RightToLeft = CType(resources.GetObject("radInputRegKey.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.radInputRegKey.Size = CType(resources.GetObject("radInputRegKey.Size"), System.Drawing.Size)
        Me.radInputRegKey.TabIndex = CType(resources.GetObject("radInputRegKey.TabIndex"), Integer)
        Me.radInputRegKey.Text = resources.GetString("radInputRegKey.Text")
        Me.radInputRegKey.TextAlign = CType(resources.GetObject("radInputRegKey.TextAlign"), System.Drawing.ContentAlignment)
        Me.radInputRegKey.Visible = CType(resources.GetObject("radInputRegKey.Visible"), Boolean)
        '
        'radSendRegInfo
        '
        Me.radSendRegInfo.AccessibleDescription = resources.GetString("radSendRegInfo.AccessibleDescription")
        Me.radSendRegInfo.AccessibleName = resources.GetString("radSendRegInfo.AccessibleName")
        Me.radSendRegInfo.Anchor = CType(resources.GetObject("radSendRegInfo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.radSendRegInfo.Appearance = CType(resources.GetObject("radSendRegInfo.Appearance"), System.Windows.Forms.Appearance)
        Me.radSendRegInfo.BackgroundImage = CType(resources.GetObject("radSendRegInfo.BackgroundImage"), System.Drawing.Image)
        Me.radSendRegInfo.CheckAlign = CType(resources.GetObject("radSendRegInfo.CheckAlign"), System.Drawing.ContentAlignment)
        Me.radSendRegInfo.Checked = True
        Me.radSendRegInfo.Dock = CType(resources.GetObject("radSendRegInfo.Dock"), System.Windows.Forms.DockStyle)
        Me.radSendRegInfo.Enabled = CType(resources.GetObject("radSendRegInfo.Enabled"), Boolean)
        Me.radSendRegInfo.FlatStyle = CType(resources.GetObject("radSendRegInfo.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.radSendRegInfo.Font = CType(resources.GetObject("radSendRegInfo.Font"), System.Drawing.Font)
        Me.radSendRegInfo.Image = CType(resources.GetObject("radSendRegInfo.Image"), System.Drawing.Image)
        Me.radSendRegInfo.ImageAlign = CType(resources.GetObject("radSendRegInfo.ImageAlign"), System.Drawing.ContentAlignment)
        Me.radSendRegInfo.ImageIndex = CType(resources.GetObject("radSendRegInfo.ImageIndex"), Integer)
        Me.radSendRegInfo.ImeMode = CType(resources.GetObject("radSendRegInfo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.radSendRegInfo.Location = CType(resources.GetObject("radSendRegInfo.Location"), System.Drawing.Point)
        Me.radSendRegInfo.Name = "radSendRegInfo"
        Me.radSendRegInfo.RightToLeft = CType(resources.GetObject("radSendRegInfo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.radSendRegInfo.Size = CType(resources.GetObject("radSendRegInfo.Size"), System.Drawing.Size)
        Me.radSendRegInfo.TabIndex = CType(resources.GetObject("radSendRegInfo.TabIndex"), Integer)
        Me.radSendRegInfo.TabStop = True
        Me.radSendRegInfo.Text = resources.GetString("radSendRegInfo.Text")
        Me.radSendRegInfo.TextAlign = CType(resources.GetObject("radSendRegInfo.TextAlign"), System.Drawing.ContentAlignment)
        Me.radSendRegInfo.Visible = CType(resources.GetObject("radSendRegInfo.Visible"), Boolean)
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
        'frmRegOption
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
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.radRegLater)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.radInputRegKey)
        Me.Controls.Add(Me.radSendRegInfo)
        Me.Controls.Add(Me.Label1)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmRegOption"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
