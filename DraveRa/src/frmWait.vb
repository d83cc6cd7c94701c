' A wait dialog: its Cancel button sets the shared CancelIT flag, and Load clears that flag each
' time the form loads. DefInstance lazily keeps one shared instance and rebuilds it after
' disposal.
Option Strict Off
Option Explicit On
Friend Class frmWait
	Inherits System.Windows.Forms.Form
	
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			' This flag is True only while the DefInstance getter is constructing, so the form it
			' creates registers itself as the default instance.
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
	
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmWait
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmWait
		Get
			' A disposed form cannot be shown again, so after the form closes, the next access
			' builds a new one.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmWait()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmWait)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		CancelIT = True
		
	End Sub
	
	
    Private Sub frmWait_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        GetCaption(Me)
        ' Clearing the flag on every load keeps a Cancel from an earlier showing from carrying
        ' over.
        CancelIT = False
    End Sub
End Class
