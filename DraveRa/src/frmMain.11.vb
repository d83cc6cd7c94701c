' Drives data transfers with a controller over the MSComm serial port, and checks files before
' they are sent. Receive and send both open the port with the settings confirmed in the
' communication dialog. They then step through a fixed list of escape commands, waiting after each
' one for an exact ACK within the configured TimeOut, before moving data and finishing with T0129,
' S0002 and S0000. Receive spools everything into a temporary file and copies it over the target
' only after the closing commands are acknowledged; send streams the target file line by line with
' a configurable line end. All three methods leave through a closeFile label that closes files,
' the port and any wait form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports MSCommLib
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives data into fName and returns True only when the dialog is confirmed, cFlag is set,
    ''' receiving is not cancelled, and T0129 and S0002 are acknowledged; every other exit leaves
    ''' the result False. intComType sets how many extra commands follow the twelve common ones. X
    ''' ends at step 15, Y at 16, Z at 17 and RecParam at 13, and each of these ends with T0104.
    ''' </summary>
    Private Function mfAutoReceiveH7(ByRef fName As String, ByRef intComType As AutoTransType) As Boolean
        On Error GoTo Err_Renamed
        Dim dStart As Integer
        Dim i, nErrPrev As Short
        Dim sAnsw As String
        Dim dBytesReceived As Integer
        Dim Command, s, sFilter As String
        Dim rFlag As Boolean
        Dim fileNum As Short
        Dim pariry As Boolean
        Dim Buff As String
        Dim Buff2 As Object
        Dim nLength As Short
        ' Cleared so that a cancel from an earlier transfer does not stop this one; every wait
        ' loop below polls it.
        CancelIT = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' TimeOut is in seconds; it comes with DraveRa.ini.
        nLength = Val(getIni("Settings", "TimeOut", "", IniFilename))
        ' End marker: the data phase stops once two '*' characters have arrived in total.
        sFilter = "*"
        ' Spool file in the application folder, deleted before and after use, so fName is touched
        ' only by the final copy.
        Buff2 = VB6.GetPath() & "\SydalorDraveRaTempFile.txt"
        'delete temp file if exists
        If (Dir(Buff2) <> "") Then Kill(Buff2)
        fileNum = FreeFile
        'open the temporary file
        FileOpen(fileNum, Buff2, OpenMode.Binary)
        ' Loads the stored port settings for the selected controller type into cPort, cBaud and
        ' the other shared values that the dialog edits; the port is opened only if cFlag is True
        ' afterwards.
        GetRSSettings(cmbCType.Text)
        If frmComm.DefInstance.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
            System.Windows.Forms.Application.DoEvents()
            If cFlag Then
                WriteRSSettings(cmbCType.Text)
                Comm1.CommPort = cPort
                ' MSComm settings string in the form baud,parity,databits,stopbits, for example
                ' 9600,E,7,1.
                Comm1.Settings = cBaud & "," & cParity & "," & cDataBit & "," & cStopBit
                Comm1.Handshaking = cFlow
                ' InputLen 0 makes each Input read return the whole receive buffer; the draining
                ' read below and every ACK poll rely on this.
                Comm1.InputLen = 0
                Comm1.PortOpen = True
                'empty the buffer
                Buff = Comm1.Input
                frmWait.DefInstance.Show()
                System.Windows.Forms.Application.DoEvents()
                ' Handshake: each command is sent and, except the first, acknowledged before the
                ' next; rFlag ends the loop after the last command for the chosen type.
                For i = 1 To 17
                    If CancelIT = True Then
                        GoTo closeFile
                    End If
                    Select Case i
                        Case 1
                            Command = Chr(27) & "S" & "0000" & vbCr
                        Case 2
                            Command = Chr(27) & "S" & "0001" & vbCr
                        Case 3
                            Command = Chr(27) & "T" & "1000" & vbCr
                        Case 4
                            Command = Chr(27) & "T" & "0000" & vbCr
                        Case 5
                            Command = Chr(27) & "T" & "0004" & vbCr
                        Case 6
                            Command = Chr(27) & "T" & "0008" & vbCr
                        Case 7
                            Command = Chr(27) & "T" & "0006" & vbCr
                        Case 8
                            Command = Chr(27) & "T" & "0001" & vbCr
                        Case 9
                            Command = Chr(27) & "T" & "0005" & vbCr
                        Case 10
                            Command = Chr(27) & "T" & "0003" & vbCr
                        Case 11
                            Command = Chr(27) & "T" & "0104" & vbCr
                        Case 12
                            Command = Chr(27) & "T" & "0104" & vbCr
                        ' Steps 13 and later depend on the transfer type; for a type not listed
                        ' here, Command keeps the value from step 12.
                        Case Else
                            Select Case intComType
                                Case AutoTransType.RecXComp
                                    Select Case i
                                        Case 13
                                            Command = Chr(27) & "T" & "0101" & vbCr
                                        Case 14
                                            Command = Chr(27) & "T" & "0101" & vbCr
                                        Case 15
                                            Command = Chr(27) & "T" & "0104" & vbCr
                                            rFlag = True
                                            ' Jumps straight to the send code below; after the
                                            ' ACK, rFlag triggers Exit For.
                                            GoTo mTemp
                                    End Select
                                Case AutoTransType.RecYComp
                                    Select Case i
                                        Case 13
                                            Command = Chr(27) & "T" & "0101" & vbCr
                                        Case 14
                                            Command = Chr(27) & "T" & "0101" & vbCr
                                        Case 15
                                            Command = Chr(27) & "T" & "0101" & vbCr
                                        Case 16
                                            Command = Chr(27) & "T" & "0104" & vbCr
                                            rFlag = True
                                            GoTo mTemp
                                    End Select
                                Case AutoTransType.RecZComp
                                    Select Case i
                                        Case 13
                                            Command = Chr(27) & "T" & "0101" & vbCr
                                        Case 14
                                            Command = Chr(27) & "T" & "0101" & vbCr
                                        Case 15
                                            Command = Chr(27) & "T" & "0101" & vbCr
                                        Case 16
                                            Command = Chr(27) & "T" & "0101" & vbCr
                                        Case 17
                                            Command = Chr(27) & "T" & "0104" & vbCr
                                            rFlag = True
                                    End Select
                                Case AutoTransType.RecParam
                                    Select Case i
                                        Case 13
                                            Command = Chr(27) & "T" & "0104" & vbCr
                                            rFlag = True
                                    End Select
                            End Select
                    End Select
mTemp:
                    Comm1.Output = Command
                    sAnsw = ""
                    ' Timer is seconds since midnight as a Single; assigning it to the Integer
                    ' dStart rounds it, so measured elapsed times can be off by up to half a
                    ' second.
                    dStart = VB.DateAndTime.Timer
                    ' The first command gets a fixed 2000 ms pause instead of an ACK wait.
                    If i = 1 Then
                        Sleep(2000)
                    Else
                        ' sAnsw is replaced on every poll, so the loop ends only when one read
                        ' equals ACK exactly. NACK aborts; waiting longer than nLength seconds
                        ' shows message 116, closes the port and aborts.
                        Do Until sAnsw = ACK
                            If CancelIT = True Then
                                GoTo closeFile
                            End If
                            If sAnsw = NACK Then
                                MsgBox(IniLanguage.GetMessage("Command not recognized!"), MsgBoxStyle.Critical)
                                GoTo closeFile
                            End If
                            System.Windows.Forms.Application.DoEvents()
                            If VB.DateAndTime.Timer - dStart > nLength Then
                                ShowMsg(116)
                                Comm1.PortOpen = False
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                GoTo closeFile
                            End If
                            Comm1.InputLen = 0
                            sAnsw = Comm1.Input
                        Loop
                    End If
                    If rFlag = True Then Exit For
                Next i
                ' Data phase: every chunk that arrives is appended to the spool file. This loop
                ' has no time limit; it ends only on cancel or when the '*' count reaches 2.
                dStart = VB.DateAndTime.Timer
                nErrPrev = 0
                i = 1
                Do
                    If CancelIT = True Then
                        GoTo closeFile
                    End If
                    If Comm1.InBufferCount > 0 Then
                        s = Comm1.Input
                        i = 1
                        ' Any '#' in a chunk sets the flag that is reported after the transfer.
                        If InStr(s, "#") <> 0 Then pariry = True
                        FilePut(fileNum, s)
                        dBytesReceived = dBytesReceived + Len(s)
                        frmWait.DefInstance.lblBytes.Text = dBytesReceived
                        dStart = VB.DateAndTime.Timer
                        ' Counts the '*' characters in this chunk and adds them to the count kept
                        ' across chunks. Example: a first chunk "*" CR LF "P1..." gives 1, and a
                        ' later chunk ending "*" CR LF gives 2 and stops the loop. The test is for
                        ' exactly 2.
                        Do While InStr(i, s, sFilter) > 0
                            i = InStr(i, s, sFilter) + 1
                            nErrPrev = nErrPrev + 1
                        Loop
                        If nErrPrev = 2 Then Exit Do
                    End If
                    frmWait.DefInstance.BringToFront()
                    System.Windows.Forms.Application.DoEvents()
                Loop
                ' The spool file must be closed before it is copied below.
                FileClose(fileNum)
                'end receive

                'error during the transmission
                If pariry = True Then MsgBox(IniLanguage.GetMessage("Parity errors occured during the communication"))
                ' A cancel during the data phase skips the closing commands and the copy;
                ' closeFile then deletes the spool file and the result stays False.
                If CancelIT = False Then
                    ' nErrPrev is reused as the step counter: 1 sends T0129 and 2 sends S0002,
                    ' each waiting for ACK. NACK is not checked here, so only ACK, cancel or
                    ' timeout ends the wait.
                    For nErrPrev = 1 To 2
                        If nErrPrev = 1 Then
                            Command = Chr(27) & "T" & "0129" & vbCr
                        ElseIf nErrPrev = 2 Then
                            Command = Chr(27) & "S" & "0002" & vbCr
                        End If
                        Comm1.Output = Command
                        sAnsw = ""
                        dStart = VB.DateAndTime.Timer
                        Do Until sAnsw = ACK
                            If CancelIT = True Then
                                GoTo closeFile
                            End If
                            System.Windows.Forms.Application.DoEvents()
                            If VB.DateAndTime.Timer - dStart > nLength Then
                                ShowMsg(116)
                                Comm1.PortOpen = False
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                GoTo closeFile
                            End If
                            Comm1.InputLen = 0
                            sAnsw = Comm1.Input
                        Loop
                    Next nErrPrev
                    'successful transmission
                    If Dir(fName) <> "" Then Kill(fName)
                    System.IO.File.Copy(Buff2, fName)
                    MsgBox("File received and saved", MsgBoxStyle.Information)
                Else
                    GoTo closeFile
                End If
                ' S0000 resets the unit, which gives no answer; sAnsw still holds the ACK of S0002.
                Command = Chr(27) & "S" & "0000" & vbCr
                Comm1.Output = Command
                dStart = VB.DateAndTime.Timer
                Do Until sAnsw = ACK
                    If CancelIT = True Then
                        GoTo closeFile
                    End If
                    If sAnsw = NACK Then
                        MsgBox(IniLanguage.GetMessage("Command not recognized!"), MsgBoxStyle.Critical)
                        GoTo closeFile
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    If VB.DateAndTime.Timer - dStart > nLength Then
                        ShowMsg(116)
                        Comm1.PortOpen = False
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        GoTo closeFile
                    End If
                    Comm1.InputLen = 0
                    sAnsw = Comm1.Input
                Loop
            Else
                GoTo closeFile
            End If
            ' Reached only on the full path; the dialog-cancel and cFlag-False branches leave the
            ' result False.
            mfAutoReceiveH7 = True
        End If
closeFile:
        ' Shared exit: FileClose with no argument closes every file opened with FileOpen, which
        ' covers the spool file on early exits; the spool file is then deleted and the port closed
        ' if it is still open.
        frmWait.DefInstance.Close()
        FileClose()
        If Dir(Buff2) <> "" Then Kill(Buff2)
        If Comm1.PortOpen = True Then Comm1.PortOpen = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Function

Err_Renamed:
        ' Error 32755 skips ShowError, while every other error is shown; both then clean up
        ' through closeFile.
        If Err.Number = 32755 Then
            Resume closeFile
        End If
        ShowError()
        Resume closeFile

    End Function

''' <summary>
''' Sends fName line by line after the same command handshake. Returns True only when T0129 and
''' S0002 are acknowledged and S0000 is sent.
''' </summary>
Private Function mfAutoSendH7(ByRef fName As String, ByRef intComType As AutoTransType) As Boolean
    On Error GoTo Err_Renamed
    Dim rFlag As Boolean
    Dim fileNum As Short
    Dim Command, s As String
    Dim sAnsw As String
    Dim tFrmSendWait As New frmSendWait
    Dim dStart As Integer
    Dim i, nLength As Short
    Dim T2 As String
    Dim strLineEnd As String
    Dim strLineEndExploded As String
    
    ' Val gives 0 for a missing or non-numeric TimeOut entry, which leaves almost no time for any
    ' answer.
    nLength = Val(getIni("Settings", "TimeOut", "", IniFilename))

    T2 = cmbCType.Text
    ' LineEnd lists character codes for the selected controller type and defaults to CR LF.
    strLineEnd = getIni(T2, "LineEnd", "13,10", IniFilename)
    ' Codes are read at fixed positions 1, 4 and 7, two characters each. Example: '13,10' has
    ' length 5, giving Chr(13), then Mid(4,2) = '10' gives Chr(10); the length is not over 7, so
    ' the line end is CR LF. '13,10,13' has length 8 and adds a third Chr(13).
    strLineEndExploded = Chr(Val(VB.Left(strLineEnd, 2)))

    If Len(strLineEnd) > 4 Then
        strLineEndExploded = strLineEndExploded & Chr(Val(Mid(strLineEnd, 4, 2)))
    End If
    If Len(strLineEnd) > 7 Then
        strLineEndExploded = strLineEndExploded & Chr(Val(Mid(strLineEnd, 7, 2)))
    End If
    
    GetRSSettings(cmbCType.Text)
    'open the communication settings
    If frmComm.DefInstance.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
        System.Windows.Forms.Application.DoEvents()
        If cFlag Then
            ' The wait cursor is set only once the port is about to be opened; closeFile restores
            ' it on every exit.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            WriteRSSettings(cmbCType.Text)
            Comm1.CommPort = cPort
            Comm1.Settings = cBaud & "," & cParity & "," & cDataBit & "," & cStopBit
            Comm1.Handshaking = cFlow
            Comm1.InputLen = 0
            Comm1.PortOpen = True
            'empty the buffer
            s = Comm1.Input
            tFrmSendWait.Show()
            System.Windows.Forms.Application.DoEvents()
            ' Steps 1 to 12 match the receive list, but rFlag is tested at the top of the loop, so
            ' the command that sets it is still sent and acknowledged before the loop ends.
            ' SendParam stops after step 13; every other type sends T0101 for steps 13 to 17.
            For i = 1 To 17
                ' CancelAutoSend is not reset in this method, so it must be False on entry; a True
                ' value ends the method at the first step with the result False.
                If CancelAutoSend = True Then GoTo closeFile
                If rFlag = True Then Exit For
                Select Case i
                    Case 1
                        Command = Chr(27) & "S" & "0000" & vbCr
                    Case 2
                        Command = Chr(27) & "S" & "0001" & vbCr
                    Case 3
                        Command = Chr(27) & "T" & "1000" & vbCr
                    Case 4
                        Command = Chr(27) & "T" & "0000" & vbCr
                    Case 5
                        Command = Chr(27) & "T" & "0004" & vbCr
                    Case 6
                        Command = Chr(27) & "T" & "0008" & vbCr
                    Case 7
                        Command = Chr(27) & "T" & "0006" & vbCr
                    Case 8
                        Command = Chr(27) & "T" & "0001" & vbCr
                    Case 9
                        Command = Chr(27) & "T" & "0005" & vbCr
                    Case 10
                        Command = Chr(27) & "T" & "0003" & vbCr
                    Case 11
                        Command = Chr(27) & "T" & "0104" & vbCr
                    Case 12
                        Command = Chr(27) & "T" & "0104" & vbCr
                    Case Else
                        If i >= 13 Then
                            Select Case i
                                Case 13
                                    Command = Chr(27) & "T" & "0101" & vbCr
                                    If intComType = AutoTransType.SendParam Then
                                        rFlag = True
                                    End If
                                Case 14
                                    Command = Chr(27) & "T" & "0101" & vbCr
                                Case 15
                                    Command = Chr(27) & "T" & "0101" & vbCr
                                Case 16
                                    Command = Chr(27) & "T" & "0101" & vbCr
                                Case 17
                                    Command = Chr(27) & "T" & "0101" & vbCr
                                    rFlag = True
                            End Select
                        End If
                End Select
                Comm1.Output = Command
                sAnsw = ""
                dStart = VB.DateAndTime.Timer
                If i = 1 Then
                    ' The first command gets a fixed 500 ms pause instead of an ACK wait.
                    Sleep(500)
                Else
                    Do Until sAnsw = ACK
                        If CancelAutoSend = True Then GoTo closeFile
                        If sAnsw = NACK Then
                            MsgBox(IniLanguage.GetMessage("Command not recognized!"), MsgBoxStyle.Critical)
                            GoTo closeFile
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        If VB.DateAndTime.Timer - dStart > nLength Then
                            ShowMsg(116)
                            Comm1.PortOpen = False
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            GoTo closeFile
                        End If
                        Comm1.InputLen = 0
                        sAnsw = Comm1.Input
                    Loop
                End If
            Next i


            'send the data
            fileNum = FreeFile()
            ' LineInput strips each line's own terminator, and the configured line end replaces
            ' it. An empty file sends no data but still runs the closing commands.
            FileOpen(fileNum, fName, OpenMode.Input)
            Do While Not EOF(fileNum)
                s = LineInput(fileNum)
                s = s & strLineEndExploded

                Comm1.Output = s

                dStart = VB.DateAndTime.Timer
                ' Waits for the output buffer to drain before the next line, so the timeout
                ' applies per line; a timeout here leaves the port open for closeFile to close.
                Do While Comm1.OutBufferCount > 0
                    System.Windows.Forms.Application.DoEvents()
                    If VB.DateAndTime.Timer - dStart > nLength Then
                        ShowMsg(116)
                        GoTo closeFile
                    End If
                Loop
            Loop

            ' Steps 1 and 2 clear sAnsw and wait for a fresh ACK or NACK.
            For i = 1 To 3
                If i = 1 Then
                    Command = Chr(27) & "T" & "0129" & vbCr
                ElseIf i = 2 Then
                    Command = Chr(27) & "S" & "0002" & vbCr
                ElseIf i = 3 Then
                    Command = Chr(27) & "S" & "0000" & vbCr
                End If
                Comm1.Output = Command
                ' S0000 resets the unit, which gives no answer, so its wait ends on the ACK of S0002.
                If i < 3 Then sAnsw = ""
                dStart = VB.DateAndTime.Timer
                Do Until sAnsw = ACK
                    If CancelAutoSend = True Then GoTo closeFile
                    If sAnsw = NACK Then
                        MsgBox(IniLanguage.GetMessage("Command not recognized!"), MsgBoxStyle.Critical)
                        GoTo closeFile
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    If VB.DateAndTime.Timer - dStart > nLength Then
                        ShowMsg(116)
                        Comm1.PortOpen = False
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        GoTo closeFile
                    End If
                    Comm1.InputLen = 0
                    sAnsw = Comm1.Input
                Loop
            Next i
            ' Reached only after all three closing steps; cancel, NACK, timeout or an error leave
            ' the result False.
            tFrmSendWait.Hide()
            MsgBox(IniLanguage.GetMessage("Sending file completed."), MsgBoxStyle.Information)
            mfAutoSendH7 = True
        End If
    End If

closeFile:
    ' FileClose with no argument also closes fName when the send loop was left early.
    tFrmSendWait.Close()
    If Comm1.PortOpen = True Then Comm1.PortOpen = False
    FileClose()
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Exit Function

Err_Renamed:
    ' Every error is shown, then the port and files are closed through closeFile.
    ShowError()
    Resume closeFile

End Function
	
	''' <summary>
	''' Checks the header lines of strFileName for transfer type intFileType: 0 for parameters, 1
	''' for X, 2 for Y and 3 for Z. Each failed check shows a message and returns False. The first
	''' line must be '*'; any other intFileType value passes on that line alone.
	''' </summary>
	Private Function mfH7IsValidFileFormat(ByRef strFileName As String, ByRef intFileType As Short) As Boolean
		On Error GoTo Err_Renamed
		
		Dim strLine, strType, strAxis As String
		Dim intFile As Short
		
		intFile = FreeFile
		'opens the file
		FileOpen(intFile, strFileName, OpenMode.Input)
		' For an empty file, LineInput raises an end-of-file error; the handler shows it and the
		' result stays False.
		strLine = LineInput(intFile)
		strLine = Trim(strLine)
		If strLine <> "*" Then
			MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
		Else
			Select Case intFileType
				Case 0
					' Parameters transfer
					'read the program name
					strLine = LineInput(intFile)
					strLine = Trim(strLine)
					' Only the first six characters of the program line and of the selected model
					' are compared, so any program line whose first six characters match the
					' model's passes, whatever follows.
					If VB.Left(strLine, 6) <> VB.Left(cmbH7Model.Text, 6) Then
						MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
						GoTo closeFile
					End If
					
					'checks the parameter lines
					Do While Not EOF(intFile)
						strLine = LineInput(intFile)
						strLine = Trim(strLine)
						If strLine = "*" Then Exit Do
						strType = VB.Left(strLine, 1)
						If strType <> "P" Then
							MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
							GoTo closeFile
						End If
					Loop 
				Case 1
					' X component of surface data transfer
					'reads in program name line
					strLine = LineInput(intFile)
					strLine = Trim(strLine)
					strType = VB.Left(strLine, 6)
					' Surface types also require the controller-type combo to show exactly this
					' text.
					If cmbCType.Text <> "Heidenhain ND 7xx" Or strType <> VB.Left(cmbH7Model.Text, 6) Then
						MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
						GoTo closeFile
					End If
					'reads in the table index line
					strLine = LineInput(intFile)
					strLine = Trim(strLine)
					' The table index line is checked only by its last character, which must match
					' the type: 0 for X, 1 for Y, 2 for Z.
					strType = VB.Right(strLine, 1)
					If strType <> "0" Then
						MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
						GoTo closeFile
					End If
					'reads in the X component of surface data line
					strLine = LineInput(intFile)
					strLine = Trim(strLine)
					strType = VB.Right(strLine, 1)
					strAxis = VB.Left(strLine, 1)
					' The third line must start with the axis letter and end with the same index
					' digit, for example starting with 'X' and ending with '0'; lines after it are
					' not checked.
					If strType <> "0" Or strAxis <> "X" Then
						MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
						GoTo closeFile
					End If
				Case 2
					' Y component of surface data transfer
					'reads in program name line
					strLine = LineInput(intFile)
					strLine = Trim(strLine)
					strType = VB.Left(strLine, 6)
					If cmbCType.Text <> "Heidenhain ND 7xx" Or strType <> VB.Left(cmbH7Model.Text, 6) Then
						MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
						GoTo closeFile
					End If
					'reads in the table index line
					strLine = LineInput(intFile)
					strLine = Trim(strLine)
					strType = VB.Right(strLine, 1)
					If strType <> "1" Then
						MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
						GoTo closeFile
					End If
					'reads in the Y component of surface data line
					strLine = LineInput(intFile)
					strLine = Trim(strLine)
					strType = VB.Right(strLine, 1)
					strAxis = VB.Left(strLine, 1)
					If strType <> "1" Or strAxis <> "Y" Then
						MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
						GoTo closeFile
					End If
				Case 3
					' Z component of surface data transfer
					'reads in program name line
					strLine = LineInput(intFile)
					strLine = Trim(strLine)
					strType = VB.Left(strLine, 6)
					If cmbCType.Text <> "Heidenhain ND 7xx" Or strType <> VB.Left(cmbH7Model.Text, 6) Then
						MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
						GoTo closeFile
					End If
					'reads in the table index line
					strLine = LineInput(intFile)
					strLine = Trim(strLine)
					strType = VB.Right(strLine, 1)
					If strType <> "2" Then
						MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
						GoTo closeFile
					End If
					'reads in the Z component of surface data line
					strLine = LineInput(intFile)
					strLine = Trim(strLine)
					strType = VB.Right(strLine, 1)
					strAxis = VB.Left(strLine, 1)
					If strType <> "2" Or strAxis <> "Z" Then
						MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
						GoTo closeFile
					End If
			End Select
			' Reached only when no check above jumped to closeFile.
			mfH7IsValidFileFormat = True
		End If
closeFile: 
		' Closes only this file number, unlike the argument-less FileClose in the transfer
		' methods.
		FileClose(intFile)
		
		Exit Function
Err_Renamed: 
		ShowError()
		Resume closeFile
	End Function
	
End Class
