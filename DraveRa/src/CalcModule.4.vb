' Turns measured axis positions and errors into a pitch-error compensation parameter program, and
' reads three measurement file layouts into the shared run, position, target and error arrays.
' CompParF15 takes the module-level positions fM1 and errors fE1 and the settings on frmMain. It
' resamples the errors at a fixed interval and can fold in the compensation already held in F15Par
' and F15Comp. It then rounds the result to integer increments and writes the parameter lines into
' txtComp. Each reader returns 0 on success and -1 on failure, sets gblnMeasurementRead and the
' inch flag on success, and calls FixUnitChoice.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Module CalcModule
	
    'Parameter definitions for Fanuc 15
	
	
	Public Sub CompParF15()
		' Builds the compensation program for the axis chosen in cmbFanucAx. The form fields must
		' hold numbers, and fM1 must be ascending with matching fE1 values at indexes 1 and up.
		Dim i As Short
		Dim fD, fE As Single
		Dim j As Short
		Dim k, f, r, n As Short
        Dim L As Short
		Dim s As Single
		Dim m As Short
		Dim ShtDM, shtHeaderCorr As Short
        Dim strHeader, strFooter As String
        Dim fCpnt(0) As Single
        Dim iCpnt() As Short
        Dim fDUnit, fDM As Single
        Dim shtStart, shtStop As Short
        Dim shtMax As Short
        Dim shtNonZero As Short
        Dim iStart As Short
        Dim shtVal As Short
		
		iStart = 0
		r = 0
		m = 0
        k = CShort(frmMain.DefInstance.cmbFanucAx.Text)
		fD = CSng(frmMain.DefInstance.txtIntervalFanuc.Text)
        n = CShort(frmMain.DefInstance.txtOffSetFanuc.Text)
		shtHeaderCorr = CShort(frmMain.DefInstance.txtMagFanuc.Text)
		fE = CSng(frmMain.DefInstance.txtUnitFanuc.Text)
		fDUnit = CSng(frmMain.DefInstance.txtDUnitFanuc.Text)
		' fDM is the size of one output step. For example, detection unit 0.001, unit factor 1 and
		' magnification 2 give fDM = 0.002.
		fDUnit = fDUnit * fE
		fDM = shtHeaderCorr * fDUnit
		
		
		' The sign factor applied both to existing compensation and to output values, so the
		' program counters the measured error.
		j = -1
		
        iStart = 0
        ' r is the reference point's index in intervals, and Convert rounds it. For example,
        ' fM1(1)=0, fM1(iRefPoint)=100 and fD=20 give r=5. m uses Int, which floors: 0 to 190 with
        ' fD=20 gives m=9.
        r = Convert.ToInt16((fM1(iRefPoint) - fM1(1)) / fD)
        m = Int((fM1(UBound(fM1, 1)) - fM1(1)) / fD)
		
		'Get head and ending instructions
		strHeader = getIni(FANUC15, "Header", "%", IniFilename)
		' The code treats the literal "error" as a failed ini read and falls back to "%".
		strFooter = getIni(FANUC15, "Footer", "%", IniFilename)
		'If error reading ini use default
		If strHeader = "error" Then strHeader = "%"
		If strFooter = "error" Then strFooter = "%"
		
		
		' Linear resampling at s = first position, first + fD and so on until past the last
		' position. Each s interpolates between the first measured i with fM1(i) >= s and its
		' predecessor. Example: positions 0,10,20, errors 0,2,6, fD=15 give s=0 → 0 and s=15 →
		' (5/10)*4+2 = 4, then stop. fCpnt(0) stays unused.
		f = 0
		'make new points in a calculation matrix
        s = fM1(1)
		Do 
			For i = 2 To UBound(fM1, 1)
				If fM1(i) >= s Then
					f = f + 1
					ReDim Preserve fCpnt(f)
					fCpnt(f) = ((s - fM1(i - 1)) / (fM1(i) - fM1(i - 1))) * (fE1(i) - fE1(i - 1)) + fE1(i - 1)
					Exit For
				End If
			Next i
			s = s + fD
		Loop Until s > fM1(UBound(fM1, 1))
		
        ' When checked, the existing controller compensation is added back for each resampled
        ' point. Stored values are summed from the axis start point up to and including the first
        ' one whose distance from the reference reaches (i - r)*fD. The sum is then scaled by the
        ' stored unit and magnifier and signed with j.
        If frmMain.DefInstance.chkUseParFanuc.CheckState Then
            '-----screw pitch loop adjusting---------
            L = k - 1
            ' The parameter table for axis k sits at index k-1.
            shtStart = F15Par(L).shtStartPointNr
            shtStop = F15Par(L).shtStopPointNr
			
			'----calculates a new screw COMPERSATION ZONE PARAMETER
            For i = 1 To UBound(fCpnt, 1)
                ShtDM = 0
                For f = shtStart To shtStop
                    ShtDM = ShtDM + Val(CStr(F15Comp(f)))
                    If (f + 1 - F15Par(L).shtRefPointNr) * F15Par(L).sngInterval >= (i - r) * fD Then Exit For
                Next f
                fCpnt(i) = fCpnt(i) + j * ShtDM * F15Par(L).sngDMUnit * (F15Par(L).shtMagnifier)
            Next i
        End If
        '------end of screw pitch loop adjusting
		If r = m Then m = m + 1
		ReDim iCpnt(m)
		' s tracks the total already expressed in whole steps, so each increment is rounded
		' against the running sum and rounding error does not accumulate. Example with fDM=1 and
		' fCpnt 0, 2.4, 3.9: increments 0, 2, 2 (s=0, 2, 4), stored as 0, -2, -2. The first
		' increment is always 0.
		s = fCpnt(1)
        f = iStart    'counter for points
		For i = 1 To UBound(fCpnt, 1)
			
			'---Use best fit straight line compensation point values:
            shtVal = Int(((fCpnt(i) - s) / fDM) + 0.5)
            s = s + fDM * shtVal
			iCpnt(f) = shtVal * j
            If Math.Abs(shtVal) > shtMax Then shtMax = Math.Abs(shtVal)
            f = f + 1
            ' At most m+1 values are filled. If fewer points were resampled, the remaining iCpnt
            ' entries stay 0.
            If f > m Then Exit For
		Next i
		
        ' Both limits are checked before txtComp is touched, so a rejected result leaves the
        ' previous program on screen.
        If m + n > 3071 Then
			MsgBox(IniLanguage.GetMessage("Maximum number of compensation points exceeded 3071."))
			Exit Sub
		End If
		If shtMax > 7 Then
			MsgBox(IniLanguage.GetMessage("Compensation value over 7"))
			Exit Sub
		End If
		
		'Start of building up the program.
		
		frmMain.DefInstance.txtComp.Text = strHeader
		
		'Build Option parameter select (turn screw comp on).
		frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N5420 A" & k & " P " & (r + n)
		
		'Build option parameter, set reference value, start of compensation reference at compensation position number 0.
		frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N5421 A" & k & " P " & (iStart + n)
		
		'Build screw pitch error compensation parameter, set last screw number for compensation.
		frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N5422 A" & k & " P " & (m + n)
		
		'Build screw pitch error compensation parameter, set magnification number for screw pitch.
		frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N5423 A" & k & " P " & shtHeaderCorr
		'Build screw pitch error compensation parameter set interval of compensation point.
		frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N5424 A" & k & " P " & Int(fD / fE + 0.5)
		
		'Build compensation data.
        For i = iStart To m
            ' Data line numbers are 10000 + offset + point index. Str puts a leading space on
            ' non-negative values: offset 0, index 3 gives "N10003 P-2" for -2 and "N10003 P 2"
            ' for 2.
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & i + 10000 + n & " P" & Str(iCpnt(i))
            If (iCpnt(i) <> 0) Then shtNonZero = shtNonZero + 1
        Next i
		
		'End program
		frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & strFooter
		
		
		' lblParamsCnt shows f, the next unfilled index after the quantizing loop. maxError and
		' minError are module-level values set outside this routine.
		frmMain.DefInstance.lblMPoits.Text = UBound(fM1, 1)
		frmMain.DefInstance.lblMaxError.Text = VB6.Format(maxError, Sfmt)
		frmMain.DefInstance.lblMinError.Text = VB6.Format(minError, Sfmt)
		frmMain.DefInstance.lblCompInt.Text = VB6.Format(fD, Bfmt)
		frmMain.DefInstance.lblCompPointCnt.Text = CStr(shtNonZero)
		frmMain.DefInstance.lblParamsCnt.Text = CStr(f)
		frmMain.DefInstance.lblItem(10).Enabled = False
		frmMain.DefInstance.lblItem(13).Enabled = True
		frmMain.DefInstance.lblMaxChange.Enabled = False
		frmMain.DefInstance.lblParamsCnt.Enabled = True
		
	End Sub
	''' <summary>
	''' Reads a binary measurement file at fixed 1-based byte positions. First come header counts
	''' and flags, then one block of Single error values per run, then Double nominal values. Any
	''' runtime error resumes at cancelRead, which closes the file and leaves the result at -1.
	''' </summary>
	Public Function ReadHp10747A3(ByRef fName As String) As Short
        On Error GoTo ErrorHandler

        gblnForwardOnly = False

        ' Shrinks the shared arrays first, so data from an earlier file does not survive a failed
        ' read.
        ReDim iRun(0)
        ReDim iPos(0)
        ReDim fTargetValue(0)
        ReDim fErrorValue(0)

        Dim lgthToEndOfInfo As Integer
        Dim shtDataPos As Short
        ReadHp10747A3 = -1
        ' The strings are pre-sized because a binary-mode FileGet into a string reads as many
        ' characters as the string already holds.
        Dim sysID As String = Space(18)
        Dim dblErr As Single
        Dim i As Short
        Dim j As Short
        Dim n As Short
        Dim intFilenum As Short
        Dim modelInfo As String = Space(255)
        Dim rpm As Short
        Dim shtAxes As Short
        Dim shtPasses As Short
        Dim shtReturnLeg As Short
        Dim shtRuns As Short
        Dim targetValue As Double
        Dim strStr As String = Space(40)
        Dim strLenUnit As String = Space(255) 'Length unit
        Dim fp As Short
        Dim shtUnit As Short

        intFilenum = FreeFile()
        FileOpen(intFilenum, fName, OpenMode.Binary, OpenAccess.Read)

        FileGet(intFilenum, sysID, 1, False)
        ' number of test points
        FileGet(intFilenum, fp, 19)
        ' number of cycles (pos/neg)
        FileGet(intFilenum, rpm, 63)
        ' number of axes measured
        FileGet(intFilenum, shtAxes, 77)
        'unit (0 = mm)
        FileGet(intFilenum, shtUnit, 87)
        FileGet(intFilenum, lgthToEndOfInfo, 175)
        'Model information
        FileGet(intFilenum, modelInfo, 195, False)
        ' haeder text like ID+A1:
        FileGet(intFilenum, strStr, 450, False)
        'How many directional passes
        FileGet(intFilenum, shtPasses, 490)
        'Is this the return leg
        FileGet(intFilenum, shtReturnLeg, 496)
        'Variable str now directional (bidirectional/forward/backward)
        FileGet(intFilenum, strLenUnit, 548, False)

        ' A non-zero return-leg flag takes the run count from shtAxes. Otherwise it is passes
        ' minus one: 3 passes gives 2 runs.
        If shtReturnLeg Then shtRuns = shtAxes Else shtRuns = shtPasses - 1

        ' Arrays are 1-based with slot 0 unused. For example, 2 runs × 11 points need indexes
        ' 1..22.
        n = shtRuns * rpm

        ReDim Preserve iRun(n)
        ReDim Preserve iPos(n)
        ReDim Preserve fTargetValue(n)
        ReDim Preserve fErrorValue(n)

        ' lg error values (position value plus the head length which is in above reading)
        shtDataPos = 2719
        ' A non-zero length field moves the error block 80 bytes later.
        If lgthToEndOfInfo Then shtDataPos = shtDataPos + 80
        n = 0
        For i = 1 To shtRuns
            For j = 1 To rpm
                n = n + 1
                iRun(n) = i
                iPos(n) = j
                ' Each run occupies rpm × 4 bytes. With rpm=11, run 2, point 3 sits at base + 44 +
                ' 8.
                FileGet(intFilenum, dblErr, shtDataPos + (j - 1) * 4 + (i - 1) * 4 * rpm)
                fErrorValue(n) = dblErr
            Next j
        Next i

        ' lg nominal values
        n = 0
        ' Nominal values start after shtAxes error blocks, as 8-byte Doubles at +4 + 8(j-1). The
        ' offset depends only on j, so every run gets the same targets.
        shtDataPos = shtDataPos + (rpm - 1) * 4 + (shtAxes - 1) * 4 * rpm
        For i = 1 To shtRuns
            For j = 1 To rpm
                n = n + 1
                FileGet(intFilenum, targetValue, shtDataPos + 4 + 8 * (j - 1))
                fTargetValue(n) = targetValue
            Next j
        Next i

        ' Unit code 0 means millimetres, and any other value is taken as inch.
        If shtUnit = 0 Then
            gblnMeasurementIsInch = False
        Else
            gblnMeasurementIsInch = True
        End If


        gblnMeasurementRead = True

        ' Receives the raw unit code from the file.
        FixUnitChoice(shtUnit)

        ReadHp10747A3 = 0

cancelRead:
        FileClose(intFilenum)
        Exit Function

' Any read error lands here. Resume clears the error state and goes to the close, with the result
' still -1.
ErrorHandler:
        Resume cancelRead

	End Function
    ''' <summary>
    ''' Same flow as ReadHp10747A3 for the other header layout: fields sit two to four bytes
    ''' earlier, and the data start is fixed at 2711 with no 80-byte shift. Error values are
    ''' converted through their text form. Any runtime error closes the file and returns -1.
    ''' </summary>
    Public Function ReadHp10747A1(ByRef fName As String) As Short
        On Error GoTo ErrorHandler

        gblnForwardOnly = False

        ReDim iRun(0)
        ReDim iPos(0)
        ReDim fTargetValue(0)
        ReDim fErrorValue(0)

        ReadHp10747A1 = -1
        Dim sysID As String = Space(18)
        Dim dblErr As Single
        Dim i As Short
        Dim j As Short
        Dim n As Short
        Dim intFilenum As Short
        Dim modelInfo As String = Space(255)
        Dim rpm As Short
        Dim shtAxes As Short
        Dim shtReturnLeg As Short
        Dim shtRuns As Short
        Dim targetValue As Double
        Dim strStr As String = Space(40)
        Dim strLenUnit As String = Space(255) 'Length unit
        Dim fp As Short
        Dim shtUnit As Short
        Dim lgthHeader As Short
        Dim lgthToEndOfInfo As Short

        intFilenum = FreeFile()
        FileOpen(intFilenum, fName, OpenMode.Binary, OpenAccess.Read)

        FileGet(intFilenum, sysID, 1, False)
        ' number of test points
        FileGet(intFilenum, fp, 19)
        ' number of cycles (pos/neg)
        FileGet(intFilenum, rpm, 63)
        ' number of axes measured
        FileGet(intFilenum, shtAxes, 75)
        'unit (1 = inch)
        FileGet(intFilenum, shtUnit, 85)
        'Model information
        FileGet(intFilenum, modelInfo, 193, False)
        ' haeder text like ID+A1:
        FileGet(intFilenum, strStr, 448, False)
        'How many directional passes
        FileGet(intFilenum, lgthHeader, 488)
        'Is this the return leg
        FileGet(intFilenum, shtReturnLeg, 492)
        'Variable str now directional (bidirectional/forward/backward)
        FileGet(intFilenum, strLenUnit, 544, False)

        ' lgthHeader holds the directional pass count read at 488, so passes minus one gives the
        ' runs when the return-leg flag is zero.
        If shtReturnLeg Then shtRuns = shtAxes Else shtRuns = lgthHeader - 1

        n = shtRuns * rpm

        ReDim Preserve iRun(n)
        ReDim Preserve iPos(n)
        ReDim Preserve fTargetValue(n)
        ReDim Preserve fErrorValue(n)

        ' lg error values (position value plus the head length which is in above reading)
        n = 0
        lgthToEndOfInfo = 2711
        For i = 1 To shtRuns
            For j = 1 To rpm
                n = n + 1
                iRun(n) = i
                iPos(n) = j
                FileGet(intFilenum, dblErr, lgthToEndOfInfo + (j - 1) * 4 + (i - 1) * 4 * rpm)
                ' The Single is turned into text and parsed back by String2Double before it is
                ' stored.
                fErrorValue(n) = CDbl(String2Double(CStr(dblErr)))
            Next j
        Next i

        ' lg nominal values
        n = 0
        lgthToEndOfInfo = lgthToEndOfInfo + (rpm - 1) * 4 + (shtAxes - 1) * 4 * rpm
        For i = 1 To shtRuns
            For j = 1 To rpm
                n = n + 1
                FileGet(intFilenum, targetValue, lgthToEndOfInfo + 4 + 8 * (j - 1))
                fTargetValue(n) = targetValue
            Next j
        Next i

        gblnMeasurementRead = True
        ' Here only code 1 means inch. The A3 reader instead treats any non-zero code as inch.
        If shtUnit = 1 Then
            gblnMeasurementIsInch = True
        Else
            gblnMeasurementIsInch = False
        End If
        FixUnitChoice(shtUnit)
        ReadHp10747A1 = 0
cancelRead:
        FileClose(intFilenum)
        Exit Function

ErrorHandler:
        Resume cancelRead

	End Function
    ''' <summary>
    ''' Reads a text measurement file. The first line must contain the version marker checked below,
    ''' otherwise the read fails. Later lines are scanned for Points, Cycles, Mode, Positions and
    ''' LinearErr entries, whose values are comma-separated and usually quoted. The values are then
    ''' laid out into the shared arrays by run and position. Bad header, zero counts or an unknown
    ''' unit go to the error handler, which shows a message and returns -1.
    ''' </summary>
    Public Function ReadKeysightE1733A1(ByRef strFileName As String) As Short
        On Error GoTo ErrorHandler
        Dim rpm As Integer
        Dim fp As Integer
        Dim times As Integer
        Dim strLine As String
        Dim blnHeaderOk As Boolean

        Dim i As Integer
        Dim nTmp As Integer
        Dim ind As Integer
        Dim j As Integer
        Dim strLenUnit As String
        Dim strAngUnit As String
        Dim str() As String
        Dim dblLinErr() As Double
        Dim dblTarget() As Double
        Dim n As Integer
        Dim dblLenMul As Double
        Dim arrLines As New ArrayList()

        Dim objStreamReader As New System.IO.StreamReader(strFileName)
        blnHeaderOk = False
        n = 0
        gblnForwardOnly = False

        strLine = objStreamReader.ReadLine()
        If strLine <> Nothing Then
            If strLine.Contains(" E1733A 1.") = True Then
                blnHeaderOk = True

            End If
        End If


        If blnHeaderOk = True Then
            Do While objStreamReader.EndOfStream = False
                strLine = objStreamReader.ReadLine()
                If strLine <> Nothing Then
                    If strLine.IndexOf("Identify=Points,") <> -1 Then
                        ' Searching from index 10 skips the "=" after "Identify" (index 8), so ind
                        ' finds the separator before the value.
                        ind = strLine.IndexOf("=", 10)
                        fp = Convert.ToInt32(strLine.Substring(ind + 1))
                    End If

                    If strLine.IndexOf("Identify=Cycles,") <> -1 Then
                        ind = strLine.IndexOf("=", 10)
                        times = Convert.ToInt32(strLine.Substring(ind + 1)) * 2
                    End If

                    If strLine.IndexOf("Identify=Mode,") <> -1 Then
                        ind = strLine.IndexOf("=", 10)
                        gblnForwardOnly = (Convert.ToInt32(strLine.Substring(ind + 1)) = 1)
                    End If

                    If strLine.IndexOf("Identify=Positions,") <> -1 Then
                        ind = strLine.IndexOf("=", 10)
                        ' Splits on quote-comma-quote. If that yields one piece the values are
                        ' unquoted, so it splits on commas and drops the last, trailing piece.
                        str = strLine.Substring(ind + 1).Split(New String() {"""" & "," & """"}, StringSplitOptions.None)
                        If str.Length = 1 Then
                            str = strLine.Substring(ind + 1).Split(New String() {","}, StringSplitOptions.None)
                            Array.Resize(str, str.Length - 1)
                        End If

                        ' Empty pieces are skipped, so ind packs the parsed targets from index 0
                        ' upward.
                        ReDim dblTarget(str.Length)
                        ind = 0

                        For j = 0 To str.Length - 1
                            If str(j) <> String.Empty Then
                                dblTarget(ind) = String2Double(TrimAt(str(j), ((Chr(34)))))
                                ind = ind + 1
                            End If
                        Next

                        ' The length unit is the last word before the line's final quote.
                        strLenUnit = KeysightE1733A1Unit(strLine)

                    End If

                    If strLine.IndexOf("Identify=LinearErr,") <> -1 Then
                        ind = strLine.IndexOf("=", 10)
                        str = strLine.Substring(ind + 1).Split(New String() {"""" & "," & """"}, StringSplitOptions.None)
                        ' n counts all pieces, including empty ones, and is later used as the
                        ' number of available error values.
                        n = str.Length


                        ReDim dblLinErr(str.Length)
                        ind = 0
                        For j = 0 To str.Length - 1
                            If str(j) <> String.Empty Then
                                dblLinErr(ind) = String2Double(TrimAt(str(j), ((Chr(34)))))
                                ind = ind + 1
                            End If

                        Next
                        strAngUnit = KeysightE1733A1Unit(strLine)


                    End If
                End If

                arrLines.Add(strLine)

            Loop
            objStreamReader.Close()

        Else
            GoTo ErrorHandler
        End If

        ' Cycles were doubled for both directions, so forward-only data halves the count back.
        If gblnForwardOnly = True Then
            times = times / 2
        End If


        If times = 0 Or fp = 0 Then GoTo ErrorHandler

        ' Limits the counts to the errors actually present. Example: 11 points, 4 runs and 33
        ' errors give 44 > 33, so runs = Floor(33/11) = 3. More points than errors gives one run
        ' of n points.
        If n > 0 Then
            ' if new file than check to see if the new number of points is exceeded or the number of times surpassed
            If fp > n Then
                times = 1
                fp = n
            ElseIf fp * times > n Then
                times = Math.Floor(n / fp)
            End If
        End If

        maxRun = times
        dblLenMul = 1
        ' Scales errors into the length unit: um and thous use 0.001, nm and uin use 0.000001, and
        ' any other error unit keeps factor 1. A length unit that is neither mm nor inches fails
        ' the read.
        If strLenUnit = UNIT_MM Then
            gblnMeasurementIsInch = False
            If strAngUnit = "um" Then
                dblLenMul = 0.001
            ElseIf strAngUnit = "nm" Then
                dblLenMul = 0.000001
            End If
        ElseIf strLenUnit = "inches" Then
            gblnMeasurementIsInch = True
            If strAngUnit = "thous" Then
                dblLenMul = 0.001
            ElseIf strAngUnit = "uin" Then
                dblLenMul = 0.000001
            End If
        Else
            GoTo ErrorHandler
        End If


        ' rpm is reused here as the total point count for sizing the 1-based arrays.
        rpm = fp * times
        ReDim iRun(rpm)
        ReDim iPos(rpm)
        ReDim fTargetValue(rpm)
        ReDim fErrorValue(rpm)

		
        ' Errors are taken in file order through nTmp. Even runs in bidirectional mode are stored
        ' reversed, so each run reads by ascending position. Example with fp=3, run 2: j=1 goes to
        ' index 6 as position 3, and j=3 goes to index 4 as position 1.
        For i = 1 To times

            For j = 1 To fp

                nTmp = nTmp + 1

                If i Mod 2 = 1 Then
                    ind = (i - 1) * fp + j
                    iPos(ind) = CShort(j)
                Else
                    If gblnForwardOnly Then
                        'Repeat positions for forward only data
                        ind = (i - 1) * fp + j
                        iPos(ind) = CShort(j)
                    Else
                        ind = i * fp - j + 1
                        iPos(ind) = CShort(fp - j + 1)
                    End If

                End If
                iRun(ind) = CShort(i)
                ' dblTarget is 0-based while positions start at 1.
                fTargetValue(ind) = dblTarget(iPos(ind) - 1)
                fErrorValue(ind) = dblLinErr(nTmp - 1) * dblLenMul


            Next j
        Next i

        gblnMeasurementRead = True
        If gblnMeasurementIsInch = True Then
            ' Passes unit code 1 for inch and 0 for millimetres, the same codes the A1 reader
            ' passes from its file.
            FixUnitChoice(1)
        Else
            FixUnitChoice(0)
        End If
        ReadKeysightE1733A1 = 0
        Exit Function

' Reached through runtime errors and the explicit GoTo checks. It closes the reader if it was
' opened, shows the format message and returns -1.
ErrorHandler:
        If objStreamReader IsNot Nothing Then objStreamReader.Close()

        MsgBox(IniLanguage.GetMessage("DraveRa cannot recognize the format of the measurement file. Please send the measurement file to support@sydalor.fi for help."))
        ReadKeysightE1733A1 = -1

    End Function
    ''' <summary>
    ''' Strips quote characters at both ends, cuts at any remaining quote, then drops the last
    ''' space-separated word. Example: a quoted "12.5 mm" gives "12.5". A value with no space is
    ''' returned whole.
    ''' </summary>
    Private Function TrimAt(ByRef strSource As String, ByRef chTrim As Char) As String
        Dim strTrimmed As String
        Dim ind As Integer

        strTrimmed = strSource.Trim(New Char() {chTrim})
        ind = strTrimmed.IndexOf(chTrim)
        If ind > 0 Then strTrimmed = strTrimmed.Substring(0, ind)
        'Trim everything after measure unit
        ind = strTrimmed.LastIndexOf(" ")
        If ind > 0 Then strTrimmed = strTrimmed.Substring(0, ind)
        TrimAt = strTrimmed

    End Function

    ''' <summary>
    ''' Returns the last space-separated word before the final quote. Example: a line ending 100 mm"
    ''' gives "mm". With no quote, or no space before it, the function returns Nothing.
    ''' </summary>
    Private Function KeysightE1733A1Unit(ByRef strSource As String) As String
        Dim ind As Integer
        Dim strUnit As String
        Dim ind2 As Integer

        'Fix the measurement unit
        ind2 = strSource.LastIndexOf("""")

        If ind2 > 0 Then

            strUnit = strSource.Substring(0, ind2)
            ind = strUnit.LastIndexOf(" ")
            If ind > 0 Then

                KeysightE1733A1Unit = (strUnit.Substring(ind + 1, (ind2 - ind - 1))).Trim
            End If
        End If

    End Function


End Module
