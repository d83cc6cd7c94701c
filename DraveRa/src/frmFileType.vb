''' <summary>
''' Lets the user pick an entry from lstFiletype and leaves the result in fsel for the caller: the
''' selected index on OK or double-click, -1 on Cancel. DefInstance hands out one shared instance,
''' creating a new one when none exists or the last was disposed.
''' </summary>
Friend Class frmFileType
	Inherits System.Windows.Forms.Form
	
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmFileType
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmFileType
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmFileType()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
	Public fsel As Short
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		On Error GoTo ERR_Renamed
		
		fsel = -1
		Me.Close()
		
		Exit Sub
ERR_Renamed: 
		Call ShowError()
		Resume Next
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		On Error GoTo ERR_Renamed
		
		' SelectedIndex is -1 with no selection, which the caller cannot tell apart from Cancel.
		fsel = lstFiletype.SelectedIndex
		Me.Close()
		
		Exit Sub
ERR_Renamed: 
		Call ShowError()
		Resume Next
	End Sub

	Private Sub frmFileType_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ERR_Renamed

		Call CenterForm(Me)
		Call GetCaption(Me)
		Exit Sub
ERR_Renamed: 
		Call ShowError()
		Resume Next
	End Sub

	Private Sub lstfiletype_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstFiletype.DoubleClick
		' Routes through cmdOK_Click so a double-click records fsel the same way.
		Call cmdOK_Click(cmdOK, New System.EventArgs())
	End Sub

End Class
