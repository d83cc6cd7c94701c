' Sends files to a machine controller and receives files from it over the serial port, and loads
' controller parameter and compensation files into the shared arrays and flags the rest of the
' form uses. SendRS and ReceiveRS follow the same order. They read the timeout and per-controller
' settings from the ini file and pick a file. They load the port settings with GetRSSettings and
' let frmComm edit them. Only when that dialog is not cancelled and cFlag is set do they save the
' settings with WriteRSSettings and open Comm1. The three ReadFile routines each ask for a
' parameter file, save its folder in the ini file, can read a compensation file, and then reset
' the axis combo and unit state. Every file dialog is set to raise an error on Cancel, so a cancel
' always ends in the routine's error handler.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Sends a text file line by line, adding the controller's configured line ending to each line.
	''' It waits for the output buffer to drain before sending the next line. Setting
	''' CancelAutoSend, or any error, jumps to EXITHERE, which closes the wait window, every open
	''' file and the port.
	''' </summary>
	Private Sub SendRS()
		On Error GoTo ERRORHANDLER
		
		
		Dim Wait As Integer
		Dim fnum As Short
		Dim sTxt As String
		Dim nbrLenOfLineEnd As Short 
		Dim lineends As String
		Dim sLineEndChars As String
		Dim compFileName As String
		Dim formSend As New frmSendWait
		
		Me.Cursor = Cursors.WaitCursor
		
		' nbrLenOfLineEnd holds the send timeout in seconds; it is compared later against
		' differences of VB.Timer.
		nbrLenOfLineEnd = CShort(VB.Val(getIni("Settings", "TimeOut", "", IniFilename)))
		
		' LineEnd is a comma list of character codes read at the fixed positions 1, 4 and 7, two
		' characters each. The default "13,10" yields Chr(13) then Chr(10), and "13,10,13" (length
		' 8) adds a third. Codes must be two digits to land at those positions.
		lineends = getIni(cmbCType.Text, "LineEnd", "13,10", IniFilename)
		sLineEndChars = Chr(VB.Val(VB.Left(lineends, 2)))
		If Len(lineends) > 4 Then sLineEndChars = sLineEndChars & Chr(VB.Val(Mid(lineends, 4, 2)))
		If Len(lineends) > 7 Then sLineEndChars = sLineEndChars & Chr(VB.Val(Mid(lineends, 7, 2)))
		
		CMDialog1.DialogTitle = GetMessage("Select file to be sent")
		CMDialog1.CancelError = True
		CMDialog1.Flags = &H1004S
		CMDialog1.Filter = GetMessage("Ascii text file") & " (*.txt)|*.txt|" & GetMessage("Heidenhain configuration file") & " (*.cma)|*.cma|" & GetMessage("Heidenhain compensation file") & " (*.com)|*.com|" & GetMessage("Other") & " (*.*)|*.*"
		' For the controller type named by this exact combo text, the dialog opens on the second
		' filter unless filter 2 or 3 was already chosen; every other type is reset to the first,
		' .txt filter.
		If cmbCType.Text = "Heidenhain TNC 426/430, iTNC530" Then
			If CMDialog1.FilterIndex < 2 Or CMDialog1.FilterIndex > 3 Then
				CMDialog1.DefaultExt = "*.cma"
				CMDialog1.FilterIndex = 2
			End If
		Else
			CMDialog1.DefaultExt = "*.txt"
			CMDialog1.FilterIndex = 1
		End If
		' Shows the open dialog. Because CancelError is set, a cancel raises an error that reaches
		' ERRORHANDLER before the port is touched.
		CMDialog1.Action = 1
		
		compFileName = CMDialog1.FileName()
		' GetRSSettings loads the stored settings for this controller type into the shared c*
		' variables that frmComm edits.
		GetRSSettings(cmbCType.Text)
		If frmComm.DefInstance.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
			GoTo EXITHERE
		End If
		DoEvents()
		If Not cFlag Then
			GoTo EXITHERE
		End If
		WriteRSSettings(cmbCType.Text)
		Comm1.CommPort = cPort
		' Settings takes the form baud,parity,databits,stopbits, for example 9600,N,8,1.
		Comm1.Settings = cBaud & "," & cParity & "," & cDataBit & "," & cStopBit
		Comm1.Handshaking = cFlow
		' With InputLen 0, reading Input returns the whole receive buffer, so this read empties
		' anything left over from earlier.
		Comm1.InputLen = 0
		Comm1.PortOpen = True
		sTxt = Comm1.Input
		
		formSend.Show()
		DoEvents()
		fnum = FreeFile()
		FileOpen(fnum, compFileName, OpenMode.Input)
		
		While Not EOF(fnum)
			DoEvents()
			If CancelAutoSend Then GoTo EXITHERE
			' LineInput strips each line's own ending, which is why the configured ending is
			' appended before output.
			sTxt = LineInput(fnum)
			sTxt = sTxt & sLineEndChars
			Comm1.Output = sTxt
			' Wait records when each line was handed over. The inner loop polls until the output
			' buffer is empty and gives up once the timeout has passed since this point.
			Wait = VB.Timer
			Do While Comm1.OutBufferCount > 0
				DoEvents()
				If CancelAutoSend Then GoTo EXITHERE
				DoEvents()
				' The timeout path closes the file, the window and the port itself, because it exits without
				' going through EXITHERE.
				If VB.Timer - Wait > nbrLenOfLineEnd Then
					ShowMsg(116)
					FileClose(fnum)
					formSend.Close()
					Comm1.PortOpen = False
					Me.Cursor = Cursors.Default
					Exit Sub
				End If
			Loop 
		End While
		' On success the file and port are closed here. Control then falls through into EXITHERE,
		' whose PortOpen check skips the port that is already closed.
		FileClose(fnum)
		Comm1.PortOpen = False
		formSend.Hide()
		MsgBox(GetMessage("The file has been sent successfully."), MsgBoxStyle.Information)
		
EXITHERE: 
		formSend.Close()
		' FileClose with no argument closes every file opened with FileOpen, which covers the
		' early exits from inside the send loop.
		FileClose()
		If Comm1.PortOpen Then
			Comm1.PortOpen = False
		End If
		Me.Cursor = Cursors.Default
		Exit Sub
		
ERRORHANDLER: 
		' Error 32755 resumes without a message, while any other error goes through ShowError
		' first; both paths end in the same cleanup.
		Select Case Err.Number
			Case 32755
				Resume EXITHERE
			Case Else
				ShowError()
				Resume EXITHERE
		End Select
		
	End Sub
	
	''' <summary>
	''' Receives serial data into a temporary file until the controller's footer text arrives or
	''' CancelIT is set, then copies that file over the chosen one. Writing to a temporary file
	''' first leaves an existing target untouched when the user cancels.
	''' </summary>
	Public Sub ReceiveRS()
		On Error GoTo ERRORHANDLER
		
		Me.Cursor = Cursors.WaitCursor
		
		Dim fnum As Short
		Dim FileName As String
		Dim sTxt As String
		Dim podavac As String
		Dim Wait As Integer
		Dim nbrLenOfLineEnd As Short
		Dim ParityError As Boolean
		Dim Bytes As Integer
		Dim sTail As String
		
		nbrLenOfLineEnd = CShort(VB.Val(getIni("Settings", "TimeOut", "", IniFilename)))
		' Footer holds the text that marks the end of a transfer, stored per controller type.
		podavac = getIni(cmbCType.Text, "Footer", "", IniFilename)
		
		'-- Get name of file to write
		CMDialog1.DialogTitle = GetMessage("Give filename for the file to be received")
		CMDialog1.FileName = ""
		CMDialog1.CancelError = True
		CMDialog1.Flags = &H2S + &H4S
		
		CMDialog1.Filter = GetMessage("Ascii text file") & " (*.txt)|*.txt|" & GetMessage("Heidenhain configuration file") & " (*.cma)|*.cma|" & GetMessage("Heidenhain compensation file") & " (*.com)|*.com|" & GetMessage("Other") & " (*.*)|*.*"
		If cmbCType.Text = "Heidenhain TNC 426/430, iTNC530" Then
			If CMDialog1.FilterIndex < 2 Or CMDialog1.FilterIndex > 3 Then
				CMDialog1.DefaultExt = "*.cma"
				CMDialog1.FilterIndex = 2
			End If
		Else
			CMDialog1.DefaultExt = "*.txt"
			CMDialog1.FilterIndex = 1
		End If
		' ShowSave raises an error on Cancel, so the port is never opened without a target name.
		CMDialog1.ShowSave()
		FileName = CMDialog1.FileName
		GetRSSettings(cmbCType.Text)
		If frmComm.DefInstance.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
			GoTo EXITHERE
		End If
		DoEvents()
		If Not cFlag Then
			GoTo EXITHERE
		End If
		WriteRSSettings(cmbCType.Text)
		Comm1.CommPort = cPort
		Comm1.Settings = cBaud & "," & cParity & "," & cDataBit & "," & cStopBit
		Comm1.Handshaking = cFlow
		Comm1.InputLen = 0
		Comm1.PortOpen = True
		sTxt = Comm1.Input
		Comm1.InputLen = 0
		Wait = VB.Timer
		'Ask a file number
		Dim FileNumber As Short
		FileNumber = FreeFile()
		Dim TempFileName As Object
		' The temporary file sits in the application folder and is deleted first. Opening in
		' Binary mode does not truncate, so this keeps an old file's tail out of the new data.
		TempFileName = VB6.GetPath & "\SydalorDraveRaTempFile.txt"
		If Dir(TempFileName, vbNormal) <> "" Then Kill(TempFileName)
		FileOpen(FileNumber, TempFileName, OpenMode.Binary) ' open file
		frmWait.DefInstance.Show()
		DoEvents()
		
		Do 
			' Each chunk is read as it arrives, appended to the temp file, added to the Bytes
			' count shown in the wait window, and restarts the Wait timestamp.
			If Comm1.InBufferCount > 0 Then
				sTxt = Comm1.Input
				
				' Any chunk containing "#" marks the transfer as having parity errors. The data is
				' still saved, and the warning appears only after the file is written.
				If InStr(sTxt, "#") Then
					ParityError = True
				End If
				
				FilePut(FileNumber, sTxt)
				Bytes = Bytes + Len(sTxt)
				frmWait.DefInstance.lblBytes.Text = Bytes
				Wait = VB.Timer
				' sTail keeps the last Len(podavac) - 1 characters of earlier chunks, so a footer
				' split between two chunks is found.
				If Len(podavac) > 1 Then sTail = VB.Right(sTail, Len(podavac) - 1) Else sTail = ""
				sTail = sTail & sTxt
				If InStr(sTail, podavac) > 0 Then
					' The footer ends the transfer only when more than 10 bytes arrived before the
					' current chunk. With Bytes at 40 and a 12-character chunk, 28 stops the loop;
					' a footer in a first 8-byte chunk gives 0, so reception continues.
					If Bytes - Len(sTxt) > 10 Then
						MsgBox(GetMessage("File received and saved"), vbInformation)
						Exit Do
					End If
				End If
			End If
			frmWait.DefInstance.BringToFront()
			DoEvents()
			' CancelIT is the only other way out of the loop, and it also skips the copy below.
			If CancelIT Then Exit Do
		Loop 
		
		FileClose(FileNumber)
		
		If Not CancelIT Then
			' The old target is deleted first because File.Copy with two arguments throws when the
			' destination already exists.
			If Dir(FileName, vbNormal) <> "" Then Kill(FileName)
			File.Copy(TempFileName, FileName)
		End If
		
		If Dir(TempFileName, vbNormal) <> "" Then Kill(TempFileName)
		
		Comm1.PortOpen = False
		frmWait.DefInstance.Close()
		
		If ParityError Then
			MsgBox(GetMessage("Parity errors occured during the communication"))
		End If
		
EXITHERE: 
		Me.Cursor = Cursors.Default
		Exit Sub
		
ERRORHANDLER: 
		' Unlike SendRS, error cleanup happens here, because EXITHERE in this routine only
		' restores the cursor.
		FileClose()
		If Comm1.PortOpen Then Comm1.PortOpen = False
		frmWait.DefInstance.Close()
		Select Case Err.Number
			Case 32755
				Resume EXITHERE
			Case Else
				ShowError()
				Resume EXITHERE
		End Select
	End Sub
	
	''' <summary>
	''' Reads a parameter file for the controller family named in the dialog title, then optionally
	''' its compensation file. It fills F16Par, the F16Comp arrays, and the shared inch and
	''' parameter-read flags.
	''' </summary>
	Sub ReadFileF16()
		On Error GoTo ERRORHANDLER
		
		' The axis combo must hold a number from 1 to 7. Non-numeric text makes CShort raise an
		' error, which the handler below turns into an exit without a message.
		If CShort(cmbFanucAx.Text) < 1 Or CShort(cmbFanucAx.Text) > 7 Then
			MsgBox(GetMessage("Value not in valid area!"))
			cmbFanucAx.Focus()
			Exit Sub
		End If
		
		CMDialog1.DialogTitle = GetMessage("Select Fanuc 16/18/160/180 parameter file to open")
		CMDialog1.FileName = ""
		
		CMDialog1.CancelError = True
		CMDialog1.Flags = &H1004S
		CMDialog1.DefaultExt = "*.*"
		CMDialog1.Filter = GetMessage("Ascii text file") & " (*.txt)|*.txt|" & GetMessage("Other") & " (*.*)|*.*"
		CMDialog1.FilterIndex = 2
		
		Dim boolF16Bothways As Boolean
		Dim lngLenInitDir As Integer
		Dim iResp As Short
		Dim sFileName As String
		Dim sIniText As String
		Dim sCompFileName As String
		Dim sPath As String
		
		''**** Fanuc 16/18/160/180
		sIniText = getIni("Fanuc 16/18/160/180", "InitDir", "C:\", IniFilename)
		CMDialog1.InitDir = sIniText
		CMDialog1.ShowOpen()
		' The folder of the chosen file, with its trailing backslash, is saved as the next
		' starting folder. For C:\data\p.txt, LastIndexOfAny returns 7 and Substring(0, 8) gives
		' C:\data\.
		lngLenInitDir = CMDialog1.FileName.LastIndexOfAny("\")
		sPath = CMDialog1.FileName.Substring(0, lngLenInitDir + 1)
		WriteIni("Fanuc 16/18/160/180", "InitDir", sPath, IniFilename)
		
		'UPGRADE_WARNING: The CommonDialog Filename value has changed to a fully qualified path. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		sFileName = CMDialog1.FileName
		Me.Cursor = Cursors.WaitCursor
		
		boolF16Bothways = False
		' boolF16Bothways is reset before the call and checked after it. When it stays False, the
		' both-direction checkbox is cleared and locked.
		If Not ReadParameterFileF16(sFileName, F16Par, gblnMachineIsInch, boolF16Bothways) Then
			MsgBox(GetMessage("No parameter data found"))
			gblnMachineParameterRead = False
			
		Else
			If Not boolF16Bothways = True Then
				chkBothDirection.Checked = False
				chkBothDirection.Enabled() = False
			Else : chkBothDirection.Enabled() = True
			End If
			
			gblnMachineParameterRead = True
			Me.Cursor = Cursors.Default
			sCompFileName = GetMessage("Parameters read. Do you want to read a compensation file?")
			iResp = MsgBox(sCompFileName, MsgBoxStyle.Question + MsgBoxStyle.YesNo)
			If iResp = vbYes Then
				CMDialog1.DialogTitle = GetMessage("Select Fanuc 16/18/160/180 compensation file to open")
				CMDialog1.FileName = ""
				
				CMDialog1.CancelError = True
				CMDialog1.Flags = &H1004S
				CMDialog1.DefaultExt = "*.*"
				CMDialog1.Filter = GetMessage("Ascii text file") & " (*.txt)|*.txt|" & GetMessage("Other") & " (*.*)|*.*"
				CMDialog1.FilterIndex = 2
				
				CMDialog1.ShowOpen()
				sFileName = CMDialog1.FileName
				Me.Cursor = Cursors.WaitCursor
				' On success the state is set to Unchecked and then Checked, so the change event
				' fires even if the box was already checked.
				If ReadCompensationFileF16(sFileName, F16Comp, F16CompPositive, F16CompNegative) Then
					MsgBox(GetMessage("File read successfully."))
					chkUseParFanuc.Enabled = True
					chkUseParFanuc.CheckState = System.Windows.Forms.CheckState.Unchecked
					chkUseParFanuc.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					MsgBox(GetMessage("Error in compensation parameter file reading."))
					' A failed read clears all three compensation arrays, so no partial data
					' remains in them.
					Array.Clear(F16Comp, 0, F16Comp.Length)
					Array.Clear(F16CompPositive, 0, F16CompPositive.Length)
					Array.Clear(F16CompNegative, 0, F16CompNegative.Length)
				End If
			End If
L2: 
			' Setting -1 and then 0 raises a selection change even when the first axis was already
			' selected.
			cmbFanucAx.SelectedIndex = -1
			cmbFanucAx.SelectedIndex = 0
			' The unit menus are disabled once machine data is loaded, and CheckUnit receives both
			' the machine and the measurement inch flags.
			mTomm.Enabled = False
			mToInch.Enabled = False
			
			CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
			
		End If
		
EXITSUB: 
		Me.Cursor = Cursors.Default
		Exit Sub
		
ERRORHANDLER: 
		' A cancelled compensation dialog still shows the parameters just read.
		If Err.Number = 32755 And iResp = vbYes Then Resume L2
		' Every other error, including a cancelled parameter dialog or a bad axis value, leaves
		' without a message and skips L2.
		Resume EXITSUB
	End Sub
	
	''' <summary>
	''' Follows the same flow as ReadFileF16, without the axis check or the both-direction handling.
	''' Answering No to the compensation question here disables and clears chkUseParFanuc, and
	''' unexpected errors are reported through ShowError.
	''' </summary>
	Sub ReadFileF30()
		On Error GoTo ErrorHandler
		
		CMDialog1.DialogTitle = GetMessage("Select Fanuc 30 parameter file to open")
		CMDialog1.FileName = ""
		
		CMDialog1.CancelError = True
		CMDialog1.Flags = &H1004S
		CMDialog1.DefaultExt = "*.*"
		CMDialog1.Filter = GetMessage("Ascii text file") & " (*.txt)|*.txt|" & GetMessage("Other") & " (*.*)|*.*"
		CMDialog1.FilterIndex = 2
		
		Dim lngLenInitDir As Integer
		Dim iResp As Short
		Dim sFileName As String
		Dim sIniText As String
		Dim sWait As String
		Dim sPath As String
		
		''''''*** Fanuc 30
		sIniText = getIni("Fanuc 30", "InitDir", "C:\", IniFilename)
		CMDialog1.InitDir = sIniText
		
		CMDialog1.ShowOpen()
		
		lngLenInitDir = CMDialog1.FileName.LastIndexOfAny("\")
		sPath = CMDialog1.FileName.Substring(0, lngLenInitDir + 1)
		WriteIni("Fanuc 30", "InitDir", sPath, IniFilename)
		'''''*** Fanuc 30
		sFileName = CMDialog1.FileName
		Me.Cursor = Cursors.WaitCursor

		If Not ReadParameterFileF30(sFileName, F30Par, gblnMachineIsInch) Then
			MsgBox(GetMessage("No parameter data found"))
			gblnMachineParameterRead = False
			
		Else
			gblnMachineParameterRead = True
			Me.Cursor = Cursors.Default
			sWait = GetMessage("Parameters read. Do you want to read a compensation file?")
			Me.Cursor = Cursors.Default
			iResp = MsgBox(sWait, MsgBoxStyle.Question + MsgBoxStyle.YesNo)
			If iResp = vbYes Then
				CMDialog1.DialogTitle = GetMessage("Select Fanuc 30 compensation file to open")
				CMDialog1.FileName = ""
				CMDialog1.CancelError = True
				CMDialog1.Flags = &H1004S
				CMDialog1.DefaultExt = "*.*"
				CMDialog1.Filter = GetMessage("Ascii text file") & " (*.txt)|*.txt|" & GetMessage("Other") & " (*.*)|*.*"
				CMDialog1.FilterIndex = 2
				CMDialog1.ShowOpen()
				sFileName = CMDialog1.FileName
				Me.Cursor = Cursors.WaitCursor
				' Only Checked is set here, so no change event fires if the box was already
				' checked.
				If ReadCompensationFileF30(sFileName, F30Comp, F30CompPositive, F30CompNegative) = True Then
					MsgBox(GetMessage("Compensation file read successfully."))
					chkUseParFanuc.Enabled = True
					chkUseParFanuc.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					MsgBox(GetMessage("Error in compensation parameter file reading."))
					Array.Clear(F30Comp, 0, F30Comp.Length)
					Array.Clear(F30CompPositive, 0, F30CompPositive.Length)
					Array.Clear(F30CompNegative, 0, F30CompNegative.Length)
				End If
			Else
				chkUseParFanuc.Enabled = False
				chkUseParFanuc.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
L2: 
			cmbFanucAx.SelectedIndex = -1
			cmbFanucAx.SelectedIndex = 0
			mTomm.Enabled = False
			mToInch.Enabled = False

			CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
		End If
		
EXITSUB: 
		Me.Cursor = Cursors.Default
		Exit Sub
		
ErrorHandler: 
		' iResp stays 0 until the compensation question is answered. A cancel in the parameter
		' dialog therefore exits, while a cancel in the compensation dialog resumes at L2 with the
		' parameters already read.
		If Err.Number = 32755 And iResp = vbYes Then Resume L2
		If Err.Number = 32755 Then
			Resume EXITSUB
		Else
			ShowError()
			Resume EXITSUB
		End If
	End Sub

	''' <summary>
	''' Follows the same flow as ReadFileF30 for another controller family, except that its
	''' compensation data goes into the single F15Comp array.
	''' </summary>
	Sub ReadFileF15()
		On Error GoTo ErrorHandler
		
		CMDialog1.DialogTitle = GetMessage("Select Fanuc 15 parameter file to open")
		CMDialog1.FileName = ""
		
		CMDialog1.CancelError = True
		CMDialog1.Flags = &H1004S
		CMDialog1.DefaultExt = "*.*"
		CMDialog1.Filter = GetMessage("Ascii text file") & " (*.txt)|*.txt|" & GetMessage("Other") & " (*.*)|*.*"
		CMDialog1.FilterIndex = 2
		
		Dim lngLenInitDir As Integer
		Dim iResp As Short
		Dim sFileName As String
		Dim sIniText As String
		Dim sWait As String
		Dim sPath As String
		
		'''*** Fanuc 15
		sIniText = getIni("Fanuc 15", "InitDir", "C:\", IniFilename)
		CMDialog1.InitDir = sIniText
		
		CMDialog1.ShowOpen()
		
		lngLenInitDir = CMDialog1.FileName.LastIndexOfAny("\")
		sPath = CMDialog1.FileName.Substring(0, lngLenInitDir + 1)

		WriteIni("Fanuc 15", "InitDir", sPath, IniFilename)
		'''*** Fanuc 15
		
		sFileName = CMDialog1.FileName
		Me.Cursor = Cursors.WaitCursor

		If Not ReadParameterFileF15(sFileName, F15Par, gblnMachineIsInch) Then
			MsgBox(GetMessage("No parameter data found"))
			gblnMachineParameterRead = False
			
		Else
			gblnMachineParameterRead = True
			Me.Cursor = Cursors.Default
			sWait = GetMessage("Parameters read. Do you want to read a compensation file?")
			Me.Cursor = Cursors.Default
			iResp = MsgBox(sWait, MsgBoxStyle.Question + MsgBoxStyle.YesNo)
			If iResp = vbYes Then
				CMDialog1.DialogTitle = GetMessage("Select Fanuc 15 compensation file to open")
				CMDialog1.FileName = ""
				CMDialog1.CancelError = True
				CMDialog1.Flags = &H1004S
				CMDialog1.DefaultExt = "*.*"
				CMDialog1.Filter = GetMessage("Ascii text file") & " (*.txt)|*.txt|" & GetMessage("Other") & " (*.*)|*.*"
				CMDialog1.FilterIndex = 2
				
				CMDialog1.ShowOpen()
				'Direction is included also always in this Controller, no need for bothway
				sFileName = CMDialog1.FileName
				Me.Cursor = Cursors.WaitCursor
				If ReadCompensationFileF15(sFileName, F15Comp) Then
					MsgBox(GetMessage("Compensation file read successfully."))
					chkUseParFanuc.Enabled = True
					chkUseParFanuc.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					MsgBox(GetMessage("Error in compensation parameter file reading."))
					' Only F15Comp needs clearing on failure, since it is the one compensation
					' array this reader fills.
					Array.Clear(F15Comp, 0, F15Comp.Length)
				End If
			Else
				chkUseParFanuc.Enabled = False
				chkUseParFanuc.CheckState = System.Windows.Forms.CheckState.Unchecked

			End If
L2: 
			cmbFanucAx.SelectedIndex = -1
			cmbFanucAx.SelectedIndex = 0
			mTomm.Enabled = False
			mToInch.Enabled = False

			CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
		End If

EXITSUB: 
		Me.Cursor = Cursors.Default
		Exit Sub

ErrorHandler: 
		If Err.Number = 32755 And iResp = vbYes Then Resume L2
		If Err.Number = 32755 Then
			Resume EXITSUB
		Else
			ShowError()
			Resume EXITSUB
		End If
	End Sub

End Class
