' Edits serial-port settings stored in CalcModule fields. Load copies the stored baud rate, data
' bits, stop bits, parity, flow control and port into option buttons and the port list, and OK
' copies the checked choices back and sets cFlag to -1 before closing. Because Load clears cFlag
' first, a caller can tell OK from Cancel or other closing by reading the flag afterwards. A
' shared default instance is kept and rebuilt once the form is closed or hidden. For two
' controller types chosen on the main form, only baud rate and port stay editable.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmComm
	Inherits System.Windows.Forms.Form

	Private Shared m_vb6FormDefInstance As frmComm
	Private Shared m_InitializingDefInstance As Boolean

	Public Sub New()
		MyBase.New()
		' The first form built either through DefInstance or as the entry point's own type becomes
		' the shared default instance.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					' Any exception from this check is swallowed, so the form still initializes
					' without becoming the default.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		InitializeComponent()
	End Sub

	Public Shared Property DefInstance() As frmComm
		Get
			' A closed form (disposed, or only hidden when ShowDialog showed it) is replaced, so the next
			' access builds a new one and Load runs again, as after Unload.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed OrElse Not m_vb6FormDefInstance.Visible Then
				' Raised only around construction so the constructor stores this new form as the
				' default instance.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmComm()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmComm)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' Cancel leaves cFlag at the False value set by Load.
		On Error Resume Next
        Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		On Error GoTo ERR_Renamed
		Dim i As Short
		
		' The caption of the first checked button is stored as text, e.g. "9600"; if none is
		' checked, the old value is kept.
		For i = 0 To 9
			If optBaudrate(i).Checked Then
                CalcModule.cBaud = optBaudrate(i).Text
				Exit For
			End If
		Next 
		For i = 0 To 2
			If optDatabit(i).Checked Then
                CalcModule.cDataBit = optDatabit(i).Text
				Exit For
			End If
		Next 
		For i = 0 To 1
			If optStopbit(i).Checked Then
                CalcModule.cStopBit = optStopbit(i).Text
				Exit For
			End If
		Next 
		' Parity buttons 0 to 4 map to the letters N, O, E, M, S, matching the order Load uses.
		If optParity(0).Checked Then
            CalcModule.cParity = "N"
		ElseIf optParity(1).Checked Then 
            CalcModule.cParity = "O"
		ElseIf optParity(2).Checked Then 
            CalcModule.cParity = "E"
		ElseIf optParity(3).Checked Then 
            CalcModule.cParity = "M"
		ElseIf optParity(4).Checked Then 
            CalcModule.cParity = "S"
		End If
		' Flow buttons 0, 1 and 2 store 1, 2 and 0, the inverse of the mapping in Load.
		If optFlow(0).Checked Then
            CalcModule.cFlow = 1
		ElseIf optFlow(1).Checked Then 
            CalcModule.cFlow = 2
		ElseIf optFlow(2).Checked Then 
            CalcModule.cFlow = 0
		End If
		
        ' Only the exact texts COM1 to COM4 are accepted; anything else beeps, refocuses the list
        ' and returns with the form open, though the settings above are already written.
        Select Case cmbPort.Text
            Case "COM1"
                CalcModule.cPort = 1
            Case "COM2"
                CalcModule.cPort = 2
            Case "COM3"
                CalcModule.cPort = 3
            Case "COM4"
                CalcModule.cPort = 4
            Case Else
                VB.Beep()
                cmbPort.Focus()
                Exit Sub
        End Select
		
        ' -1 is True in Visual Basic and marks that OK completed.
        CalcModule.cFlag = -1
        Me.Close()
		
EXIT_Renamed:
		Exit Sub
' On any error the message is shown and the form stays open with cFlag unchanged.
ERR_Renamed: 
		ShowError()
		Resume EXIT_Renamed
	End Sub
	
	Private Sub frmComm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ERR_Renamed
		CenterForm(Me)
		GetCaption(Me)
		
        ' Cleared on every load so only a completed OK leaves it set.
        CalcModule.cFlag = False
		
        ' Unknown or empty values fall back to button 6 (9600); button 9 holds 150 out of numeric
        ' order.
        Select Case CalcModule.cBaud
            Case "110"
                optBaudrate(0).Checked = True
            Case "300"
                optBaudrate(1).Checked = True
            Case "600"
                optBaudrate(2).Checked = True
            Case "1200"
                optBaudrate(3).Checked = True
            Case "2400"
                optBaudrate(4).Checked = True
            Case "4800"
                optBaudrate(5).Checked = True
            Case "9600"
                optBaudrate(6).Checked = True
            Case "19200"
                optBaudrate(7).Checked = True
            Case "38400"
                optBaudrate(8).Checked = True
            Case "150"
                optBaudrate(9).Checked = True
            Case Else
                optBaudrate(6).Checked = True
        End Select

        Select Case CalcModule.cDataBit
            Case "6"
                optDatabit(0).Checked = True
            Case "7"
                optDatabit(1).Checked = True
            Case "8"
                optDatabit(2).Checked = True
            Case Else
                optDatabit(2).Checked = True
        End Select

        Select Case CalcModule.cStopBit
            Case "1"
                optStopbit(0).Checked = True
            Case "2"
                optStopbit(1).Checked = True
            Case Else
                optStopbit(0).Checked = True
        End Select

        Select Case CalcModule.cParity
            Case "N"
                optParity(0).Checked = True
            Case "O"
                optParity(1).Checked = True
            Case "E"
                optParity(2).Checked = True
            Case "M"
                optParity(3).Checked = True
            Case "S"
                optParity(4).Checked = True
            Case Else
                optParity(0).Checked = True
        End Select

        Select Case CalcModule.cFlow
            Case 1
                optFlow(0).Checked = True
            Case 2
                optFlow(1).Checked = True
            Case 0
                optFlow(2).Checked = True
            Case Else
                optFlow(2).Checked = True
        End Select

        cmbPort.Items.Clear()
		cmbPort.Items.Add("COM1")
		cmbPort.Items.Add("COM2")
		cmbPort.Items.Add("COM3")
		cmbPort.Items.Add("COM4")
        ' cPort 1 to 4 selects index 0 to 3; a value outside that range raises an error, which
        ' jumps to ShowError and skips the disabling below.
        cmbPort.SelectedIndex = CalcModule.cPort - 1

		' Both exact controller names are compared; for them every option except baud rate and
		' port is disabled.
		If frmMain.DefInstance.cmbCType.Text = "Heidenhain ND 2xx B" Or frmMain.DefInstance.cmbCType.Text = "Heidenhain ND 7xx" Then
			optDatabit(0).Enabled = False
			optDatabit(1).Enabled = False
			optDatabit(2).Enabled = False
			optStopbit(0).Enabled = False
			optStopbit(1).Enabled = False
			optParity(0).Enabled = False
			optParity(1).Enabled = False
			optParity(2).Enabled = False
			optParity(3).Enabled = False
			optParity(4).Enabled = False
			optFlow(0).Enabled = False
			optFlow(1).Enabled = False
			optFlow(2).Enabled = False
		End If
		
EXIT_Renamed:
		Exit Sub
ERR_Renamed: 
		ShowError()
		Resume EXIT_Renamed
	End Sub
End Class
