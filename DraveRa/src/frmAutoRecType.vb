' Presents a set of transfer-type option buttons and reports the user's choice through public
' fields. On load it enables or disables options 1 and 2 according to the controller type and
' model selected on the main form. OK stores the checked option's index and sets mblnOK to True,
' while Cancel sets it to False. Both only hide the form, so the caller can read the fields
' afterwards.
Option Strict Off
Option Explicit On
Friend Class frmAutoRecType
	Inherits System.Windows.Forms.Form
	
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmAutoRecType
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmAutoRecType
		Get
			' A new form is built when none exists or the previous one was disposed.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmAutoRecType()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmAutoRecType)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
	''' <summary>
	''' If no option is checked, this keeps its previous value.
	''' </summary>
	Public mintAutoComType As Short
    Public mblnOK As Boolean
	
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        On Error GoTo ErrorHandler

        Dim i As Short
        ' The upper bound is the index of the last button in the array, so buttons indexed 0 to 2
        ' give a loop of 0 To 2.
        For i = 0 To optAutoTrans.GetIndex(optAutoTrans.Item(optAutoTrans.Count() - 1))
            If optAutoTrans.Item(i).Checked = True Then
                mintAutoComType = i
                Exit For
            End If
        Next i
        mblnOK = True

        ' Hiding rather than closing keeps the instance and its fields readable.
        Me.Hide()

ExitHandler:
        Exit Sub

ErrorHandler:
        ShowError()
        Resume ExitHandler

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mblnOK = False
        Me.Hide()
    End Sub


    Private Sub frmAutoRecType_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler

        IniLanguage.GetCaption(Me)

        ' For any other controller text, or a model index other than 1 or 3, the options keep
        ' their existing enabled state.
        If frmMain.DefInstance.cmbCType.Text = "Heidenhain ND 2xx B" Then
            optAutoTrans.Item(1).Enabled = False
            optAutoTrans.Item(2).Enabled = False
        ElseIf frmMain.DefInstance.cmbCType.Text = "Heidenhain ND 7xx" Then
            optAutoTrans.Item(1).Enabled = True
            If frmMain.DefInstance.cmbH7Model.SelectedIndex = 3 Then
                optAutoTrans.Item(2).Enabled = True
            ElseIf frmMain.DefInstance.cmbH7Model.SelectedIndex = 1 Then
                optAutoTrans.Item(2).Enabled = False
            End If
        End If


ExitHandler:
		Exit Sub
ErrorHandler: 
		ShowError()
		Resume ExitHandler
	End Sub
End Class
