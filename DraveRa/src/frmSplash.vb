Option Strict Off
Option Explicit On
''' <summary>
''' Start-up splash: shown by frmMain_Load with the licence text while the main form is set up,
''' and closed when the set-up is done.
''' </summary>
Friend Class frmSplash
	Inherits System.Windows.Forms.Form

	Public WithEvents lblTitle As System.Windows.Forms.Label
	Public WithEvents lblLicensed As System.Windows.Forms.Label
	Public WithEvents lblLicenseTo As System.Windows.Forms.Label

	Public Sub New()
		MyBase.New()
		' The default-instance slot is filled here only while DefInstance is building the form. A
		' frmSplash made with New anywhere else does not take the slot.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			End If
		End If
		InitializeComponent()
		' Here, not in Load: frmMain_Load puts the licence text in before it shows the splash.
		IniLanguage.GetCaption(Me)
	End Sub

	Private Sub InitializeComponent()
		Me.lblTitle = New System.Windows.Forms.Label
		Me.lblLicensed = New System.Windows.Forms.Label
		Me.lblLicenseTo = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.lblTitle.Font = New System.Drawing.Font("Arial", 20.0!, System.Drawing.FontStyle.Bold)
		Me.lblTitle.Location = New System.Drawing.Point(16, 24)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Size = New System.Drawing.Size(368, 40)
		Me.lblTitle.Text = "DraveRa"
		Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLicensed.Location = New System.Drawing.Point(16, 88)
		Me.lblLicensed.Name = "lblLicensed"
		Me.lblLicensed.Size = New System.Drawing.Size(368, 17)
		Me.lblLicensed.Text = "Licensed to:"
		Me.lblLicensed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLicenseTo.Location = New System.Drawing.Point(16, 108)
		Me.lblLicenseTo.Name = "lblLicenseTo"
		Me.lblLicenseTo.Size = New System.Drawing.Size(368, 34)
		Me.lblLicenseTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ClientSize = New System.Drawing.Size(400, 160)
		Me.Controls.Add(Me.lblTitle)
		Me.Controls.Add(Me.lblLicensed)
		Me.Controls.Add(Me.lblLicenseTo)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.ControlBox = False
		Me.Name = "frmSplash"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.ResumeLayout(False)
	End Sub

#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmSplash
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmSplash
		Get
			' A new form is built when there is none yet or the last one has been disposed, so a
			' read after the splash is closed gives a fresh form, not the dead one.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmSplash()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmSplash)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region

End Class
