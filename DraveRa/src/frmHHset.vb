Friend Class frmHHset
	Inherits System.Windows.Forms.Form
	
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmHHset
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmHHset
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmHHset()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
	''' <summary>
	''' Result code: -2 for Cancel, -1 for New, otherwise the list index to edit or copy.
	''' </summary>
	Public Selected As Short
	''' <summary>
	''' Only OK and Copy set this; after New or Cancel it keeps its earlier value.
	''' </summary>
	Public Copy As Boolean
	''' <summary>
	''' cfgCount must not exceed the entries in cfg. With an empty list, OK and Copy return -1, the
	''' same code as New.
	''' </summary>
	Public Sub UpdateList(ByRef cfg() As String, ByVal cfgCount As Short)
		Dim i As Short
		lstSet.Items.Clear()
		For i = 0 To cfgCount - 1
			lstSet.Items.Add((cfg(i)))
		Next 
		' Preselecting the first row makes OK and Copy return 0 unless the user picks another.
		If cfgCount > 0 Then lstSet.SelectedIndex = 0
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Selected = -2
		' Hiding keeps the form alive so the caller can still read Selected and Copy. The other
		' buttons end the dialog through DialogResult, which keeps it alive as well and gives the
		' main window back its input on every platform.
		Me.Hide()
	End Sub
	
	Private Sub cmdCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopy.Click
		Selected = lstSet.SelectedIndex
		Copy = True
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
	End Sub
	
	Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		Selected = -1
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Selected = lstSet.SelectedIndex
		Copy = False
		
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
	End Sub
	
	Private Sub Command1_Click()
		
	End Sub
	
	Private Sub frmHHset_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call GetCaption(Me)
	End Sub
End Class
