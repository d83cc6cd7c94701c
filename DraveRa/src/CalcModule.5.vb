' Reads laser measurement files of several text layouts into the shared one-based arrays iRun,
' iPos, fTargetValue and fErrorValue, and sets maxRun, gblnForwardOnly, gblnMeasurementIsInch and
' gblnMeasurementRead. Each reader first loads every line into a list while picking header keys,
' checks the header, sizes the arrays to targets times runs, then walks the data block and puts
' each point at a slot computed from run and target so that runs lie one after another. The
' readers return 0 on success and -1 on a parse failure. ChangeMeasUnit rescales all stored points
' and calls SelectMeasUnit, which sets the formats Bfmt and Sfmt, stores the unit setting and
' relabels the form through the recursive ChgCtrlMeasUnit. strTNC formats a number with a sign and
' TNC.Comma.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Partial Module CalcModule
	'----------------------------------------------------------------------
	' Description : Routines for measurement and reading laser files
	'----------------------------------------------------------------------
	' Global variables
	'-----------------
	' Measurement variables
	'----------------------------------------------------------------------
	' Calibration Unit 
	' - Current measurement unit (mm, inch)	

	Public Function ReadOptodyne(ByRef strFileName As String) As Short
		' Read Optodyne measurement file to global arrays
		'===================================
		' Define variables
		Dim fs As StreamReader
		Dim alines As New ArrayList
		Dim strString, strData As String
		Dim blnOptoFile As Boolean
		Dim numRun As Integer
		Dim numTarget As Integer
		Dim intLoop, i As Integer
		Dim pos1, pos2 As Integer
		Dim intCount As Integer
		Dim targetData, measuredData As Integer
		Dim intDirection As Short
		Dim numUnit, Digit As String
		' Any runtime error, such as a failed conversion, a short substring or an index past the
		' end of the line list, jumps to the format-error path, which closes the reader and
		' returns -1.
		On Error GoTo FileFormatError
		'===================================
		' Read file
		fs = New StreamReader(strFileName)
		blnOptoFile = False
		Do
			strString = fs.ReadLine()
			If strString <> Nothing Then
				If strString.Trim = "Optodyne" Then blnOptoFile = True
				' The point count sits between the 10-character key and the next comma, so for
				' "NumPoints=21,..." the substring from pos1+10 with length pos2-pos1-10 is "21".
				If strString.IndexOf("NumPoints=") <> -1 Then
					pos1 = strString.IndexOf("NumPoints=")
					pos2 = strString.IndexOf(",", pos1)
					numTarget = Convert.ToInt32(strString.Substring(pos1 + 10, pos2 - pos1 - 10))
				End If
				If strString.IndexOf("NumRuns=") <> -1 Then
					pos1 = strString.IndexOf("NumRuns=")
					' A file run counts a forward and a reverse pass, so it is doubled here:
					' NumRuns=3 gives 6, and this is halved back to 3 after the scan if the file
					' is forward only.
					numRun = Convert.ToInt32(strString.Substring(pos1 + 8)) * 2
				End If
				If strString.IndexOf("Unit=") <> -1 Then
					pos1 = strString.IndexOf("Unit=")
					numUnit = strString.Substring(pos1 + 5, 1)
					' Only the letter M after the key selects mm; any other first letter means
					' inch.
					If numUnit = "M" Then gblnMeasurementIsInch = False Else gblnMeasurementIsInch = True
				End If
				If strString.IndexOf("ForwardOnly=") <> -1 Then
					pos1 = strString.IndexOf("ForwardOnly=")
					Digit = strString.Substring(pos1 + 12, 1)
					If Digit = "0" Then gblnForwardOnly = False Else gblnForwardOnly = True
				End If
				If strString.IndexOf("Direction=") <> -1 Then
					pos1 = strString.IndexOf("Direction=")
					pos2 = strString.IndexOf(",", pos1)
					intDirection = Convert.ToInt16(strString.Substring(pos1 + 10, pos2 - pos1 - 10))
				End If
			End If
			' The final Nothing read at end of file is added too, so the list ends with one null
			' entry.
			alines.Add(strString)
		Loop Until strString Is Nothing
		fs.Close()
		If gblnForwardOnly Then numRun = numRun / 2
		If Not blnOptoFile Then GoTo FileFormatError
		' The first line must start with a V2. or V3. version in its first five characters; a
		' shorter first line raises an error and so also ends in the format-error path.
		strData = alines.Item(0).ToString.Trim.Substring(0, 5)
		If Not (strData.StartsWith("V2.") Or strData.StartsWith("V3.")) Then GoTo FileFormatError
		If numRun = 0 Or numTarget = 0 Then GoTo FileFormatError
		maxRun = numRun
		' Reserve array size
		intCount = numTarget * numRun
		ReDim iRun(intCount)
		ReDim iPos(intCount)
		ReDim fTargetValue(intCount)
		ReDim fErrorValue(intCount)
		' Read measuring data
		For i = 0 To alines.Count - 1
			strData = alines(i).ToString.Trim
			' Data lines follow the marker line that also set blnOptoFile, numTarget lines per run
			' in file order.
			If strData.StartsWith("Optodyne") Then
				For targetData = 1 To numRun
					For measuredData = 1 To numTarget
						' Advancing the outer counter consumes the data lines here; the Exit For
						' below then ends the outer scan.
						i = i + 1
						strData = CStr(alines(i))
						Dim sVals() As String = strData.Split(","c)
						If targetData Mod 2 = 1 Then
							' Forward run
							intLoop = (targetData - 1) * numTarget + measuredData
							iPos(intLoop) = measuredData
						Else
							' In a forward-only file even runs are ordinary forward runs and are
							' stored like odd ones.
							If gblnForwardOnly Then
								intLoop = (targetData - 1) * numTarget + (measuredData)
								iPos(intLoop) = measuredData
							Else
								' Reverse run
								intLoop = targetData * numTarget - measuredData + 1
								iPos(intLoop) = numTarget - measuredData + 1
							End If
						End If
						iRun(intLoop) = targetData
						' Each line holds target and measured value separated by a comma; the
						' stored error is measured minus target.
						fTargetValue(intLoop) = String2Double(sVals(0))
						fErrorValue(intLoop) = String2Double(sVals(1)) - fTargetValue(intLoop)
					Next measuredData
				Next
				Exit For
			End If
		Next i

		gblnMeasurementRead = True
		FixUnitChoice(0)
		Return 0
FileFormatError:
		If fs IsNot Nothing Then fs.Close()
		MsgBox(IniLanguage.GetMessage("DraveRa cannot recognize the format of the measurement file. Please send the " & "measurement file to support@vendor.example for help."))
		Return -1
	End Function

	Public Function ReadRenishawML10(ByRef strFileName As String) As Short
		' Read Renishaw ML10 measurement file to global arrays

		' Define variables
		Dim fs As StreamReader
		Dim alines As New ArrayList
		Dim strString, strFileType, strVersion As String
		Dim blnRenishawFile As Boolean
		Dim numTarget As Integer
		Dim numRun As Integer
		Dim TargetPositionValue() As Double
		Dim blnTargetDataStart As Boolean
		Dim intLoop, intCount As Integer
		Dim intErrorValues As Integer
		Dim intTarget, intRun, i As Integer
		Dim TargetData() As String
		Dim RunData() As String
		On Error GoTo FileFormatError

		' Read file
		fs = New StreamReader(strFileName)
		blnRenishawFile = False
		Do
			' Lines are trimmed before they are tested and stored, and reading stops at the
			' "EOF::" line, which is kept in the list.
			strString = fs.ReadLine.Trim
			If strString.Trim = "File type  : rtl" Then
				blnRenishawFile = True
			ElseIf strString.StartsWith("Version no :") Then
				' The text after the 12-character label is the version, which must contain V10. or
				' V20. below.
				strVersion = strString.Substring(12).Trim
			ElseIf strString.StartsWith("Target-count:") Then
				numTarget = Convert.ToInt32(strString.Substring(13))
			ElseIf strString.StartsWith("Run-count:") Then
				numRun = Convert.ToInt32(strString.Substring(10))
			End If
			alines.Add(strString)
		Loop Until strString = "EOF::"
		fs.Close()
		' This layout is always taken as mm.
		gblnMeasurementIsInch = False
		If Not (strVersion.IndexOf("V10.") <> -1 Or strVersion.IndexOf("V20.") <> -1) Then GoTo FileFormatError
		If numRun = 0 Or numTarget = 0 Then GoTo FileFormatError
		' Get target values
		ReDim TargetPositionValue(numTarget)
		blnTargetDataStart = False
		intCount = 1
		For intLoop = 0 To alines.Count - 1
			strString = alines(intLoop).ToString
			If strString.StartsWith("Targets :") Then
				blnTargetDataStart = True
			ElseIf strString.StartsWith("Flags:") Then
				blnTargetDataStart = False
				Exit For
			ElseIf blnTargetDataStart Then
				TargetData = strString.Split(" "c)
				For i = 0 To (TargetData.Length - 1)
					If TargetData(i) <> String.Empty Then
						TargetPositionValue(intCount) = String2Double(TargetData(i))
						intCount = intCount + 1
					End If
				Next i
			End If
		Next intLoop
		maxRun = numRun
		' Reserve size for arrays
		intCount = numTarget * numRun
		intErrorValues = 0
		ReDim iRun(intCount)
		ReDim iPos(intCount)
		ReDim fTargetValue(intCount)
		ReDim fErrorValue(intCount)
		' Reset before the data pass because the first line of an even run decides it below.
		gblnForwardOnly = False
		' Read measuring data
		For intLoop = 0 To alines.Count - 1
			strString = alines(intLoop).ToString.Trim
			If strString.StartsWith("Run Target Data:") Then
				For intRun = 1 To numRun
					For intTarget = 1 To numTarget
						intLoop = intLoop + 1
						strString = CStr(alines(intLoop))
						' Collapsing repeated spaces gives fixed columns after Split: column 1
						' holds the target number and column 2 the deviation.
						Do While strString.IndexOf("  ") > 0
							strString = strString.Replace("  ", " ")
						Loop
						RunData = strString.Split(" "c)
						' Direction of TNC Measuring ----
						If intRun Mod 2 = 1 Then
							intCount = (intRun - 1) * numTarget + intTarget
						Else
							' Only the first line of an even run is checked: if it names target 1
							' the run was recorded forward and, once set, all later even runs are
							' stored like odd ones; otherwise slots fill from the end, so with 10
							' targets the first line of run 2 goes to slot 20.
							If intTarget = 1 And Not gblnForwardOnly Then
								If Convert.ToInt16(RunData(1)) = 1 Then
									' Forward run revision
									gblnForwardOnly = True
								Else
									' Reverse run revision
									gblnForwardOnly = False
								End If
							End If
							If gblnForwardOnly Then
								intCount = (intRun - 1) * numTarget + intTarget
							Else
								intCount = intRun * numTarget - intTarget + 1
							End If
						End If
						iRun(intCount) = intRun
						' The position comes from the file's target number, not from the loop
						' counter, and selects the target value read from the Targets block.
						iPos(intCount) = Convert.ToInt16(RunData(1))
						fTargetValue(intCount) = TargetPositionValue(CInt(iPos(intCount)))
						' Deviations are scaled by 0.001 before storing.
						fErrorValue(intCount) = (String2Double(RunData(2)) * 0.001)
						' Possible a error from Measurement Machine
						If Len(RunData(2)) > 20 Then intErrorValues = intCount
					Next intTarget
				Next intRun
				Exit For
			End If
		Next intLoop
		If intErrorValues > 0 Then
			MsgBox(IniLanguage.GetMessage("Measurement file has possibly invalid value at point #") & intErrorValues)
		End If

		gblnMeasurementRead = True
		FixUnitChoice(0)
		Return 0

FileFormatError:

		If fs IsNot Nothing Then fs.Close()
		MsgBox(IniLanguage.GetMessage("DraveRa cannot recognize the format of the measurement file. Please send the " & "measurement file to support@vendor.example for help."))
		Return -1
	End Function


	''' <summary>
	''' Turns a length text into a value in mm, or in inch when blnInch is set: "0.5 mm" gives 0.5
	''' and "2 thou" gives 0.0508. A bare unit counts as one unit, so "in" gives 25.4, or 1 in inch
	''' mode. An unknown unit shows the format message and returns 0.
	''' </summary>
	Private Function ParseRenishawCarto(ByRef strInput As String, ByVal blnInch As Boolean) As Double
		Dim strTemp() As String
		Dim i As Integer
		Dim dblTemp As Double

		dblTemp = 1
		strTemp = strInput.Trim.Split(" "c)
		' With more than one token the first is the number, read by Val, and the second the unit;
		' a single token is just a unit with count 1.
		If strTemp.GetUpperBound(0) > 0 Then
			dblTemp = Val(strTemp(0))
			i = i + 1
		End If
		If strTemp(i) = UNIT_YM Then
			dblTemp = dblTemp * 0.001
		ElseIf strTemp(i) = UNIT_MM Then
			dblTemp = dblTemp * 1.0#
		ElseIf strTemp(i) = "m" Then
			dblTemp = dblTemp * 1000.0#
		ElseIf strTemp(i) = "thou" Or strTemp(i) = "mil" Then ' thou is right, but older files may use mil.
			dblTemp = dblTemp * 0.0254
		ElseIf strTemp(i) = "in" Then
			dblTemp = dblTemp * 25.4
		Else
			MsgBox(IniLanguage.GetMessage("DraveRa cannot recognize the format of the measurement file. Please send the " & "measurement file to support@vendor.example for help."))
			Return 0
		End If

		If blnInch Then dblTemp = dblTemp / 25.4#
		Return dblTemp

	End Function

	Public Function ReadRenishawCarto(ByRef strFileName As String) As Short
		' Read Renishaw carto measurement file to global arrays

		' Define variables
		Dim fs As StreamReader
		Dim alines As New ArrayList
		Dim strString, strArrayValue As String
		Dim blnTargetDataStart As Boolean
		Dim intRunReminder, intLinePosition As Integer
		Dim dblTemp As Double
		Dim blnInch As Boolean
		Dim intCount As Integer
		Dim dblUnitCompensator As Double
		Dim blnRunDataStart, blnCompDataStart, blnTableTypeIncremental As Boolean
		Dim ValueCount As Integer
		Dim strTemp() As String
		Dim dblUnit0, dblSpacing, dblUnit2, dblBacklash As Double
		Dim CompensationModifier As Double  'Compensation adjust + direction value
		Dim ArrayValue_X, ArrayValue_Y As Double
		Dim dblTargets() As Double
		Dim dblErrors() As Double
		Dim intLength As Integer
		Dim TableType As Integer
		On Error GoTo FileFormatError

		' Read file
		fs = New StreamReader(strFileName)
		' -1 flips every stored error when the file states values with the compensation sign.
		CompensationModifier = 1  ' Default value for sign convention
		dblBacklash = 0.0#   ' (Backlash compensation)

		blnInch = False  ' Default to mm measurement, no reading of unit
		' Default to bidirectional backlash compensation, no reading of revision.
		TableType = 1

		blnTableTypeIncremental = False
		Do
			strString = fs.ReadLine.Trim()
			' Header lines are consumed here and every other line goes to the list for the table
			' passes; each label's value is cut at a fixed offset, the label length plus one
			' separator.
			If strString.StartsWith("Table type") Then
				If strString.Substring(11).Trim = "Combined table with backlash value" Then TableType = 2
			ElseIf strString.StartsWith("Compensation type") Then
				If strString.Substring(18).Trim = "Incremental" Then blnTableTypeIncremental = True
			ElseIf strString.StartsWith("Sign convention") Then
				If strString.Substring(16).Trim = "As compensation" Then CompensationModifier = -1.0
			ElseIf strString.StartsWith("Reference position") Then
				' Get the measurement from file start
				If strString.Substring(19).IndexOf("in") > -1 Then blnInch = True
				' The inch test on the line above runs first, so this and every later length are
				' converted with the final blnInch.
				dblUnit0 = ParseRenishawCarto(strString.Substring(19), blnInch)
			ElseIf strString.StartsWith("Compensation start") Then
				dblUnit2 = ParseRenishawCarto(strString.Substring(19), blnInch)
			ElseIf strString.StartsWith("Compensation end") Then
				dblUnitCompensator = ParseRenishawCarto(strString.Substring(17), blnInch)
			ElseIf strString.StartsWith("Compensation spacing") Then
				dblSpacing = ParseRenishawCarto(strString.Substring(21), blnInch)
			ElseIf strString.StartsWith("Backlash") Then
				dblBacklash = ParseRenishawCarto(strString.Substring(15), blnInch)
			Else
				alines.Add(strString)
			End If
		Loop Until fs.EndOfStream
		fs.Close()
		gblnMeasurementIsInch = blnInch
		If dblUnit2 = dblUnitCompensator Then GoTo FileFormatError
		If dblSpacing = 0 Then GoTo FileFormatError
		' Points from start to end inclusive: start 0, end 100, spacing 10 gives 10+1 = 11, and a
		' partial last step rounds up.
		intLength = Math.Ceiling((dblUnitCompensator - dblUnit2) / dblSpacing) + 1
		ReDim dblTargets(intLength)
		ReDim dblErrors(intLength)

		blnRunDataStart = False
		blnCompDataStart = False
		ValueCount = 1
		ArrayValue_X = 1

		' read table (X) value from compensation table
		For intLinePosition = 0 To alines.Count - 1
			strString = alines(intLinePosition).ToString
			If strString.IndexOf("Axis position") > -1 And strString.IndexOf("Combined") > -1 Then
				' Portions of Carto (compensation+backlash) file first column.
				ValueCount = 1
				blnRunDataStart = True
			ElseIf blnRunDataStart Then
				strTemp = strString.Split(New String() {"  "}, System.StringSplitOptions.RemoveEmptyEntries)
				' Parentheses and spaces are trimmed so "(mm)" parses as a bare unit factor.
				ArrayValue_X = ParseRenishawCarto(strTemp(0).Trim(New [Char]() {"("c, ")"c, CType(" ", Char)}), blnInch)
				ArrayValue_Y = ParseRenishawCarto(strTemp(1).Trim(New [Char]() {"("c, ")"c, CType(" ", Char)}), blnInch)
				blnRunDataStart = False
				blnCompDataStart = True
			ElseIf blnCompDataStart Then
				If strString = "" Then Exit For  ' End of first table reached, compensations start
				strTemp = strString.Split(New String() {"  "}, System.StringSplitOptions.RemoveEmptyEntries)
				dblTargets(ValueCount) = Val(strTemp(1)) * ArrayValue_X

				dblErrors(ValueCount) = Val(strTemp(2)) * ArrayValue_Y

				ValueCount = ValueCount + 1
				If ValueCount > intLength Then
					Exit For
				End If
			End If
		Next
		' If the first layout gave no rows, a second layout is tried: an "Axis position (unit)"
		' header then one position per line, and a "Compensation output" or "Compensation values"
		' header then one error per line, read in invariant-culture number format.
		If ValueCount = 1 Then
			blnCompDataStart = False
			Dim blnMeasurementStart As Boolean
			blnMeasurementStart = False
			For intLinePosition = 0 To alines.Count - 1
				strString = alines(intLinePosition).ToString
				If strString.StartsWith("Axis position") Then
					ValueCount = 1
					blnMeasurementStart = True
					ArrayValue_X = ParseRenishawCarto(strString.Substring(13).Trim(New [Char]() {"("c, ")"c, CType(" ", Char)}), blnInch)
				ElseIf (strString.StartsWith("Compensation output") Or strString.StartsWith("Compensation values")) Then
					ValueCount = 1
					blnMeasurementStart = False
					blnCompDataStart = True
					ArrayValue_Y = ParseRenishawCarto(strString.Substring(19).Trim(New [Char]() {"("c, ")"c, CType(" ", Char)}), blnInch)
				ElseIf blnMeasurementStart Then
					If strString = "" Then Exit For
					dblTargets(ValueCount) = (Convert.ToDouble(strString, System.Globalization.CultureInfo.InvariantCulture) * ArrayValue_X)
					ValueCount = ValueCount + 1
					If ValueCount > intLength Then
						blnMeasurementStart = False
					End If
				ElseIf blnCompDataStart Then
					If strString = "" Then Exit For  ' End of first table reached, compensations start
					dblErrors(ValueCount) = (Convert.ToDouble(strString, System.Globalization.CultureInfo.InvariantCulture) * ArrayValue_Y)
					ValueCount = ValueCount + 1
					If ValueCount > intLength Then
						Exit For
					End If
				End If
			Next intLinePosition

		End If

		' A combined table with backlash yields two runs, forward and reverse, built from the same
		' table; a plain table yields one forward-only run.
		maxRun = TableType
		intCount = intLength * TableType

		ReDim iRun(intCount)
		ReDim iPos(intCount)
		ReDim fTargetValue(intCount)
		ReDim fErrorValue(intCount)
		gblnForwardOnly = (TableType = 1)
		For intRunReminder = 1 To TableType
			dblTemp = 0
			For ValueCount = 1 To intLength
				' This loop compensates forward and reverse moves separately, so even for the bidirectionally readable
				' format we are always execting to have the exact same compensation. (that makes backlash measurement garbage)
				' For the first run use the table values as given. This is correct execept for positive move bidir compensation.
				intLinePosition = (intRunReminder - 1) * intLength + ValueCount
				iRun(intLinePosition) = intRunReminder
				iPos(intLinePosition) = ValueCount
				fTargetValue(intLinePosition) = dblTargets(iPos(intLinePosition))
				' Incremental tables hold step changes, so errors are summed along the axis: steps
				' 1, 2, -1 give 1, 3, 2. dblTemp restarts at 0 for each run.
				If blnTableTypeIncremental Then
					fErrorValue(intLinePosition) = dblTemp + dblErrors(iPos(intLinePosition)) * CompensationModifier
					dblTemp = fErrorValue(intLinePosition)
				Else
					fErrorValue(intLinePosition) = dblErrors(iPos(intLinePosition)) * CompensationModifier
				End If

				' Half the backlash is added on odd runs and taken off on even ones, so with
				' backlash 0.01 the two runs differ by 0.01 at every point, and a single run is
				' shifted by +0.005.
				If (intRunReminder Mod 2) <> 0 Then
					fErrorValue(intLinePosition) += dblBacklash / 2
				Else
					fErrorValue(intLinePosition) -= dblBacklash / 2
				End If
			Next ValueCount
		Next intRunReminder
		gblnMeasurementRead = True
		If blnInch Then
			FixUnitChoice(1)
		Else
			FixUnitChoice(0)
		End If
		Return 0
FileFormatError:
		If fs IsNot Nothing Then fs.Close()
		MsgBox(IniLanguage.GetMessage("DraveRa cannot recognize the format of the measurement file. Please send the " & "measurement file to support@vendor.example for help."))
		Return -1
	End Function

	Public Function ReadJena(ByRef strFileName As String) As Short
		' Read Jena measurement file to global arrays

		' Define variables
		Dim fs As StreamReader
		Dim alines As New ArrayList
		Dim strString, strData() As String, jDirection As Integer, dblReferenceValue As Double
		Dim rowData, columnData As Integer
		Dim F As Integer, B As Integer
		Dim colCount, rowCount As Integer
		Dim colIndex As Integer
		Dim pos As Integer
		Dim dataCount As Integer
		Dim thisData As String
		Dim i As Integer
		Dim strValue As String
		On Error GoTo FileFormatError

		gblnForwardOnly = False
		' Read file
		fs = New StreamReader(strFileName)
		' The terminating Nothing is kept as the last list entry.
		Do
			strString = fs.ReadLine
			' Blank lines are passed over.
			If strString Is Nothing OrElse strString.Trim.Length <> 0 Then alines.Add(strString)
		Loop Until strString Is Nothing
		fs.Close()

		colCount = 0

		' The first line whose first non-empty token is "1" starts the data; its token count minus
		' the position and reference columns is the number of runs.
		For rowData = 0 To alines.Count - 1
			strString = alines.Item(rowData).ToString
			' Zero element is likely the contens of first split, when array starts with ""
			strData = strString.Split(" "c)
			colIndex = 0
			' Split on single spaces leaves empty entries for repeated spaces, so the index skips
			' to the first real token.
			While (strData(colIndex).Length = 0)
				colIndex = colIndex + 1
			End While
			strValue = strData(colIndex)
			If strValue = "1" Then
				' starts next data line
				For i = 0 To strData.Length - 1
					If strData(i).Trim.Length <> 0 Then
						colCount = colCount + 1
					End If
				Next i
				colCount = colCount - 2
				Exit For
			End If
		Next rowData
		maxRun = colCount
		' After Exit For, rowData still holds the first data row.
		F = rowData

		' find last non-blank line
		For rowData = alines.Count - 1 To 0 Step -1
			If alines.Item(rowData) IsNot Nothing Then
				If alines.Item(rowData).ToString.Trim.Length <> 0 Then
					Exit For
				End If
			End If
		Next rowData
		B = rowData
		' Rows F to B inclusive are data: F=5 and B=14 give 10 rows.
		rowCount = B - F + 1
		dataCount = colCount * rowCount
		' dim arrays
		ReDim iRun(dataCount)
		ReDim iPos(dataCount)
		ReDim fTargetValue(dataCount)
		ReDim fErrorValue(dataCount)

		jDirection = 0
		For rowData = F To B
			colIndex = 0
			strString = alines.Item(rowData)
			strData = strString.Split(" "c)
			For columnData = 0 To strData.Length - 1
				thisData = strData(columnData).Trim
				If thisData.Length <> 0 Then
					colIndex = colIndex + 1
					' The first token of a row is the position stored in iPos; the second is the
					' reference value used as target for every run on that row.
					If colIndex = 1 Then
						' starts next data line
						jDirection = Convert.ToInt16(thisData, System.Globalization.CultureInfo.InvariantCulture)
					ElseIf colIndex = 2 Then
						dblReferenceValue = String2Double(thisData)
					Else
						' Columns become runs laid out one after another: with 10 rows, the third
						' token of row F+4 goes to slot 0*10+4+1 = 5 as run 1 and the fourth token
						' to slot 15 as run 2.
						pos = (rowCount * (colIndex - 3)) + (rowData - F) + 1
						iRun(pos) = colIndex - 2
						iPos(pos) = jDirection
						fTargetValue(pos) = dblReferenceValue
						' Deviations are scaled by 0.001 before storing.
						fErrorValue(pos) = String2Double(thisData) * 0.001
					End If
				End If
			Next columnData
		Next rowData
		gblnMeasurementRead = True
		gblnMeasurementIsInch = False
		FixUnitChoice(0)
		Return 0

FileFormatError:
		' Unlike the other readers, no message is shown here.
		Return -1
	End Function

	''' <summary>
	''' All points are scaled unconditionally, so toUnit must be the opposite of the current unit;
	''' the interval lists then fill the datum fields anew. Any value other than UNIT_MM means inch.
	''' </summary>
	Public Sub ChangeMeasUnit(ByRef toUnit As String)
		' Change unit settings

		Dim i As Short
		Dim k As Double
		Dim dataCount As Short
		On Error GoTo ErrHandler

		' dataCount is the upper bound; slot 0 is skipped by the scaling loop.
		dataCount = UBound(iRun)

		' All four arrays must share one bound; otherwise an error is raised and shown by the
		' handler.
		If UBound(iPos) <> dataCount Or UBound(fTargetValue) <> dataCount Or UBound(fErrorValue) <> dataCount Then
			Err.Raise(-2147221404)
		Else
			With frmMain.DefInstance
				' k converts the stored values: inch to mm multiplies by 25.4, so 0.5 becomes
				' 12.7.
				If toUnit = UNIT_MM Then
					k = 25.4
					SelectMeasUnit(UNIT_MM)
					' The conversion menu items are toggled only while machine parameters have not
					' been read.
					If Not gblnMachineParameterRead Then
						.mTomm.Enabled = False
						.mToInch.Enabled = True
					End If
					gblnMeasurementIsInch = False
				Else
					k = 1 / 25.4
					SelectMeasUnit(UNIT_INCH)
					If Not gblnMachineParameterRead Then
						.mTomm.Enabled = True
						.mToInch.Enabled = False
					End If
					gblnMeasurementIsInch = True
				End If
			End With

			For i = 1 To dataCount
				fTargetValue(i) = fTargetValue(i) * k
				fErrorValue(i) = fErrorValue(i) * k
			Next i
			' The interval lists are rebuilt after scaling so they show the converted values.
			frmMain.DefInstance.UpdateHHIntervalList()
			frmMain.DefInstance.UpdateHNDIntervalList()

			' The reference point is rescaled and formatted with Bfmt, which SelectMeasUnit has
			' just set for the new unit.
			frmMain.DefInstance.txtRefPointValue.Text = VB6.Format(String2Double(frmMain.DefInstance.txtRefPointValue.Text) * k, Bfmt)

		End If

Exit_Renamed:
		Exit Sub
ErrHandler:
		' Error 9, subscript out of range, as when the arrays were never sized, ends silently;
		' other errors are shown with their number.
		Select Case Err.Number
			Case 9
			Case Else
				MsgBox(Err.Description & CStr(Err.Number))
		End Select
		Resume Exit_Renamed

	End Sub

	Public Sub SelectMeasUnit(ByVal sUnit As String)
		' Display current measurement unit and settings

		Dim nSatus As Short
		Dim DefUnit As String
		Dim TargetUnit As String
		On Error GoTo ErrHandler

		' Only UNIT_INCH selects inch; any other value sets mm. Inch shows four decimals for Bfmt
		' and five for Sfmt, mm three for both.
		If sUnit = UNIT_INCH Then
			frmMain.DefInstance.mSelectmm.Checked = False
			frmMain.DefInstance.mSelectInch.Checked = True
			DefUnit = UNIT_INCH
			TargetUnit = UNIT_MI
			Bfmt = "######0.0000"
			Sfmt = "######0.00000"
		Else
			frmMain.DefInstance.mSelectInch.Checked = False
			frmMain.DefInstance.mSelectmm.Checked = True
			DefUnit = UNIT_MM
			TargetUnit = UNIT_YM
			Bfmt = "######0.000"
			Sfmt = "######0.000"
		End If

		' Write default measure unit setting.
		nSatus = WriteIni("Settings", "Unit", sUnit, IniFilename)
		calcUnit = sUnit
		' The unit text is localized before it is shown on the labels.
		DefUnit = IniLanguage.GetMessage(DefUnit)
		TargetUnit = IniLanguage.GetMessage(TargetUnit)
		ChgCtrlMeasUnit(frmMain.DefInstance, DefUnit)
Exit_Renamed:
		Exit Sub
ErrHandler:
		Resume Exit_Renamed

	End Sub

	Public Sub ChgCtrlMeasUnit(ByVal ctlCurrent As System.Windows.Forms.Control, ByVal sUnit As String)
		' Relabel the unit labels ("(mm)") of the form, frames included

		Dim Element As System.Windows.Forms.Control

		' Recursing into every child reaches labels nested in frames; only controls named from
		' "_lblUnitmm" on get the text in parentheses, such as "(inch)".
		For Each Element In ctlCurrent.Controls
			If Element.Name.StartsWith("_lblUnitmm") Then Element.Text = "(" & sUnit & ")"
			ChgCtrlMeasUnit(Element, sUnit)
		Next Element

	End Sub

	Public Function strTNC(ByVal numValue As Double, ByVal Digits As Short) As String
		' Convert numeric value to TNC format: "+/-nnnn,ddd"

		Dim IntPart As Integer
		Dim DecimalPart As Integer
		Dim PartSeparator As String
		Dim TempStr As String

		' Fix truncates toward zero, so the sign comes from numValue and the digits from absolute
		' parts. With 3 digits, -12.3456 gives "-12" and 346 after TNC.Comma. 0.05 gives fraction
		' 50, written as 050. A zero fraction drops the separator: 5.0 gives "+5". A fraction that
		' rounds to a whole unit is carried: 2.99996 with 4 digits gives "+3".
		IntPart = Fix(numValue)
		' Adding 0.5 before Int rounds the absolute fraction half up to Digits places.
		DecimalPart = Int(System.Math.Abs(numValue - IntPart) * 10 ^ Digits + 0.5)
		If DecimalPart >= 10 ^ Digits Then
			DecimalPart = DecimalPart - 10 ^ Digits
			IntPart = IntPart + System.Math.Sign(numValue)
		End If
		' The sign comes from numValue, so -0.5 still gets "-" though IntPart is 0: with 3 digits
		' it gives "-0", TNC.Comma and 500.
		If numValue < 0 Then PartSeparator = "-" Else PartSeparator = "+"
		PartSeparator = PartSeparator & System.Math.Abs(IntPart)
		If DecimalPart > 0 Then PartSeparator = PartSeparator & TNC.Comma _
			& VB6.Format(DecimalPart, New String("0"c, Digits))
		strTNC = PartSeparator

	End Function

End Module
