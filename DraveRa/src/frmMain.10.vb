' Transfers files between the PC and a controller over a serial port by sending fixed ESC-prefixed
' commands, each ended with CR, and waiting for ACK after most of them. mfAutoReceiveH2 collects
' the incoming data in a temporary file. mfAutoSendH2 streams a text file line by line. Both read
' the port settings, cFlag and the TimeOut value from DraveRa.ini, show frmComm first, and poll a
' shared cancel flag (CancelIT or CancelAutoSend) in every wait loop. Every exit runs through the
' Ausgang label, which closes the wait window, open files and the port, then restores the cursor.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives a block from the controller into a temporary file and copies it to fName only after
    ''' the closing commands. Returns True only when the whole sequence, including the final S0000
    ''' command, finishes. Cancel and NACK leave through Ausgang. A timeout during the opening
    ''' commands also leaves through Ausgang.
    ''' </summary>
    Private Function mfAutoReceiveH2(ByRef fName As String, ByRef intComType As GENERAL.AutoTransType) As Boolean
		Dim startTime As Integer
		Dim n As Integer
		Dim Send2Ready As Boolean
		Dim NullTransmissions As Boolean
        Dim stmp As String

        ' Any runtime error goes to Ausgang2. Ausgang2 resumes at Ausgang, so the temp file, the
        ' port and the cursor are still cleaned up after an error.
        On Error GoTo Ausgang2


        ' Clears the cancel flag before the transfer starts, so a cancel left over from an earlier
        ' run cannot stop this one at the first check.
        CancelIT = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim TOut As Short ' sec

        ' TimeOut comes with DraveRa.ini. A value above 32767 overflows Short and goes to Ausgang2.
        TOut = Val(GENERAL.getIni("Settings", "TimeOut", "", IniFilename))
		
		Dim FilNr As Short
		Dim SearchChar As String
		Dim s As String
		Dim suche As String
		Dim proz As Short
		Dim x As Short
		Dim TempFile As String
		SearchChar = "*"
		FilNr = FreeFile
		TempFile = VB6.GetPath & "\SydalorDraveRaTemp.txt"
		' The old temp file is deleted first because opening a file in Binary mode does not
		' truncate it. Without this, a shorter transfer would leave stale bytes from a previous
		' run after the new data.
		If Dir(TempFile) <> "" Then Kill(TempFile)
		FileOpen(FilNr, TempFile, OpenMode.Binary)
        GENERAL.GetRSSettings(cmbCType.Text)
		' The transfer runs only if the dialog was not cancelled and cFlag is set. Otherwise
		' control falls through to Ausgang and the function returns False.
		If frmComm.DefInstance.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
			System.Windows.Forms.Application.DoEvents()
			If cFlag Then
                GENERAL.WriteRSSettings(cmbCType.Text)
                Comm1.CommPort = cPort
                Comm1.Settings = cBaud & "," & cParity & "," & cDataBit & "," & cStopBit
                Comm1.Handshaking = cFlow
                ' With InputLen 0, each Input call returns the whole receive buffer. The read on
                ' the next line therefore discards anything pending before the first command is
                ' sent.
                Comm1.InputLen = 0
				Comm1.PortOpen = True
				s = CStr(Comm1.Input)
				frmWait.DefInstance.Show()
				System.Windows.Forms.Application.DoEvents()
				' RecXComp sends 15 commands: the 12 shared ones, then T0101, T0101 and T0104.
				' RecParam sends 13. Send2Ready is set while the last command is built, so the
				' next pass exits; for RecXComp the loop simply ends at 15.
				For x = 1 To 15
                    If GENERAL.CancelIT Then GoTo Ausgang
                    If Send2Ready Then Exit For
                    Select Case x
                        Case 1
                            stmp = Chr(27) & "S0000" & Chr(13)
                        Case 2
                            stmp = Chr(27) & "S0001" & Chr(13)
                        Case 3
                            stmp = Chr(27) & "T1000" & Chr(13)
                        Case 4
                            stmp = Chr(27) & "T0000" & Chr(13)
                        Case 5
                            stmp = Chr(27) & "T0004" & Chr(13)
                        Case 6
                            stmp = Chr(27) & "T0008" & Chr(13)
                        Case 7
                            stmp = Chr(27) & "T0006" & Chr(13)
                        Case 8
                            stmp = Chr(27) & "T0001" & Chr(13)
                        Case 9
                            stmp = Chr(27) & "T0005" & Chr(13)
                        Case 10
                            stmp = Chr(27) & "T0003" & Chr(13)
                        Case 11
                            stmp = Chr(27) & "T0104" & Chr(13)
                        Case 12
                            stmp = Chr(27) & "T0104" & Chr(13)
                        Case Else
                    End Select

                    If x > 12 And intComType = GENERAL.AutoTransType.RecXComp Then
                        Select Case x
                            Case 13
                                stmp = Chr(27) & "T0101" & Chr(13)
                            Case 14
                                stmp = Chr(27) & "T0101" & Chr(13)
                            Case 15
                                stmp = Chr(27) & "T0104" & Chr(13)
                                Send2Ready = True
                            Case Else
                        End Select
                    End If

                    If x > 12 And intComType = GENERAL.AutoTransType.RecParam Then
                        Select Case x
                            Case 13
                                stmp = Chr(27) & "T0104" & Chr(13)
                                Send2Ready = True
                            Case Else
                        End Select

                    End If

                    'Now we send it
                    Comm1.Output = stmp
					' suche is cleared so that an ACK left from the previous command cannot
					' satisfy the new wait.
					suche = ""
                    startTime = CInt(Microsoft.VisualBasic.DateAndTime.Timer)
                    If x = 1 Then
                        ' The first command gets a fixed 2 second pause instead of an ACK wait.
                        Sleep(2000)
                    Else
                        ' suche holds everything returned by one read. The wait therefore ends
                        ' only when a single read returns exactly ACK; a read holding ACK plus
                        ' other bytes keeps looping until the timeout.
                        While suche <> ACK
                            If GENERAL.CancelIT Then GoTo Ausgang
                            If suche = NACK Then
                                MsgBox(IniLanguage.GetMessage("Command not recognized!"), MsgBoxStyle.Critical)
                                GoTo Ausgang
                            End If
                            System.Windows.Forms.Application.DoEvents()
                            'Check Timeout
                            If Microsoft.VisualBasic.DateAndTime.Timer - startTime > TOut Then
                                ShowMsg(116)
                                Comm1.PortOpen = False
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                GoTo Ausgang
                            End If
                            'Read it from buffer
                            Comm1.InputLen = 0
                            suche = CStr(Comm1.Input)
                        End While
                    End If
                Next x

                'Now read the file
                startTime = CInt(Microsoft.VisualBasic.DateAndTime.Timer)
                ' proz counts asterisks across all chunks received. x is reused here as the search
                ' position inside one chunk.
                proz = 0
                x = 1
                Do 'Start of Read Loop
                    If GENERAL.CancelIT Then GoTo Ausgang
                    If Comm1.InBufferCount > 0 Then

                        s = Comm1.Input
                        x = 1
                        ' A "#" anywhere in a chunk marks the transfer for a parity warning
                        ' afterwards. The chunk is still saved unchanged.
                        If InStr(s, "#") Then
                            NullTransmissions = True
                        End If

                        ' Each chunk is appended to the temp file as received. n is the running
                        ' byte total shown on the wait form.
                        FilePut(FilNr, s)
                        n = n + Len(s)
                        frmWait.DefInstance.lblBytes.Text = CStr(n)
                        startTime = CInt(Microsoft.VisualBasic.DateAndTime.Timer)
                        ' Example: for the chunk "*AB*", InStr from 1 finds 1, so x becomes 2 and
                        ' proz 1. From 2 it finds 4, so x becomes 5 and proz 2. From 5 it finds
                        ' nothing and the loop ends.
                        Do While InStr(x, s, SearchChar) > 0
                            x = InStr(x, s, SearchChar) + 1
                            proz = proz + 1
                        Loop

                        ' The count is tested only after a whole chunk. This read loop checks no
                        ' timeout, so it ends only on cancel or when the running count equals 2.
                        If proz = 2 Then Exit Do

                    End If
                    frmWait.DefInstance.BringToFront()
                    System.Windows.Forms.Application.DoEvents()
                Loop

                ' The temp file is closed here so that File.Copy further down sees its complete
                ' content.
                FileClose(FilNr)
                frmWait.DefInstance.Close()
                'transfer completed
                If NullTransmissions Then MsgBox(IniLanguage.GetMessage("Parity errors occured during the communication"))

                If Not GENERAL.CancelIT Then
                    'Now close the communication
                    For x = 1 To 2
                        If x = 1 Then 'Close Commication
                            stmp = Chr(27) & "T0100" & Chr(13)
                        ElseIf x = 2 Then
                            stmp = Chr(27) & "S0002" & Chr(13)
                        End If

                        Comm1.Output = stmp
                        suche = ""
                        startTime = CInt(Microsoft.VisualBasic.DateAndTime.Timer)
                        Do Until suche = ACK
                            If GENERAL.CancelIT Then GoTo Ausgang
                            If suche = NACK Then
                                MsgBox("Command not recognized!", MsgBoxStyle.Critical)
                                GoTo Ausgang
                            End If
                            System.Windows.Forms.Application.DoEvents()
                            'Check Timeout
                            If Microsoft.VisualBasic.DateAndTime.Timer - startTime > TOut Then
                                ShowMsg(116)
                                Comm1.PortOpen = False
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                GoTo Ausgang
                            End If
                            'Read it from buffer
                            Comm1.InputLen = 0
                            suche = CStr(Comm1.Input)
                        Loop
                    Next x

                    ' File.Copy without an overwrite argument throws if the destination exists.
                    ' The old file is therefore removed first; a failure here goes to Ausgang2.
                    If Dir(fName) <> "" Then Kill(fName)
                    System.IO.File.Copy(TempFile, fName)
                    MsgBox(IniLanguage.GetMessage("File received and saved"), MsgBoxStyle.Information)
                Else
                    GoTo Ausgang
                End If


                'Now enable send. S0000 resets the unit, which gives no answer (as after the first
                ' command); suche still holds the ACK of S0002, so the wait below ends at once.
                stmp = Chr(27) & "S0000" & Chr(13)
                Comm1.Output = stmp
                startTime = CInt(Microsoft.VisualBasic.DateAndTime.Timer)
				Do Until suche = ACK
                    If GENERAL.CancelIT Then GoTo Ausgang
                    If suche = NACK Then
                        MsgBox(IniLanguage.GetMessage("Command not recognized!"), MsgBoxStyle.Critical)
                        GoTo Ausgang
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    'Check Timeout
                    If Microsoft.VisualBasic.DateAndTime.Timer - startTime > TOut Then
                        ShowMsg(116)
                        Comm1.PortOpen = False
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        GoTo Ausgang
                    End If
                    'Read it from buffer
                    Comm1.InputLen = 0
					suche = CStr(Comm1.Input)
				Loop
				mfAutoReceiveH2 = True
			End If
		End If
		
' Reached on success, cancel, NACK, timeout, error and a cancelled dialog alike. The temp file is
' deleted in every case, since fName already has its copy on success.
Ausgang: 
		frmWait.DefInstance.Close()
		' FileClose with no arguments closes every file opened with FileOpen. This also covers an
		' error raised before the temp file was closed at the end of the read loop.
		FileClose()
        If Dir(TempFile) <> "" Then Kill(TempFile)
        If Comm1.PortOpen Then
            Comm1.PortOpen = False
        End If
		Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Function

Ausgang2:
        ' Error number 32755 skips ShowError and goes straight to cleanup. Every other error is
        ' shown first.
        If Err.Number = 32755 Then
            Resume Ausgang
        End If
        ShowError()
        Resume Ausgang
    End Function

    ''' <summary>
    ''' Sends fName to the controller. It opens the port as the receive path does and sends the
    ''' shared 12 commands plus T0101 (once for SendXComp, three times for SendParam), each
    ''' acknowledged. It then writes the file line by line and closes with T0100, S0002 and S0000.
    ''' Returns True only when all of that completes; CancelAutoSend, NACK, timeouts and errors
    ''' leave through Ausgang with False.
    ''' </summary>
    Private Function mfAutoSendH2(ByRef fName As String, ByRef intComType As GENERAL.AutoTransType) As Boolean
        Dim startTime As Integer
        Dim Send2Ready As Boolean
        Dim stmp As String
        Dim strCR As String

        On Error GoTo Ausgang2

        ' A new window instance is made on each call and closed at Ausgang on every exit.
        Dim MessageWindow As New frmSendWait

        Dim TOut As Short ' sec
        TOut = Val(GENERAL.getIni("Settings", "TimeOut", "", IniFilename))

        Dim FilNr, x As Short
        Dim s, suche As String

        'Settings for End of Line
        Dim strLineEnd As String
        ' LineEnd lists two-digit character codes separated by commas. Example: with "13,10", Left
        ' gives "13" (CR), the length 5 exceeds 4 so Mid from 4 gives "10" (LF), and the length is
        ' not over 7, so strCR is CR LF. A third code would start at position 7.
        strLineEnd = getIni(cmbCType.Text, "LineEnd", "13,10", IniFilename)
        strCR = Chr(Val(Strings.Left(strLineEnd, 2)))
        If Len(strLineEnd) > 4 Then strCR = strCR & Chr(Val(Mid(strLineEnd, 4, 2)))
        If Len(strLineEnd) > 7 Then strCR = strCR & Chr(Val(Mid(strLineEnd, 7, 2)))

        GENERAL.GetRSSettings(cmbCType.Text)


        If frmComm.DefInstance.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            System.Windows.Forms.Application.DoEvents()
            If cFlag Then
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                'Save Settings
                GENERAL.WriteRSSettings(cmbCType.Text)
                Comm1.CommPort = cPort
                Comm1.Settings = cBaud & "," & cParity & "," & cDataBit & "," & cStopBit
                Comm1.Handshaking = cFlow
                Comm1.InputLen = 0
                Comm1.PortOpen = True
                s = CStr(Comm1.Input)

                MessageWindow.Show()
                System.Windows.Forms.Application.DoEvents()
                ' SendParam builds 15 commands and leaves at x 16; SendXComp builds 13 and leaves
                ' at x 14. Send2Ready is tested before the cancel flag, so once the last command
                ' is acknowledged a cancel no longer stops the command phase.
                For x = 1 To 16
                    'Check to see if communication is ready (all commands are sent)
                    If Send2Ready = True Then Exit For
                    If GENERAL.CancelAutoSend Then GoTo Ausgang
                    Select Case x
                        Case 1
                            'Close the communication between CNC and Quattro
                            stmp = Chr(27) & "S0000" & Chr(13)
                        Case 2
                            'Disable the send to insound the CNC 
                            stmp = Chr(27) & "S0001" & Chr(13)
                        Case 3
                            'Prepare data block 0
                            stmp = Chr(27) & "T1000" & Chr(13)
                        Case 4
                            'Load data block 1
                            stmp = Chr(27) & "T0000" & Chr(13)
                        Case 5
                            'Build up parameter
                            stmp = Chr(27) & "T0004" & Chr(13)
                        Case 6
                            'Append some bytes
                            stmp = Chr(27) & "T0008" & Chr(13)
                        Case 7
                            'Write to CNC-RAM/ROM
                            stmp = Chr(27) & "T0006" & Chr(13)
                        Case 8
                            'Prepare for Send
                            stmp = Chr(27) & "T0001" & Chr(13)
                        Case 9
                            'Remove parameter
                            stmp = Chr(27) & "T0005" & Chr(13)
                        Case 10
                            'Set up for reception
                            stmp = Chr(27) & "T0003" & Chr(13)
                        Case 11
                            'Communication wavebeginning
                            stmp = Chr(27) & "T0104" & Chr(13)
                        Case 12
                            'Communication wavebeginning
                            stmp = Chr(27) & "T0104" & Chr(13)
                        Case Else
                    End Select

                    If x > 12 And intComType = GENERAL.AutoTransType.SendParam Then
                        Select Case x
                            Case 13
                                ' set up parameter in cnc
                                stmp = Chr(27) & "T0101" & Chr(13)
                            Case 14
                                'if already set - next search parameter
                                stmp = Chr(27) & "T0101" & Chr(13)
                            Case 15
                                'if ready then select
                                stmp = Chr(27) & "T0101" & Chr(13)
                                Send2Ready = True
                            Case Else
                        End Select
                    End If

                    If x = 13 And intComType = GENERAL.AutoTransType.SendXComp Then
                        ' set up parameter in cnc
                        stmp = Chr(27) & "T0101" & Chr(13)
                        Send2Ready = True
                    End If

                    'Now we send it
                    Comm1.Output = stmp
                    suche = ""
                    startTime = CInt(Microsoft.VisualBasic.DateAndTime.Timer)

                    ' As in the receive path, the first command gets a fixed pause and no ACK
                    ' wait.
                    If x = 1 Then
                        Sleep(2000)
                    Else

                        ' The same rule as in the receive path applies: one read must return
                        ' exactly ACK.
                        While suche <> ACK
                            If GENERAL.CancelAutoSend Then GoTo Ausgang
                            If suche = NACK Then
                                MsgBox(IniLanguage.GetMessage("Command not recognized!"), MsgBoxStyle.Critical)
                                GoTo Ausgang
                            End If
                            System.Windows.Forms.Application.DoEvents()
                            'Check Timeout
                            If Microsoft.VisualBasic.DateAndTime.Timer - startTime > TOut Then
                                ShowMsg(116)
                                Comm1.PortOpen = False
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                GoTo Ausgang
                            End If
                            'Read it from buffer
                            Comm1.InputLen = 0
                            suche = CStr(Comm1.Input)
                        End While
                    End If
                Next x

                FilNr = FreeFile()
                ' The file is opened only after every command has been acknowledged. If opening
                ' fails, the error goes to Ausgang2, which shows it and closes the port at
                ' Ausgang.
                FileOpen(FilNr, fName, OpenMode.Input)

                While Not EOF(FilNr)
                    ' LineInput drops the line terminator, so strCR puts the configured line end
                    ' back. Example: the line "G01 X10" goes out as "G01 X10" followed by CR LF.
                    stmp = LineInput(FilNr)
                    stmp = stmp & strCR
                    Comm1.Output = stmp
                    startTime = CInt(Microsoft.VisualBasic.DateAndTime.Timer)
                    ' Lines are not acknowledged. The next line is written only when the output
                    ' buffer has drained, and each line has its own TOut window starting at its
                    ' write.
                    Do Until Comm1.OutBufferCount <= 0
                        System.Windows.Forms.Application.DoEvents()

                        'Check Timeout
                        If Microsoft.VisualBasic.DateAndTime.Timer - startTime > TOut Then
                            ShowMsg(116)
                            ' Unlike the command waits, the port is not closed here; Ausgang
                            ' closes it.
                            GoTo Ausgang
                        End If
                    Loop
                    'Buffer is empty so we are ready to send the next record
                End While

                For x = 1 To 3
                    If x = 1 Then 'Close Commication
                        stmp = Chr(27) & "T0100" & Chr(13)
                    ElseIf x = 2 Then
                        stmp = Chr(27) & "S0002" & Chr(13)
                    ElseIf x = 3 Then
                        stmp = Chr(27) & "S0000" & Chr(13)
                    End If
                    Comm1.Output = stmp
                    ' S0000 resets the unit, which gives no answer, so its wait ends on the ACK of S0002.
                    If x < 3 Then suche = ""
                    startTime = CInt(Microsoft.VisualBasic.DateAndTime.Timer)
                    Do Until suche = ACK
                        If GENERAL.CancelAutoSend Then GoTo Ausgang
                        If suche = NACK Then
                            MsgBox(IniLanguage.GetMessage("Command not recognized!"), MsgBoxStyle.Critical)
                            GoTo Ausgang
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        'Check Timeout
                        If Microsoft.VisualBasic.DateAndTime.Timer - startTime > TOut Then
                            ShowMsg(116)
                            Comm1.PortOpen = False
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            GoTo Ausgang
                        End If
                        'Read it from buffer
                        Comm1.InputLen = 0
                        suche = CStr(Comm1.Input)
                    Loop
                Next x

                ' The progress window is hidden before the completion message so that it does not
                ' stay over the message box.
                MessageWindow.Hide()
                MsgBox(IniLanguage.GetMessage("Sending file completed."), MsgBoxStyle.Information)
                ' This is set only after T0100 and S0002 have been acknowledged and S0000 sent.
                mfAutoSendH2 = True
            End If
        End If

' FileClose releases fName if it is still open after a cancel, timeout or error. Nothing is
' deleted on this path.
Ausgang:
        MessageWindow.Close()
        FileClose()

        If Comm1.PortOpen Then
            Comm1.PortOpen = False
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Function

Ausgang2:
        ' Every error is shown here, unlike the receive path, which passes error 32755 over
        ' silently.
        ShowError()
        Resume Ausgang
    End Function

End Class
