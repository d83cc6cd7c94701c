' Loads machine parameter files and compensation files for three control families, labelled F15,
' F10 and F00, into caller-supplied arrays with one element per axis. Each reader clears its
' target array, scans the text file line by line, matches parameter numbers by substring and
' converts the fields returned by ReadFanucParameter. The parameter readers derive sngMUnit from
' unit bits, scale sngDMUnit and sngInterval with it, and record inch or metric in a Boolean.
' CheckUnit combines that Boolean with the global read flags. ClearAllInput resets the shared
' arrays and flags that these readers fill.
Imports System.IO
Imports System.Globalization

Partial Module CalcModule

	''' <summary>
	''' Returns True when at least one recognised parameter line was found, and False when none
	''' matched or reading failed. F15Parameters may hold at most seven axes, because the per-axis
	''' work arrays below are dimensioned 0 to 6 and are indexed up to UBound(F15Parameters).
	''' </summary>
	Public Function ReadParameterFileF15(ByVal strFileName As String, ByRef F15Parameters() As F15Params, ByRef blnMachineIsInch As Boolean) As Boolean
		On Error GoTo ErrHandler
		Dim i As Integer
		' Lets pending window messages run before the file is read, so the UI stays responsive as
		' the load starts.
		System.Windows.Forms.Application.DoEvents()
		' Clearing first means that any axis value whose parameter line is missing stays zero
		' instead of keeping data from an earlier file.
		Array.Clear(F15Parameters, 0, F15Parameters.Length)
		Dim MagunitD(6) As String
		Dim intDMU(6) As Integer
		Dim MagMEM(6) As String
		' MagunitD starts as "0" so that a file without an N1009 line still matches the unit table
		' after the loop. The other bit arrays stay Nothing, so an axis with no N1004 data matches
		' no row and keeps sngMUnit at zero.
		For i = 0 To 6
			MagunitD(i) = "0"
		Next
		Dim strMEM(6) As String
		Dim strunitD(6) As String
		Dim strunitM(6) As String
		Dim Srl As StreamReader
		Srl = New StreamReader(strFileName)
		Dim StrLine As String = Srl.ReadLine
		Dim StrReference As String
		Dim StrStart As String
		Dim StrStop As String
		Dim StrMagnifier As String
		Dim StrInterval As String
		Dim StrDMU As String
		Dim StrRadiusMode As String
		Dim StrRadiusName As String
		Dim StrDiameterName As String
		Dim ubnd1004, ubnd1816, ubnd1820, ubnd5420, ubnd5421, ubnd5422, ubnd5423, ubnd5424, ubnd1009 As Integer

		' Each line is tested against the parameter numbers in the order below, and only the first
		' substring match is handled. Unit bits are only collected here; sngMUnit, sngDMUnit and
		' the interval scaling are computed after the loop, so the order of lines in the file does
		' not matter.
		Do
			If StrLine.IndexOf("N1002") >= 0 Then
				' Field 0 holds the single machine-wide value, while the per-axis parameters below
				' read field i + 1 for axis i.
				StrRadiusMode = ReadFanucParameter(StrLine, 0)
				' Bit 1 set selects inch for every axis and for the caller's flag; anything else
				' selects millimetres.
				If GetBit(StrRadiusMode, 1) = "1" Then
					For i = 0 To UBound(F15Parameters)
						F15Parameters(i).strAxisUnit = UNIT_INCH
					Next
					blnMachineIsInch = True
				Else
					For i = 0 To UBound(F15Parameters)
						F15Parameters(i).strAxisUnit = UNIT_MM
					Next
					blnMachineIsInch = False
				End If
				ReadParameterFileF15 = True
			ElseIf StrLine.IndexOf("N1004") >= 0 Then
				ubnd1004 = UBound(F15Parameters)
				For i = 0 To ubnd1004
					' Bits 0, 1 and 5 of each axis value feed the unit table after the loop. An
					' axis whose field is Nothing keeps its earlier entries.
					StrDMU = ReadFanucParameter(StrLine, i + 1)
					If StrDMU IsNot Nothing Then
						strunitD(i) = GetBit(StrDMU, 0)
						strunitM(i) = GetBit(StrDMU, 1)
						strMEM(i) = GetBit(StrDMU, 5)
					End If
				Next
				ReadParameterFileF15 = True
			ElseIf StrLine.IndexOf("N1009") >= 0 Then
				ubnd1009 = UBound(F15Parameters)
				For i = 0 To ubnd1009
					StrMagnifier = ReadFanucParameter(StrLine, i + 1)
					If StrMagnifier IsNot Nothing Then
						MagunitD(i) = GetBit(StrMagnifier, 1)
					End If
				Next
				ReadParameterFileF15 = True
			ElseIf StrLine.IndexOf("N1816") >= 0 Then
				ubnd1816 = UBound(F15Parameters)
				For i = 0 To ubnd1816
					StrRadiusName = ReadFanucParameter(StrLine, i + 1)
					If StrRadiusName IsNot Nothing Then
						' Only bit 7 is kept; after the loop it decides whether the N1820 value
						' multiplies or divides the unit.
						MagMEM(i) = GetBit(StrRadiusName, 7)
					End If
				Next
			ElseIf StrLine.IndexOf("N1820") >= 0 Then
				ubnd1820 = UBound(F15Parameters)
				For i = 0 To ubnd1820
					StrDiameterName = ReadFanucParameter(StrLine, i + 1)
					If StrDiameterName IsNot Nothing Then
						' Stored as an integer so that the later test intDMU(i) > 0 skips axes
						' that have no N1820 value.
						intDMU(i) = Convert.ToInt32(StrDiameterName, CultureInfo.InvariantCulture)
					End If
				Next
				ReadParameterFileF15 = True
			ElseIf StrLine.IndexOf("N5420") >= 0 Then
				ubnd5420 = UBound(F15Parameters)
				For i = 0 To ubnd5420
					StrReference = ReadFanucParameter(StrLine, i + 1)
					If StrReference IsNot Nothing Then
						' Reference, start and stop point numbers and the magnifier are stored as
						' Short, so a value outside the Int16 range raises an error and sends
						' control to ErrHandler.
						F15Parameters(i).shtRefPointNr = Convert.ToInt16(StrReference, CultureInfo.InvariantCulture)
					End If
				Next
				ReadParameterFileF15 = True
			ElseIf StrLine.IndexOf("N5421") >= 0 Then
				ubnd5421 = UBound(F15Parameters)
				For i = 0 To ubnd5421
					StrStart = ReadFanucParameter(StrLine, i + 1)
					If StrStart IsNot Nothing Then
						F15Parameters(i).shtStartPointNr = Convert.ToInt16(StrStart, CultureInfo.InvariantCulture)
					End If
				Next
				ReadParameterFileF15 = True
			ElseIf StrLine.IndexOf("N5422") >= 0 Then
				ubnd5422 = UBound(F15Parameters)
				For i = 0 To ubnd5422
					StrStop = ReadFanucParameter(StrLine, i + 1)
					If StrStop IsNot Nothing Then
						F15Parameters(i).shtStopPointNr = Convert.ToInt16(StrStop, CultureInfo.InvariantCulture)
					End If
				Next
				ReadParameterFileF15 = True
			ElseIf StrLine.IndexOf("N5423") >= 0 Then
				ubnd5423 = UBound(F15Parameters)
				For i = 0 To ubnd5423
					StrMagnifier = ReadFanucParameter(StrLine, i + 1)
					If StrMagnifier IsNot Nothing Then
						F15Parameters(i).shtMagnifier = Convert.ToInt16(StrMagnifier, CultureInfo.InvariantCulture)
					End If
				Next
				ReadParameterFileF15 = True
			ElseIf StrLine.IndexOf("N5424") >= 0 Then
				ubnd5424 = UBound(F15Parameters)
				For i = 0 To ubnd5424
					StrInterval = ReadFanucParameter(StrLine, i + 1)
					If StrInterval IsNot Nothing Then
						' The raw interval is kept unscaled here and is multiplied by sngMUnit
						' after the loop, once the unit is known.
						F15Parameters(i).sngInterval = String2Double(StrInterval)
					End If
				Next
				ReadParameterFileF15 = True
			End If

			StrLine = Srl.ReadLine
		Loop Until StrLine Is Nothing
		Srl.Close()

		' Chooses sngMUnit from the four collected bits: all clear gives 0.001, and exactly one
		' set bit picks a smaller step. For example, N1004 bit 0 alone gives 0.01 and bit 1 alone
		' gives 0.0001. Combinations with more than one bit set match no row and leave sngMUnit at
		' zero.
		For i = 0 To UBound(F15Parameters)
			If MagunitD(i) = "0" And strMEM(i) = "0" And strunitM(i) = "0" And strunitD(i) = "0" Then
				F15Parameters(i).sngMUnit = 0.001
			ElseIf MagunitD(i) = "0" And strMEM(i) = "0" And strunitM(i) = "0" And strunitD(i) = "1" Then
				F15Parameters(i).sngMUnit = 0.01
			ElseIf MagunitD(i) = "0" And strMEM(i) = "0" And strunitM(i) = "1" And strunitD(i) = "0" Then
				F15Parameters(i).sngMUnit = 0.0001
			ElseIf MagunitD(i) = "0" And strMEM(i) = "1" And strunitM(i) = "0" And strunitD(i) = "0" Then
				F15Parameters(i).sngMUnit = 0.00001
			ElseIf MagunitD(i) = "1" And strMEM(i) = "0" And strunitM(i) = "0" And strunitD(i) = "0" Then
				F15Parameters(i).sngMUnit = 0.000001
			End If

			' Inch axes use a step ten times finer, so the metric default of 0.001 becomes 0.0001.
			If F15Parameters(i).strAxisUnit = UNIT_INCH Then
				F15Parameters(i).sngMUnit = F15Parameters(i).sngMUnit / 10
			End If

			' As for Fanuc 10: N1816 bit 7 set multiplies sngMUnit by the N1820 value, clear divides
			' it by half the value. Without N1820 sngDMUnit keeps the zero from the clear.
			If intDMU(i) > 0 Then
				If MagMEM(i) = "1" Then
					F15Parameters(i).sngDMUnit = F15Parameters(i).sngMUnit * intDMU(i)
				ElseIf MagMEM(i) = "0" Then
					F15Parameters(i).sngDMUnit = F15Parameters(i).sngMUnit / (intDMU(i) * 0.5)
				End If
			End If

			' Converts the raw interval count into machine units; for example, 5000 with sngMUnit
			' 0.001 gives 5. If no unit was derived, the interval becomes zero.
			F15Parameters(i).sngInterval = F15Parameters(i).sngInterval * F15Parameters(i).sngMUnit
		Next

		' Returns whatever the branches assigned: True if any recognised line was read, otherwise
		' the default False.
		Exit Function
ErrHandler:
		' Srl is Nothing when opening the file failed, so it is closed only if it exists. The user
		' sees a translated message and the caller gets False.
		If Srl IsNot Nothing Then Srl.Close()
		MsgBox(IniLanguage.GetMessage("Error while reading the parameter file"))
		Return False
	End Function

	''' <summary>
	''' Fills F15Compensation from lines numbered 10000 to 13071 and stores each value at the number
	''' minus 10000, so the array needs at least 3072 elements. Returns True if any such line was
	''' found.
	''' </summary>
	Public Function ReadCompensationFileF15(ByVal strFileName As String, ByRef F15Compensation() As Short) As Boolean
		On Error GoTo ErrHandler
		Array.Clear(F15Compensation, 0, F15Compensation.Length)
		Dim blnFound As Boolean = False
		Dim intNr As Integer = 0
		Dim Srl As StreamReader
		Srl = New StreamReader(strFileName)
		Dim StrLine As String = Srl.ReadLine
		Dim StrTool As String
		Dim i As Integer
		Do
			i = StrLine.IndexOf("N1")
			If i <> -1 Then
				' The number is read from characters 1 to 5 wherever IndexOf found "N1", so a
				' matching line is expected to start with N and five digits; for example, "N10005"
				' lands in index 5. Non-numeric text here raises an error that is handled below.
				intNr = Convert.ToInt32(StrLine.Substring(1, 5), CultureInfo.InvariantCulture)
				If intNr >= 10000 And intNr <= 13071 Then
					StrTool = ReadFanucParameter(StrLine, 0)
					intNr = intNr - 10000
					F15Compensation(intNr) = Convert.ToInt16(StrTool, CultureInfo.InvariantCulture)
					blnFound = True
				End If
			End If
			StrLine = Srl.ReadLine
		Loop Until StrLine Is Nothing
		Srl.Close()
		ReadCompensationFileF15 = blnFound
		Exit Function
ErrHandler:
		' The result is assigned only after the loop, so after an error the function returns
		' False.
		If Srl IsNot Nothing Then Srl.Close()
		MsgBox(IniLanguage.GetMessage("Error while reading the file"))
		Exit Function
	End Function

	''' <summary>
	''' Unlike the F15 reader, this one computes units as each line is read, so results depend on
	''' line order. N1002 must come before N1004 for the inch scaling, N1004 and N1816 before N1820,
	''' and N1004 before N5424.
	''' </summary>
	Public Function ReadParameterFileF10(ByVal strFileName As String, ByRef F10Parameters() As F10Params, ByRef blnMachineIsInch As Boolean) As Boolean
		On Error GoTo ErrHandler
		Dim i As Integer
		System.Windows.Forms.Application.DoEvents()
		Array.Clear(F10Parameters, 0, F10Parameters.Length)
		Dim strunitD(6) As String
		Dim unitM(6) As String
		Dim ParD(6) As Integer
		Dim unitD(6) As String
		Dim Srl As StreamReader
		Srl = New StreamReader(strFileName)
		Dim StrLine As String = Srl.ReadLine
		Dim StrmmInch As String
		Dim StrReference As String
		Dim StrStart As String
		Dim StrStop As String
		Dim StrMagnifier As String
		Dim StrInterval As String
		Dim StrRadiusMode As String

		Do
			If StrLine.IndexOf("N1002") >= 0 Then
				' The inch flag is taken from the ninth character (1-based) of the raw line
				' instead of a parsed field.
				StrRadiusMode = Mid(StrLine, 9, 1)
				If StrRadiusMode = "1" Then
					For i = 0 To UBound(F10Parameters)
						F10Parameters(i).strAxisUnit = UNIT_INCH
					Next
					blnMachineIsInch = True
				Else
					For i = 0 To UBound(F10Parameters)
						F10Parameters(i).strAxisUnit = UNIT_MM
					Next
					blnMachineIsInch = False
				End If
				ReadParameterFileF10 = True
			ElseIf StrLine.IndexOf("N1004") >= 0 Then
				For i = 0 To UBound(F10Parameters)
					StrmmInch = ReadFanucParameter(StrLine, i + 1)
					If StrmmInch IsNot Nothing Then
						' Uses the first two characters of the field: both zero gives 0.001, and a
						' "1" in the first with a "0" in the second gives 0.01. Other combinations
						' leave sngMUnit at zero.
						strunitD(i) = StrmmInch.Substring(0, 1)
						unitM(i) = StrmmInch.Substring(1, 1)
						If unitM(i) = "0" And strunitD(i) = "0" Then
							F10Parameters(i).sngMUnit = 0.001
						ElseIf unitM(i) = "0" And strunitD(i) = "1" Then
							F10Parameters(i).sngMUnit = 0.01
						End If

						' Axis 0's unit decides the inch division for every axis; since N1002 sets
						' all axes alike, this matches each axis' own setting.
						If F10Parameters(0).strAxisUnit = UNIT_INCH Then
							F10Parameters(i).sngMUnit = F10Parameters(i).sngMUnit / 10
						End If
					End If
				Next
				ReadParameterFileF10 = True
			ElseIf StrLine.IndexOf("N1816") >= 0 Then
				For i = 0 To UBound(F10Parameters)
					' strunitD is reused as scratch space here and again for N1820, after N1004
					' has consumed its earlier content.
					strunitD(i) = ReadFanucParameter(StrLine, i + 1)
					If strunitD(i) IsNot Nothing Then
						' Character 7 of the field is kept to choose between multiplying and
						' dividing in the N1820 branch.
						unitD(i) = strunitD(i).Substring(7, 1)
					End If
				Next
			ElseIf StrLine.IndexOf("N1820") >= 0 Then
				For i = 0 To UBound(F10Parameters)
					strunitD(i) = ReadFanucParameter(StrLine, i + 1)
					If strunitD(i) IsNot Nothing Then
						ParD(i) = Convert.ToInt32(strunitD(i), CultureInfo.InvariantCulture)

						If unitD(i) = "1" Then
							' With sngMUnit 0.001 and a value of 2, a "1" gives 0.002 and a "0"
							' gives 0.001 / 1 = 0.001.
							F10Parameters(i).sngDMUnit = F10Parameters(i).sngMUnit * String2Double(CStr(ParD(i)))
						ElseIf unitD(i) = "0" Then
							F10Parameters(i).sngDMUnit = F10Parameters(i).sngMUnit / (String2Double(CStr(ParD(i))) * 0.5)
						End If
					End If
				Next
				ReadParameterFileF10 = True
			ElseIf StrLine.IndexOf("N5420") >= 0 Then
				For i = 0 To UBound(F10Parameters)
					StrReference = ReadFanucParameter(StrLine, i + 1)
					If StrReference IsNot Nothing Then
						F10Parameters(i).shtRefPointNr = Convert.ToInt16(StrReference, CultureInfo.InvariantCulture)
					End If
				Next
				ReadParameterFileF10 = True
			ElseIf StrLine.IndexOf("N5421") >= 0 Then
				For i = 0 To UBound(F10Parameters)
					StrStart = ReadFanucParameter(StrLine, i + 1)
					If StrStart IsNot Nothing Then
						F10Parameters(i).shtStartPointNr = Convert.ToInt16(StrStart, CultureInfo.InvariantCulture)
					End If
				Next
				ReadParameterFileF10 = True
			ElseIf StrLine.IndexOf("N5422") >= 0 Then
				For i = 0 To UBound(F10Parameters)
					StrStop = ReadFanucParameter(StrLine, i + 1)
					If StrStop IsNot Nothing Then
						F10Parameters(i).shtStopPointNr = Convert.ToInt16(StrStop, CultureInfo.InvariantCulture)
					End If
				Next
				ReadParameterFileF10 = True
			ElseIf StrLine.IndexOf("N5423") >= 0 Then
				For i = 0 To UBound(F10Parameters)
					StrMagnifier = ReadFanucParameter(StrLine, i + 1)
					If StrMagnifier IsNot Nothing Then
						F10Parameters(i).shtMagnifier = Convert.ToInt16(StrMagnifier, CultureInfo.InvariantCulture)
					End If
				Next
				ReadParameterFileF10 = True
			ElseIf StrLine.IndexOf("N5424") >= 0 Then
				For i = 0 To UBound(F10Parameters)
					StrInterval = ReadFanucParameter(StrLine, i + 1)
					If StrInterval IsNot Nothing Then
						' The interval is scaled at once with the current sngMUnit, which is still
						' zero if N1004 has not been read yet.
						F10Parameters(i).sngInterval = String2Double(StrInterval) * F10Parameters(i).sngMUnit
					End If
				Next
				ReadParameterFileF10 = True
			End If
			StrLine = Srl.ReadLine
		Loop Until StrLine Is Nothing
		Srl.Close()

		Exit Function
ErrHandler:
		If Srl IsNot Nothing Then Srl.Close()
		MsgBox(IniLanguage.GetMessage("Error while reading the parameter file"))
		Return False
	End Function

	''' <summary>
	''' Same layout as the F15 reader but for numbers 10000 to 11023, so the array needs at least
	''' 1024 elements. There is no error handler here, so errors from opening or parsing reach the
	''' caller.
	''' </summary>
	Public Function ReadCompensationFileF10(ByVal strFileName As String, ByRef F10Compensation() As Short)
		System.Windows.Forms.Application.DoEvents()
		Array.Clear(F10Compensation, 0, F10Compensation.Length)
		Dim blnFound As Boolean = False
		Dim intNr As Integer = 0
		Dim Srl As StreamReader
		Srl = New StreamReader(strFileName)
		Dim StrLine As String = Srl.ReadLine
		Dim StrTool As String
		Dim i As Integer
		Do
			i = StrLine.IndexOf("N1")
			If i <> -1 Then
				' As in ReadCompensationFileF15, characters 1 to 5 are taken as the number, so the
				' line must begin with N and five digits.
				intNr = Convert.ToInt32(StrLine.Substring(1, 5), CultureInfo.InvariantCulture)
				If intNr >= 10000 And intNr <= 11023 Then
					StrTool = ReadFanucParameter(StrLine, 0)
					intNr = intNr - 10000
					F10Compensation(intNr) = Convert.ToInt16(StrTool, CultureInfo.InvariantCulture)
					blnFound = True
				End If
			End If
			StrLine = Srl.ReadLine
		Loop Until StrLine Is Nothing
		Srl.Close()
		Return blnFound
	End Function

	''' <summary>
	''' Handles a four-axis layout: the per-axis arrays here run from 0 to 3, and several parameters
	''' use a separate number per axis, such as N0100 to N0103 and N1000 to N4000.
	''' </summary>
	Public Function ReadParameterFileF00(ByVal strFileName As String, ByRef F00Parameters() As F00Params, ByRef blnMachineIsInch As Boolean) As Boolean
		Dim i As Integer
		Dim unitM(3) As String
		Dim unitD(3) As String
		Dim Par(3) As Integer
		On Error GoTo ErrHandler
		System.Windows.Forms.Application.DoEvents()
		Array.Clear(F00Parameters, 0, F00Parameters.Length)
		Dim Srl As StreamReader
		Srl = New StreamReader(strFileName)
		Dim StrLine As String = Srl.ReadLine
		Dim StrmmInch As String
		Dim StrReference As String
		Dim StrMagnifier As String
		Dim StrInterval As String
		Dim StrDMU As String
		Dim StrRadiusMode As String

		Do
			' InStr returns a 1-based position, so this branch fires only when the line begins
			' with N0000, while the other branches match anywhere in the line.
			If InStr(StrLine, "N0000") = 1 Then
				StrRadiusMode = ReadFanucParameter(StrLine, 0)
				' Character 3 of field 0 decides inch versus millimetres for all axes.
				If StrRadiusMode.Substring(3, 1) = "1" Then
					For i = 0 To UBound(F00Parameters)
						F00Parameters(i).strAxisUnit = UNIT_INCH
					Next
					gblnMachineIsInch = True
				Else
					For i = 0 To UBound(F00Parameters)
						F00Parameters(i).strAxisUnit = UNIT_MM
					Next
					gblnMachineIsInch = False
				End If
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N0024") >= 0 Then
				For i = 0 To UBound(F00Parameters)
					StrmmInch = ReadFanucParameter(StrLine, i + 1)
					If StrmmInch IsNot Nothing Then
						' A "1" in character 1 of the field gives a step of 0.01, otherwise 0.001.
						' Inch axes then divide by ten, which needs N0000 to appear earlier in the
						' file.
						If StrmmInch.Substring(1, 1) = "1" Then
							F00Parameters(i).sngMUnit = 0.01
						Else
							F00Parameters(i).sngMUnit = 0.001
						End If
						If F00Parameters(i).strAxisUnit = UNIT_INCH Then
							F00Parameters(i).sngMUnit = F00Parameters(i).sngMUnit / 10
						End If
					End If
				Next
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N0100") >= 0 Then
				StrDMU = ReadFanucParameter(StrLine, 0)
				Par(0) = Convert.ToInt32(StrDMU, CultureInfo.InvariantCulture)
				' Each of N0100 to N0103 feeds one axis by dividing its unit by half the value;
				' with sngMUnit 0.001 and a value of 4, the result is 0.0005. The value passes
				' through text and String2Double before the division.
				F00Parameters(0).sngDMUnit = F00Parameters(0).sngMUnit / (String2Double(CStr(Par(0))) * 0.5)
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N0101") >= 0 Then
				StrDMU = ReadFanucParameter(StrLine, 0)
				' From here on, the value is parsed with String2Double and rounded by CInt,
				' whereas N0100 uses Convert.ToInt32.
				Par(1) = CInt(String2Double(StrDMU))
				F00Parameters(1).sngDMUnit = F00Parameters(1).sngMUnit / (String2Double(CStr(Par(1))) * 0.5)
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N0102") >= 0 Then
				StrDMU = ReadFanucParameter(StrLine, 0)
				Par(2) = CInt(String2Double(StrDMU))
				F00Parameters(2).sngDMUnit = F00Parameters(2).sngMUnit / (String2Double(CStr(Par(2))) * 0.5)
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N0103") >= 0 Then
				StrDMU = ReadFanucParameter(StrLine, 0)
				Par(3) = CInt(String2Double(StrDMU))
				F00Parameters(3).sngDMUnit = F00Parameters(3).sngMUnit / (String2Double(CStr(Par(3))) * 0.5)
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N1000") >= 0 Then
				StrReference = ReadFanucParameter(StrLine, 0)
				' N1000, N2000, N3000 and N4000 give the reference points of axes 0 to 3 in turn.
				F00Parameters(0).shtRefPointNr = Convert.ToInt16(StrReference, CultureInfo.InvariantCulture)
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N2000") >= 0 Then
				StrReference = ReadFanucParameter(StrLine, 0)
				F00Parameters(1).shtRefPointNr = Convert.ToInt16(StrReference, CultureInfo.InvariantCulture)
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N3000") >= 0 Then
				StrReference = ReadFanucParameter(StrLine, 0)
				F00Parameters(2).shtRefPointNr = Convert.ToInt16(StrReference, CultureInfo.InvariantCulture)
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N4000") >= 0 Then
				StrReference = ReadFanucParameter(StrLine, 0)
				F00Parameters(3).shtRefPointNr = Convert.ToInt16(StrReference, CultureInfo.InvariantCulture)
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N0011") >= 0 Then
				For i = 0 To UBound(F00Parameters)
					' Axis i reads field i here, not i + 1 as in the other per-axis loops.
					StrMagnifier = ReadFanucParameter(StrLine, i)
					If StrMagnifier IsNot Nothing Then
						unitM(i) = StrMagnifier.Substring(1, 1)
						unitD(i) = StrMagnifier.Substring(2, 1)
						' Characters 1 and 2 act as two bits that give a magnifier of 1, 2, 4 or
						' 8; for example, "1" at position 1 with "0" at position 2 gives 2.
						If unitM(i) = "0" And unitD(i) = "0" Then
							F00Parameters(i).shtMagnifier = 1
						ElseIf unitM(i) = "1" And unitD(i) = "0" Then
							F00Parameters(i).shtMagnifier = 2
						ElseIf unitM(i) = "0" And unitD(i) = "1" Then
							F00Parameters(i).shtMagnifier = 4
						ElseIf unitM(i) = "1" And unitD(i) = "1" Then
							F00Parameters(i).shtMagnifier = 8
						End If
					End If
				Next
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N0712") >= 0 Then
				StrInterval = ReadFanucParameter(StrLine, 0)
				' N0712 to N0715 give the intervals of axes 0 to 3, each scaled by the sngMUnit in
				' force when the line is read.
				F00Parameters(0).sngInterval = String2Double(StrInterval) * F00Parameters(0).sngMUnit
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N0713") >= 0 Then
				StrInterval = ReadFanucParameter(StrLine, 0)
				F00Parameters(1).sngInterval = String2Double(StrInterval) * F00Parameters(1).sngMUnit
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N0714") >= 0 Then
				StrInterval = ReadFanucParameter(StrLine, 0)
				F00Parameters(2).sngInterval = String2Double(StrInterval) * F00Parameters(2).sngMUnit
				ReadParameterFileF00 = True
			ElseIf StrLine.IndexOf("N0715") >= 0 Then
				StrInterval = ReadFanucParameter(StrLine, 0)
				F00Parameters(3).sngInterval = String2Double(StrInterval) * F00Parameters(3).sngMUnit
				ReadParameterFileF00 = True
			End If
			StrLine = Srl.ReadLine
		Loop Until StrLine Is Nothing
		Srl.Close()

		Exit Function
ErrHandler:
		If Srl IsNot Nothing Then Srl.Close()
		MsgBox(IniLanguage.GetMessage("Error while reading the parameter file"))
		Return False
	End Function

	''' <summary>
	''' Maps four blocks of 128 numbers into one array: 1001 to 1128 go to indices 1 to 128, 2001 to
	''' 2128 to 129 to 256, 3001 to 3128 to 257 to 384, and 4001 to 4128 to 385 to 512. The array
	''' therefore needs at least 513 elements, and index 0 is never written.
	''' </summary>
	Public Function ReadCompensationFileF00(ByVal strFileName As String, ByRef F00Compensation() As Short)
		On Error GoTo ErrHandler
		System.Windows.Forms.Application.DoEvents()
		Array.Clear(F00Compensation, 0, F00Compensation.Length)
		Dim blnFound As Boolean = False
		Dim intNr As Integer = 0
		Dim Srl As StreamReader
		Srl = New StreamReader(strFileName)
		Dim StrLine As String = Srl.ReadLine
		Dim StrTool As String
		Dim i As Integer
		Do
			i = StrLine.IndexOf("N")
			If i <> -1 Then
				' Only the four digits after the first character are read; for example, "N2005"
				' gives 2005, which lands at index 2005 - 2000 + 128 = 133.
				intNr = Convert.ToInt32(StrLine.Substring(1, 4), CultureInfo.InvariantCulture)
				If intNr >= 1001 And intNr <= 1128 Then
					StrTool = ReadFanucParameter(StrLine, 0)
					intNr = intNr - 1000
					F00Compensation(intNr) = Convert.ToInt16(StrTool, CultureInfo.InvariantCulture)
					blnFound = True
				ElseIf intNr >= 2001 And intNr <= 2128 Then
					StrTool = ReadFanucParameter(StrLine, 0)
					intNr = intNr - 2000 + 128
					F00Compensation(intNr) = Convert.ToInt16(StrTool, CultureInfo.InvariantCulture)
					blnFound = True
				ElseIf intNr >= 3001 And intNr <= 3128 Then
					StrTool = ReadFanucParameter(StrLine, 0)
					intNr = intNr - 3000 + 256
					F00Compensation(intNr) = Convert.ToInt16(StrTool, CultureInfo.InvariantCulture)
					blnFound = True
				ElseIf intNr >= 4001 And intNr <= 4128 Then
					StrTool = ReadFanucParameter(StrLine, 0)
					intNr = intNr - 4000 + 384
					F00Compensation(intNr) = Convert.ToInt16(StrTool, CultureInfo.InvariantCulture)
					blnFound = True
				End If
			End If
			StrLine = Srl.ReadLine
		Loop Until StrLine Is Nothing
		Srl.Close()
		' Returning here keeps the normal path from running into ErrHandler.
		Return blnFound
ErrHandler:
		If Srl IsNot Nothing Then Srl.Close()
		MsgBox(IniLanguage.GetMessage("Error while reading the compensation file"))
		Return False
	End Function

	''' <summary>
	''' When machine parameters and a measurement are both loaded and their units differ, the
	''' measurement is converted to the machine unit. When only the parameters are loaded, the
	''' machine unit is simply selected. With no parameters read, nothing changes.
	''' </summary>
	Public Sub CheckUnit(ByVal blnMachineIsInch As Boolean, ByVal blnMeasurementIsInch As Boolean)
		If gblnMachineParameterRead And gblnMeasurementRead Then
			If blnMachineIsInch And Not blnMeasurementIsInch Then
				ChangeMeasUnit(UNIT_INCH)
			ElseIf Not blnMachineIsInch And blnMeasurementIsInch Then
				ChangeMeasUnit(UNIT_MM)
			End If
		ElseIf gblnMachineParameterRead And Not gblnMeasurementRead Then
			If blnMachineIsInch Then
				SelectMeasUnit(UNIT_INCH)
			Else
				SelectMeasUnit(UNIT_MM)
			End If
		End If
	End Sub

	''' <summary>
	''' Drops all loaded parameter and compensation arrays and the machine flags, so a new set of
	''' files starts from zeros. The measurement flag is left unchanged.
	''' </summary>
	Public Sub ClearAllInput()
		gblnMachineParameterRead = False
		gblnMachineIsInch = False
		Array.Clear(F16.F16Par, 0, F16.F16Par.Length)
		Array.Clear(F15Par, 0, F15Par.Length)
		Array.Clear(F10Par, 0, F10Par.Length)
		Array.Clear(F00Par, 0, F00Par.Length)
		Array.Clear(F16.F16Comp, 0, F16.F16Comp.Length)
		Array.Clear(F15Comp, 0, F15Comp.Length)
		Array.Clear(F10Comp, 0, F10Comp.Length)
		Array.Clear(F00Comp, 0, F00Comp.Length)
		Array.Clear(F30Par, 0, F30Par.Length)
		H2Table.Initialize()
		H7Table.Initialize()
	End Sub

	''' <summary>
	''' Returns False, the default of its Boolean result, because the body assigns nothing.
	''' </summary>
	Public Function ThumbnailCallback() As Boolean

	End Function

End Module
