' Turns measured positioning errors into pitch error compensation tables for a CNC control with up
' to seven axes, and keeps that control's compensation parameters in step with them.
' ReadParameterFileF16 and ReadCompensationFileF16 fill the module-level F16Par and the three old
' compensation tables. MakeF16Compensation then runs PrepareData, calls CalcCompParamF16 once per
' table (once for one shared table, or a positive and a negative run for bidirectional axes) and
' passes the results to GenerateF16CompFileString for the output text. GenerateF16CompFileString
' also records the proposed parameter values in gobjF16NewParam, which F16UpdateParameters
' compares with, applies to and saves into the parameter array and file. Those reads must come
' first, because the accumulative mode and the interference check rely on the filled module state.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms.DialogResult
Imports System.IO

Module F16

    ''' <summary>
    ''' Proposed compensation settings for one axis, taken from the last generated compensation
    ''' text. F16FindChange compares them with F16Params, and F16UpdateChange copies them into it.
    ''' </summary>
    Structure F16NewParam
        Dim shtAxisNumber As Short 'N3620, N3622, N3624
        Dim shtRefPointNr As Short 'N3620
        ''' <summary>
        ''' Absolute parameter index of the reference point, i.e. the table offset plus the
        ''' reference sample.
        ''' </summary>
        Dim shtMagnifier As Short 'N3623
        ''' <summary>
        ''' Truncated to 0.1 (metric) or 0.01 (inch) by GenerateF16CompFileString, so F16FindChange
        ''' compares it with a 0.001 tolerance.
        ''' </summary>
        Dim sngInterval As Single 'N3624
        Dim blnBidirection As Boolean 'N3605
        Dim shtCompStart As Short 'N3621, N3622
        Dim shtCompStop As Short 'N3621, N3622
        Dim shtCompPositiveStart As Short 'N3621, N3622
        Dim shtCompPositiveStop As Short 'N3621, N3622
        Dim shtCompNegativeStart As Short 'N3621, N3622
        Dim shtReverseRefComp As Short 'N3627
    End Structure

    ''' <summary>
    ''' Written at the end of each GenerateF16CompFileString call, and only there in this module.
    ''' </summary>
    Public gobjF16NewParam As F16NewParam
    ''' <summary>
    ''' Every line of the last parameter file read by ReadParameterFileF16, in file order, including
    ''' lines this module ignores. F16SaveParameterFile rewrites the recognised ones and writes the
    ''' list back out.
    ''' </summary>
    Public galF16ParameterFile As ArrayList
    ''' <summary>
    ''' Per-axis control parameters as read from a parameter file. The fields marked PE are the ones
    ''' the compensation code reads or rewrites.
    ''' </summary>
    Structure F16Params
        Dim shtCompSwitch As Short 'N9922
        Dim strAxisUnit As String    'Axis Details
        ''' <summary>
        ''' Length of one command count, from the 1004 bits (0.001, 0.01 or 0.0001), times 0.1 when
        ''' the machine is in inch.
        ''' </summary>
        Dim sngMUnit As Single   'Details
        ''' <summary>
        ''' Length of one detection unit, derived from sngMUnit and the 1820 value. It is left at 0
        ''' when 1820 is outside both accepted ranges.
        ''' </summary>
        Dim sngDMUnit As Single 'Details
        'Preparation parameters for PE compensation
        Dim shtStartPointNr As Short 'Details
        ''' <summary>
        ''' Raw 3621/3622 values, kept whether the axis is bidirectional or not. The compensation
        ''' fields below split them by mode.
        ''' </summary>
        Dim shtStopPointNr As Short  'Details
        ''' <summary>
        ''' Raw 3626 value, read only for bidirectional axes. A value of 3000 or more makes
        ''' CalcCompParamF16 shift into the old negative table.
        ''' </summary>
        Dim shtStartPointNrNegative As Short   'Details
        Dim shtRefPointNr As Short  'PE 1001 3620
        Dim shtMagnifier As Short   'PE 1820 3623
        Dim sngInterval As Single    'PE 1820 3650
        ''' <summary>
        ''' True when bit 5 of 1006 is "0". It picks the sign of the new reverse reference
        ''' compensation.
        ''' </summary>
        Dim blnRefDirPositive As Boolean
        Dim blnBidirection As Boolean 'PE 3605
        Dim shtCompStart As Short   'PE 3650 3621
        Dim shtCompStop As Short    'PE 3622
        Dim shtCompPositiveStart As Short   'PE 3621
        Dim shtCompPositiveStop As Short    'PE 3622
        Dim shtCompNegativeStart As Short    'PE 3621
        ''' <summary>
        ''' Set only by F16UpdateChange, as the negative start plus the positive table length.
        ''' ReadParameterFileF16 leaves it 0.
        ''' </summary>
        Dim shtCompNegativeStop As Short    'PE (23559 constant)
        Dim shtReverseRefComp As Short 'PE 3627
    End Structure
    ''' <summary>
    ''' Seven axes, indexed by axis number minus one; ReadParameterFileF16 also assumes at most
    ''' seven.
    ''' </summary>
    Public F16Par(6) As F16Params

    ''' <summary>
    ''' Old shared table: parameter 10000 + i is stored at index i, 1536 entries.
    ''' </summary>
    Public F16Comp(1535) As Short
    ''' <summary>
    ''' Old positive table of bidirectional axes, parameters 20000 to 22559 at indexes 0 to 2559.
    ''' </summary>
    Public F16CompPositive(2559) As Short
    ''' <summary>
    ''' Old negative table, parameters 23000 to 25559 at indexes 0 to 2559.
    ''' </summary>
    Public F16CompNegative(2559) As Short

    ''' <summary>
    ''' Resamples one run's error curve at the compensation interval, optionally folds in the old
    ''' table, and quantises the result into signed increments in shtCompValue. Index 0 of
    ''' shtCompValue stays 0. It returns False after a message box, or when the user declines an
    ''' area conflict. shtRefPar and shtMaxPar come back as sample indexes relative to shtOffset.
    ''' </summary>
    Public Function CalcCompParamF16(ByVal shtAxisNumber As Short, _
                                     ByVal sngCompInterval As Single, _
                                     ByVal shtOffset As Short, _
                                     ByVal shtMagnification As Short, _
                                     ByVal sngIncrementUnit As Single, _
                                     ByVal sngF16DetectUnit As Single, _
                                     ByRef sngArrTarget() As Single, _
                                     ByRef sngArrError() As Single, _
                                     ByVal blnAccumulative As Boolean, _
                                     ByRef shtF16Comp() As Short, _
                                     ByRef shtActPar As Short, _
                                     ByRef shtParamCount As Short, _
                                     ByRef shtCompValue() As Short, _
                                     ByRef shtRefPar As Short, _
                                     ByRef shtMaxPar As Short, _
                                     ByVal shtRefPointIndex As Short, _
                                     ByVal F16Parameters() As F16Params, _
                                     ByVal CompType As CompensationType) As Boolean


        Dim shtStartNum As Short
        Dim shtEndNum As Short
        Dim shtMaxNum As Short
        Dim blnExtendedBidirection As Boolean
        Dim i As Short, j As Short, shtDirection As Short = -1, shtBiasNew As Short
        Dim sngError As Single, sngBias As Single
        Dim sngArrBias() As Single
        Dim shtMaxBias As Short

        '----- Added 20050819
        Dim shtPEPosition As Short, sngPEInterval As Single
        Dim shtPEMagnifier As Short, sngPEDMUnit As Single
        Dim shtCompSum As Short
        Dim shtShift As Short
        Dim slFreeParamAreaAverage As SortedList
        Dim slFreeParamAreaNegative As SortedList
        Dim slFreeParamAreaPositive As SortedList
        '----- End Added
        Dim shtInterference As Short
        Dim strFreeParams As String

        ' The argument is ByVal, so scaling it here only affects this call. One detection unit
        ' becomes a length.
        sngF16DetectUnit = sngF16DetectUnit * sngIncrementUnit
        ' Length of one compensation increment. Example: detect 1, increment 0.001 and
        ' magnification 2 give 0.002 per step.
        sngBias = shtMagnification * sngF16DetectUnit

        ' Sample 0 is the measured error at the first target. sngError is reused as the position
        ' of the next sample, not as an error.
        ReDim sngArrBias(0)
        shtBiasNew = 0
        sngError = sngArrTarget(1)
        sngArrBias(0) = sngArrError(1)
        sngError = sngError + sngCompInterval
        ' Zero means not found yet. It also stays 0 when the reference is the first target.
        shtRefPar = 0

        'Calculate all biases
        Do
            ' Finds the first measured target at or beyond the sample position, with 0.001
            ' tolerance. Linear interpolation between it and the previous target gives the
            ' sample's error.
            For i = 2 To UBound(sngArrTarget)
                If (sngArrTarget(i) + 0.001) >= sngError Then
                    shtBiasNew = shtBiasNew + 1
                    ReDim Preserve sngArrBias(shtBiasNew)
                    ' Example: targets 0 and 10 with errors 1 and 3, sample at 4: (4 - 0) / (10 -
                    ' 0) * (3 - 1) + 1 = 1.8.
                    sngArrBias(shtBiasNew) = _
                        (((sngError - sngArrTarget(i - 1)) / (sngArrTarget(i) - sngArrTarget(i - 1))) _
                        * (sngArrError(i) - sngArrError(i - 1)) + sngArrError(i - 1))
                    ' The inner loop restarts at 2 for every sample, and every branch exits after
                    ' one hit, so each outer pass adds exactly one sample. The reference sample is
                    ' the new one when it lands on the reference measurement point; once that
                    ' point has been passed, it is the sample before. A reference at the first
                    ' target is sample 0.
                    If (i = shtRefPointIndex) And (shtRefPar = 0) Then
                        shtRefPar = sngArrBias.Length - 1
                        Exit For
                    ElseIf (i > shtRefPointIndex) And (shtRefPar = 0) And (shtRefPointIndex > 1) Then
                        shtRefPar = sngArrBias.Length - 2
                        Exit For
                    Else
                        Exit For
                    End If
                End If
            Next
            ' The loop stops once the next position passes the last target by more than 0.001.
            ' Targets 0, 10, 20, 30 with interval 10 give four samples, indexes 0 to 3.
            sngError = sngError + sngCompInterval
        Loop Until sngError > (sngArrTarget(UBound(sngArrTarget)) + 0.001)

        ' The highest sample index, which equals the number of table increments after sample 0.
        shtMaxPar = sngArrBias.Length - 1

        'Add extra bias because of the different definition of Fanuc
        If shtMaxPar = shtRefPar Then
            ' The copy of the last sample extends the table one point past the reference without
            ' adding measured error beyond it.
            shtMaxPar = shtMaxPar + 1
            shtBiasNew = shtBiasNew + 1
            ReDim Preserve sngArrBias(shtBiasNew)
            sngArrBias(shtBiasNew) = sngArrBias(shtBiasNew - 1)
        End If


        ' The old table is read through the module-level F16Par, not through the F16Parameters
        ' argument.
        If blnAccumulative Then
            '----- Added 20050818
            shtStartNum = F16Par(shtAxisNumber - 1).shtStartPointNr
            shtEndNum = F16Par(shtAxisNumber - 1).shtStopPointNr
            shtPEPosition = F16Par(shtAxisNumber - 1).shtRefPointNr
            sngPEInterval = F16Par(shtAxisNumber - 1).sngInterval
            shtPEMagnifier = F16Par(shtAxisNumber - 1).shtMagnifier
            sngPEDMUnit = F16Par(shtAxisNumber - 1).sngDMUnit
            ' Only the negative run of an axis whose 3626 value is 3000 or more is shifted.
            ' Example: start 100, stop 200, reference 150 and 3626 = 3050 give a shift of -50. The
            ' summing then uses indexes 50 to 150 with reference 100.
            If CompType = CompensationType.Negative And F16Par(shtAxisNumber - 1).shtStartPointNrNegative >= 3000 Then
                ' The old negative table starts at 3626, and ReadCompensationFileF16 puts its
                ' parameter 23000 at index 0. It has the positive table's length and reference.
                shtShift = F16Par(shtAxisNumber - 1).shtStartPointNrNegative - 3000 - shtStartNum
                shtStartNum = shtStartNum + shtShift
                shtEndNum = shtEndNum + shtShift
                shtPEPosition = shtPEPosition + shtShift
            End If
            ' Sample 0 is not adjusted, so the old compensation is added relative to the first
            ' sample.
            For j = 1 To UBound(sngArrBias)
                shtCompSum = 0
                ' Old increments are summed from the old start point, so shtCompSum is the old
                ' table's accumulated value near the new point's position.
                For i = shtStartNum To shtEndNum
                    shtCompSum = shtCompSum + Val(shtF16Comp(i))
                    ' Summing stops at the first old point whose distance from the old reference
                    ' point reaches the new point's distance from the new reference, as in
                    ' CalcCompParamF30. Example: old interval 10, old reference 5, new interval
                    ' 10, shtRefPar 3, j = 5: (i - 4) * 10 >= 30 first holds at i = 7.
                    If (i + 1 - shtPEPosition) * sngPEInterval >= (j + 1 - shtRefPar) * sngCompInterval Then
                        Exit For
                    End If
                Next
                ' Converts the summed counts to length with the old detection unit and magnifier,
                ' and adds them with shtDirection (-1).
                sngArrBias(j) = sngArrBias(j) + (shtDirection * shtCompSum) * sngPEDMUnit * shtPEMagnifier
            Next
            '----- End Added
        End If

        ' Sized to shtMaxPar, so indexes 0 to shtMaxPar exist. Index 0 keeps the value 0 from
        ' ReDim.
        ReDim shtCompValue(shtMaxPar)
        shtActPar = 0
        shtParamCount = 0
        ' sngError now holds the error already covered by the increments emitted so far. Each step
        ' rounds the remaining difference, so rounding does not add up along the table.
        sngError = sngArrBias(0)
        shtMaxBias = 0
        For i = 1 To UBound(sngArrBias)
            'Calculate all parameters
            shtBiasNew = Convert.ToInt16((sngArrBias(i) - sngError) / sngBias)
            sngError = sngError + (sngBias * shtBiasNew)
            ' Output increments carry the opposite sign of the error they cancel.
            shtCompValue(i) = (shtBiasNew * shtDirection)
            ' This ends equal to shtMaxPar, one per sample after sample 0.
            shtParamCount = shtParamCount + 1
            If Math.Abs(shtCompValue(i)) > 0 Then
                shtActPar = shtActPar + 1
            End If
            If Math.Abs(shtBiasNew) > shtMaxBias Then
                shtMaxBias = Math.Abs(shtBiasNew)
            End If
        Next

        'Check for maximum number of biases
        blnExtendedBidirection = Convert.ToBoolean(getIni("Fanuc 30/31/32/300/310/320", "ExtendedBidirection", "False", IniFilename))
        If blnExtendedBidirection Then
            If shtOffset >= 3000 Then
                shtMaxNum = 5559
            Else
                shtMaxNum = 2559
            End If
        Else
            If shtOffset >= 3000 Then
                shtMaxNum = 4535
            Else
                shtMaxNum = 1535
            End If

        End If

        ' The last index written is offset plus shtMaxPar. Example: offset 0 and shtMaxPar 1536
        ' fail the normal 1535 limit.
        If (shtMaxPar + shtOffset) > shtMaxNum Then
            MsgBox(GetMessage("Maximum number of compensation points exceeded the parameter area limit."), MsgBoxStyle.OkOnly)
            Return False
        End If
        ' Any single increment larger than 7 in magnitude rejects the whole table.
        If shtMaxBias > 7 Then
            MsgBox(GetMessage("Compensation value over 7"), MsgBoxStyle.OkOnly)
            Return False
        End If

        'Method added 20050816
        'To check if compensation parameters to be created can be
        'accomodated within free parameters area or overwrite
        'existing parameters of other axes
        If gblnMachineParameterRead Then
            ' The new range runs from shtOffset to shtOffset + shtMaxPar. It is compared only
            ' against tables of the same type on other axes.
            shtInterference = F16CheckInterference(shtAxisNumber, F16Parameters, CompType, shtOffset, shtOffset + shtMaxPar)
            If shtInterference <> 0 Then

                ' The free areas are computed only to show them to the user; nothing here is moved
                ' or changed.
                GenFreeParamArea(F16Parameters, shtAxisNumber, slFreeParamAreaAverage, slFreeParamAreaPositive, slFreeParamAreaNegative)
                If CompType = CompensationType.Average Then
                    ' shtMaxPar + 1 is the number of table entries including sample 0.
                    strFreeParams = GenFreeAreaString(slFreeParamAreaAverage, shtMaxPar + 1)
                ElseIf CompType = CompensationType.Positive Then
                    strFreeParams = GenFreeAreaString(slFreeParamAreaPositive, shtMaxPar + 1)
                ElseIf CompType = CompensationType.Negative Then
                    strFreeParams = GenFreeAreaString(slFreeParamAreaNegative, shtMaxPar + 1)
                End If

                If MsgBox(GetMessage("New compensation parameters may interfere with existing compensation parameters of axis ") & " " & shtInterference & ". " & _
                GetMessage("Do you want to continue?") & vbCrLf & vbCrLf & _
                GetMessage("Number of needed compensation points: ") & (shtMaxPar + 1) & vbCrLf & _
                GetMessage("Current free parameter area: ") & vbCrLf & strFreeParams, _
                MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Return False
            End If
        End If
        '----- End Added

        Return True

    End Function

    'Check if new/existing compensation parameters will overwrite
    'existing parameters of other axis. -- added 20050816
    Private Function F16CheckInterference(ByVal shtAxisNumber As Short, ByRef F16Parameters() As F16Params, _
    ByVal CompType As CompensationType, ByVal shtStartIndex As Short, ByVal shtStopIndex As Short) As Short
        ' Returns the 1-based number of the first other axis whose table of the same type overlaps
        ' the given range, or 0 if none does.
        Dim i As Integer, shtStartNum As Short, shtEndNum As Short

        For i = 0 To F16Parameters.Length - 1
            ' The axis being compensated is skipped, so it may reuse its own old range.
            If shtAxisNumber <> (i + 1) Then
                If CompType = CompensationType.Average Then
                    shtStartNum = F16Parameters(i).shtCompStart
                    shtEndNum = F16Parameters(i).shtCompStop
                ElseIf CompType = CompensationType.Positive Then
                    shtStartNum = F16Parameters(i).shtCompPositiveStart
                    shtEndNum = F16Parameters(i).shtCompPositiveStop
                Else     ' CompType = CompensationType.Negative
                    shtStartNum = F16Parameters(i).shtCompNegativeStart
                    shtEndNum = F16Parameters(i).shtCompNegativeStop
                End If
                ' A start and stop of 0 mean the axis has no table of this type.
                If Not (shtStartNum = 0 And shtEndNum = 0) Then
                    ' The four tests together are an inclusive overlap test. Example: 10-20 and
                    ' 20-30 overlap, because 20 is in both.
                    If ((shtStartIndex <= shtEndNum And shtStartIndex >= shtStartNum) Or _
                    (shtStopIndex <= shtEndNum And shtStopIndex >= shtStartNum) Or _
                    (shtStartNum <= shtStopIndex And shtStartNum >= shtStartIndex) Or _
                    (shtEndNum <= shtStopIndex And shtEndNum >= shtStartIndex)) Then
                        ' Possible parameter area conflicts
                        Return i + 1
                    End If
                End If
            End If
        Next

        Return 0
    End Function

    'Generate Compensation File
    Public Function GenerateF16CompFileString(ByVal shtAxisNumber As Short, _
                                              ByVal shtRefPar As Short, _
                                              ByVal shtOffsetPositive As Short, _
                                              ByVal shtOffsetNegative As Short, _
                                              ByVal shtMaxPar As Short, _
                                              ByVal shtMagnification As Short, _
                                              ByVal sngCompInterval As Single, _
                                              ByVal sngIncrementUnit As Single, _
                                              ByRef shtCompValuePositive() As Short, _
                                              ByRef shtCompValueNegative() As Short, _
                                              ByVal blnBidirection As Boolean, _
                                              ByVal sngRefErr21Diff As Single, _
                                              ByVal shtReverseRefCompOld As Short, _
                                              ByVal sngDMUnit As Single, _
                                              ByVal blnRefDirPositive As Boolean) As String

        ' Builds the compensation program text: the header, the 36xx setup lines, the table lines
        ' and the footer. It also records the same settings in gobjF16NewParam. Bidirectional axes
        ' get positive and negative tables numbered from 20000; other axes get one table from
        ' 10000.
        Dim shtReverseRefComp As Short
        Dim i As Integer
        Dim sNormal As String
        Dim sNegativeSign As String
        Dim sPositiveSign As String
        Dim sBidirectional As String
        Dim strScreen As String
        Dim sEndOfFile As String
        Dim str As String

        str = getIni("Fanuc 30/31/32/300/310/320", "Header", "%", IniFilename)
        sEndOfFile = getIni("Fanuc 30/31/32/300/310/320", "Footer", "%", IniFilename)
        ' getIni's "error" result is treated like a missing entry and replaced by "%".
        If str = "error" Then str = "%"
        If sEndOfFile = "error" Then sEndOfFile = "%"

        strScreen = ""
        strScreen = str

        sNormal = "0"
        ' The 3605 value is an eight-digit bit string whose first digit is the bidirectional flag.
        ' ReadParameterFileF16 reads that same digit back.
        If blnBidirection Then sBidirectional = "1" Else sBidirectional = "0"

        strScreen = strScreen & _
        vbCrLf & "N03605 A" & shtAxisNumber & " P " & sBidirectional & sNormal & "000000"

        ' Reference and end points are written as absolute parameter numbers, offset plus sample
        ' index.
        strScreen = strScreen & _
        vbCrLf & "N03620 A" & shtAxisNumber & " P " & (shtRefPar + shtOffsetPositive).ToString

        strScreen = strScreen & _
        vbCrLf & "N03621 A" & shtAxisNumber & " P " & shtOffsetPositive.ToString

        strScreen = strScreen & _
        vbCrLf & "N03622 A" & shtAxisNumber & " P " & (shtMaxPar + shtOffsetPositive).ToString

        strScreen = strScreen & _
        vbCrLf & "N03623 A" & shtAxisNumber & " P " & shtMagnification.ToString

        ' The interval goes out in increment units, rounded. Example: 10 with an increment of
        ' 0.001 gives 10000.
        strScreen = strScreen & _
        vbCrLf & "N03624 A" & shtAxisNumber & " P " & System.Convert.ToInt32(sngCompInterval / sngIncrementUnit).ToString(System.Globalization.CultureInfo.InvariantCulture)

        If blnBidirection Then
            strScreen = strScreen & _
            vbCrLf & "N03626 A" & shtAxisNumber & " P " & shtOffsetNegative.ToString

            'In Positive Direction the -1 is for all bidirectional machines'
            'In Negative Direction you need to add A-ReverseRefComp (these types of machines generally have ReverseRefComp set at 1'
            'Have ran acrossed some machines with value 2 for ReverseRefComp
            If blnRefDirPositive Then
                ' The measured reference difference in detection units is subtracted or added, by
                ' reference direction, to the old 3627 value. Example: difference 0.003, unit
                ' 0.001 and old value 1 give -3 + 1 = -2 for the positive direction.
                shtReverseRefComp = -System.Convert.ToInt16(sngRefErr21Diff / sngDMUnit, System.Globalization.CultureInfo.InvariantCulture) + shtReverseRefCompOld
            Else
                shtReverseRefComp = System.Convert.ToInt16(sngRefErr21Diff / sngDMUnit, System.Globalization.CultureInfo.InvariantCulture) + shtReverseRefCompOld
            End If

            strScreen = strScreen & _
            vbCrLf & "N03627 A" & shtAxisNumber & " P " & shtReverseRefComp.ToString


            'reset the detections point
            For i = 0 To shtMaxPar
                ' Non-negative values get a leading space so they line up with negative ones.
                If shtCompValuePositive(i) >= 0 Then
                    sPositiveSign = " "
                Else
                    sPositiveSign = String.Empty
                End If
                ' The + operator binds tighter than &, so the parameter number is summed before it
                ' is joined to the text. With offset 0, index 5 gives N20005.
                strScreen = strScreen & _
                vbCrLf & "N" & i + 20000 + shtOffsetPositive & "P" & sPositiveSign & shtCompValuePositive(i).ToString
            Next i

            For i = 0 To shtMaxPar
                If shtCompValueNegative(i) >= 0 Then
                    sNegativeSign = " "
                Else
                    sNegativeSign = String.Empty
                End If
                ' The negative table uses the same count of entries as the positive one. An offset
                ' of 3000 or more numbers it from 23000, the range ReadCompensationFileF16 reads
                ' as negative.
                strScreen = strScreen & _
                vbCrLf & "N" & i + 20000 + shtOffsetNegative & "P" & sNegativeSign & shtCompValueNegative(i).ToString
            Next i

        Else
            'Generate the parameters
            For i = 0 To shtMaxPar
                If shtCompValuePositive(i) >= 0 Then
                    sPositiveSign = " "
                Else
                    sPositiveSign = String.Empty
                End If
                ' Lines of the one-table form have a space before P, unlike the bidirectional
                ' lines above.
                strScreen = strScreen & _
                vbCrLf & "N" & i + 10000 + shtOffsetPositive & " P" & sPositiveSign & shtCompValuePositive(i).ToString
            Next i
        End If

        strScreen = strScreen & vbCrLf & sEndOfFile

        ' The fields of the unused mode are zeroed first, so F16UpdateChange sees 0 for them.
        gobjF16NewParam.shtCompNegativeStart = 0
        gobjF16NewParam.shtCompPositiveStart = 0
        gobjF16NewParam.shtCompPositiveStop = 0
        gobjF16NewParam.shtReverseRefComp = 0
        gobjF16NewParam.shtCompStart = 0
        gobjF16NewParam.shtCompStop = 0

        gobjF16NewParam.blnBidirection = blnBidirection
        gobjF16NewParam.shtAxisNumber = shtAxisNumber
        If blnBidirection Then
            gobjF16NewParam.shtCompNegativeStart = shtOffsetNegative
            gobjF16NewParam.shtCompPositiveStart = shtOffsetPositive
            ' No negative stop is recorded; F16UpdateChange derives it from the positive length.
            gobjF16NewParam.shtCompPositiveStop = shtMaxPar + shtOffsetPositive
            gobjF16NewParam.shtReverseRefComp = shtReverseRefComp
        Else
            gobjF16NewParam.shtCompStart = shtOffsetPositive
            gobjF16NewParam.shtCompStop = shtMaxPar + shtOffsetPositive
        End If
        gobjF16NewParam.shtMagnifier = shtMagnification
        gobjF16NewParam.shtRefPointNr = shtRefPar + shtOffsetPositive
        ' Int floors, so the interval is cut, not rounded. Example: 10.06 becomes 10.0 on a metric
        ' machine.
        If gblnMachineIsInch Then
            gobjF16NewParam.sngInterval = Int(sngCompInterval * 100) / 100
        Else
            gobjF16NewParam.sngInterval = Int(sngCompInterval * 10) / 10
        End If

        Return strScreen

    End Function

    ''' <summary>
    ''' Builds three sorted lists of free parameter areas, one per table type. Each starts as the
    ''' whole range, and the tables of every other axis are passed to UpdateFreeParamArea. The ByRef
    ''' lists are replaced with new ones.
    ''' </summary>
    Public Sub GenFreeParamArea(ByRef F16Parameters() As F16Params, _
    ByVal shtAxisNumber As Short, ByRef slFreeParamAreaAverage As SortedList, _
    ByRef slFreeParamAreaPositive As SortedList, ByRef slFreeParamAreaNegative As SortedList)

        Dim blnExtendedBidirection As Boolean
        Dim i As Integer
        Dim shtTemp As Short
        Dim shtMaxPar As Integer

        ' Only the positive and negative ranges grow with the ini switch; the shared range always
        ' ends at 1535.
        blnExtendedBidirection = Convert.ToBoolean(getIni("Fanuc 30/31/32/300/310/320", "ExtendedBidirection", "False", IniFilename))
        If blnExtendedBidirection Then
            shtMaxPar = 2559
        Else
            shtMaxPar = 1535
        End If

        slFreeParamAreaAverage = New SortedList
        slFreeParamAreaPositive = New SortedList
        slFreeParamAreaNegative = New SortedList

        shtTemp = 0

        ' Available parameter areas
        slFreeParamAreaPositive.Add(shtTemp.ToString("00000"), New FreeParameterArea(0, shtMaxPar))
        slFreeParamAreaNegative.Add(shtTemp.ToString("00000"), New FreeParameterArea(0, shtMaxPar))
        slFreeParamAreaAverage.Add(shtTemp.ToString("00000"), New FreeParameterArea(0, 1535))

        ' Unavailable parameter areas
        For i = 0 To F16Parameters.Length - 1
            If i <> (shtAxisNumber - 1) Then
                ' Each other axis marks either its positive and negative tables or its shared
                ' table as used, depending on its bidirectional flag.
                If F16Parameters(i).blnBidirection = True Then
                    UpdateFreeParamArea(slFreeParamAreaPositive, F16Parameters(i).shtCompPositiveStart, F16Parameters(i).shtCompPositiveStop)
                    UpdateFreeParamArea(slFreeParamAreaNegative, F16Parameters(i).shtCompNegativeStart, F16Parameters(i).shtCompNegativeStop)
                Else
                    UpdateFreeParamArea(slFreeParamAreaAverage, F16Parameters(i).shtCompStart, F16Parameters(i).shtCompStop)
                End If
            End If
        Next i

    End Sub

    'Update the F16Parameters array containing the CNC parameters based on data
    'updated by user -- 20050818
    Public Sub F16UpdateParameters(ByRef Parameters() As F16Params, _
    ByVal objNewParam As F16NewParam, ByRef alF16ParameterFile As ArrayList)

        ' Nothing is written or offered for saving unless at least one compared field differs.
        If F16FindChange(Parameters, objNewParam) Then
            F16UpdateChange(Parameters, objNewParam)

            ' Saving is offered only when a parameter file was read, because the save rewrites
            ' that file's stored lines.
            If gblnMachineParameterRead Then
                'User read-in parameter file from CNC
                F16SaveParameterFile(Parameters, alF16ParameterFile)
            End If
        End If
    End Sub

    'Take define new parameters regarding PE compensation that are
    'different to current values. Also check for bi-dirn -- 20050816
    Private Function F16FindChange(ByRef F16Parameters() As F16Params, _
    ByVal objNewParam As F16NewParam) As Boolean
        Dim shtAxisNum As Short
        Dim objFanucParam As F16Params

        ' The axis number is 1-based, and F16Parameters must have an entry for it.
        shtAxisNum = objNewParam.shtAxisNumber
        objFanucParam = F16Parameters(shtAxisNum - 1)

        ' Check for differences
        If objNewParam.blnBidirection <> objFanucParam.blnBidirection Then Return True
        If objNewParam.shtCompNegativeStart <> objFanucParam.shtCompNegativeStart Then Return True
        If objNewParam.shtCompPositiveStart <> objFanucParam.shtCompPositiveStart Then Return True
        If objNewParam.shtCompPositiveStop <> objFanucParam.shtCompPositiveStop Then Return True
        If objNewParam.shtReverseRefComp <> objFanucParam.shtReverseRefComp Then Return True
        If objNewParam.shtCompStart <> objFanucParam.shtCompStart Then Return True
        If objNewParam.shtCompStop <> objFanucParam.shtCompStop Then Return True
        If objNewParam.shtMagnifier <> objFanucParam.shtMagnifier Then Return True
        If objNewParam.shtRefPointNr <> objFanucParam.shtRefPointNr Then Return True
        If objNewParam.shtReverseRefComp <> objFanucParam.shtReverseRefComp Then Return True
        ' Only the first difference is needed, so each test returns at once.
        If Math.Abs(objNewParam.sngInterval - objFanucParam.sngInterval) > 0.001 Then Return True

        'No changes have been made to any PE compensation parameters
        Return False
    End Function

    'Take approved changes to PE compensation parameters set by user and
    'update to main CNC parameter array -- 20050818
    Private Sub F16UpdateChange(ByRef F16Parameters() As F16Params, _
    ByVal objNewParam As F16NewParam)
        Dim shtAxisNum As Short
        Dim objFanucParam As F16Params

        shtAxisNum = objNewParam.shtAxisNumber
        ' F16Params is a structure, so this is a copy. Changes take effect only through the
        ' assignment at the end.
        objFanucParam = F16Parameters(shtAxisNum - 1)

        objFanucParam.blnBidirection = objNewParam.blnBidirection   ' Just in case...
        If objNewParam.blnBidirection Then
            objFanucParam.shtCompPositiveStart = objNewParam.shtCompPositiveStart
            objFanucParam.shtCompPositiveStop = objNewParam.shtCompPositiveStop
            objFanucParam.shtCompNegativeStart = objNewParam.shtCompNegativeStart
            ' The negative table gets the positive table's length. Example: positive 0 to 100 and
            ' negative start 3000 give a negative stop of 3100.
            objFanucParam.shtCompNegativeStop = objNewParam.shtCompNegativeStart + _
                (objNewParam.shtCompPositiveStop - objNewParam.shtCompPositiveStart)
            objFanucParam.shtReverseRefComp = objNewParam.shtReverseRefComp
            objFanucParam.shtCompStart = 0
            objFanucParam.shtCompStop = 0
            ' The raw start and stop fields are set too, because F16SaveParameterFile writes 3621,
            ' 3622 and 3626 from them.
            objFanucParam.shtStartPointNr = objNewParam.shtCompPositiveStart
            objFanucParam.shtStopPointNr = objNewParam.shtCompPositiveStop
            objFanucParam.shtStartPointNrNegative = objNewParam.shtCompNegativeStart
        Else
            objFanucParam.shtCompPositiveStart = 0
            objFanucParam.shtCompPositiveStop = 0
            objFanucParam.shtCompNegativeStart = 0
            objFanucParam.shtCompNegativeStop = 0
            objFanucParam.shtReverseRefComp = 0
            objFanucParam.shtCompStart = objNewParam.shtCompStart
            objFanucParam.shtCompStop = objNewParam.shtCompStop
            objFanucParam.shtStartPointNr = objNewParam.shtCompStart
            objFanucParam.shtStopPointNr = objNewParam.shtCompStop
            objFanucParam.shtStartPointNrNegative = 0
        End If
        objFanucParam.shtRefPointNr = objNewParam.shtRefPointNr
        objFanucParam.sngInterval = objNewParam.sngInterval
        objFanucParam.shtMagnifier = objNewParam.shtMagnifier

        ' Writes the changed copy back into the array.
        F16Parameters(shtAxisNum - 1) = objFanucParam
    End Sub

    'Save changed parameter file on appropriate machine with modified PE 
    'compensation data to file so that DraveRa can read in later -- 20050816
    Private Sub F16SaveParameterFile(ByRef F16Parameters() As F16Params, _
    ByRef alF16ParameterFile As ArrayList)
        ' Asks the user, then writes galF16ParameterFile to a chosen file. The lines for 3605,
        ' 3620 to 3624, 3626 and 3627 are rebuilt from F16Parameters, and all other lines are
        ' copied unchanged.
        Dim objFSave As SaveFileDialog
        Dim sw As StreamWriter
        Dim obj As Object
        Dim strText As String
        Dim shtPosition As Short
        Dim strOn As String
        Dim strOff As String
        Dim i As Integer, j As Integer, k As Integer, l As Integer, _
        m As Integer, n As Integer, o As Integer, p As Integer, q As Integer

        If MsgBox(GetMessage("The machine parameters related to pitch error compensation have been changed.") & _
        vbCrLf & GetMessage("Do you want to save the change to a file?") & vbCrLf & _
        GetMessage("The file is necessary when you make pitch error compensation for the same machine in future."), _
        MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        objFSave = New SaveFileDialog
        objFSave.Filter = GetMessage("Ascii text file") & " (*.txt)|*.txt|" & GetMessage("Other") & " (*.*)|*.*"
        objFSave.FilterIndex = 1
        objFSave.RestoreDirectory = True
        objFSave.DefaultExt = "txt"
        objFSave.OverwritePrompt = True
        objFSave.Title = GetMessage("Save machine parameters")
        If objFSave.ShowDialog() = DialogResult.OK Then
            ' The stream is closed only after the loop completes; no Try guards this block.
            sw = New StreamWriter(objFSave.OpenFile)
            For i = 0 To alF16ParameterFile.Count - 1
                strText = alF16ParameterFile.Item(i)
                ' shtPosition is filled here and used by GetParamString to keep the start of the
                ' original line.
                obj = GetParamNumber(strText, shtPosition)
                If obj = 3605 Then
                    ' The stored line itself is replaced, so the list in memory also holds the new
                    ' values after saving.
                    alF16ParameterFile.Item(i) = GetParamString(obj, shtPosition)
                    For j = 0 To F16Parameters.Length - 1
                        strOn = "0"
                        ' Only the first digit of the 3605 bit string is kept from F16Parameters;
                        ' the remaining seven are always written as "0".
                        strOff = "0"
                        If F16Parameters(j).blnBidirection Then
                            strOn = "1"
                        End If
                        ' One "A<n> P <value>" group is appended per array entry, so all seven
                        ' axes are written even if the original line listed fewer.
                        alF16ParameterFile.Item(i) = alF16ParameterFile.Item(i) & "A" & (j + 1) & " P " & strOn & strOff & "000000"
                    Next j
                ElseIf obj = 3620 Then
                    alF16ParameterFile.Item(i) = GetParamString(obj, shtPosition)
                    For k = 0 To F16Parameters.Length - 1
                        alF16ParameterFile.Item(i) = alF16ParameterFile.Item(i) & "A" & (k + 1) & " P " & F16Parameters(k).shtRefPointNr
                    Next k
                ElseIf obj = 3621 Then
                    alF16ParameterFile.Item(i) = GetParamString(obj, shtPosition)
                    For l = 0 To F16Parameters.Length - 1
                        alF16ParameterFile.Item(i) = alF16ParameterFile.Item(i) & "A" & (l + 1) & " P " & F16Parameters(l).shtStartPointNr
                    Next l
                ElseIf obj = 3622 Then
                    alF16ParameterFile.Item(i) = GetParamString(obj, shtPosition)
                    For m = 0 To F16Parameters.Length - 1
                        alF16ParameterFile.Item(i) = alF16ParameterFile.Item(i) & "A" & (m + 1) & " P " & F16Parameters(m).shtStopPointNr
                    Next m
                ElseIf obj = 3623 Then
                    alF16ParameterFile.Item(i) = GetParamString(obj, shtPosition)
                    For n = 0 To F16Parameters.Length - 1
                        alF16ParameterFile.Item(i) = alF16ParameterFile.Item(i) & "A" & (n + 1) & " P " & F16Parameters(n).shtMagnifier
                    Next n
                ElseIf obj = 3624 Then
                    alF16ParameterFile.Item(i) = GetParamString(obj, shtPosition)
                    ' In MUnit counts, as ReadParameterFileF16 reads the interval back.
                    For o = 0 To F16Parameters.Length - 1
                        alF16ParameterFile.Item(i) = alF16ParameterFile.Item(i) & "A" & (o + 1) & " P " & If(F16Parameters(o).sngMUnit = 0, 0, System.Convert.ToInt32(F16Parameters(o).sngInterval / F16Parameters(o).sngMUnit))
                    Next o
                ElseIf obj = 3626 Then
                    alF16ParameterFile.Item(i) = GetParamString(obj, shtPosition)
                    For p = 0 To F16Parameters.Length - 1
                        alF16ParameterFile.Item(i) = alF16ParameterFile.Item(i) & "A" & (p + 1) & " P " & F16Parameters(p).shtStartPointNrNegative
                    Next p
                ElseIf obj = 3627 Then
                    alF16ParameterFile.Item(i) = GetParamString(obj, shtPosition)
                    For q = 0 To F16Parameters.Length - 1
                        alF16ParameterFile.Item(i) = alF16ParameterFile.Item(i) & "A" & (q + 1) & " P " & F16Parameters(q).shtReverseRefComp
                    Next q
                End If
                ' Each line is written whether it was rebuilt or not, so the file keeps the
                ' original line order.
                sw.WriteLine(Convert.ToString(alF16ParameterFile.Item(i)))
            Next i
            sw.Close()
            MsgBox(GetMessage("Parameter changes have been saved to parameter file successfully.  You need to read in this parameter file next time you use DraveRa to make pitch error compensation. Please notice that you should not upload this parameter file to your machine."), MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Reads a parameter file line by line into F16Parameters and records every line in
    ''' galF16ParameterFile. Later lines depend on earlier ones: 1001 before 1004 for inch scaling,
    ''' 1004 before 1820 and 3624, and 3605 before 3621, 3622, 3626 and 3627, which branch on the
    ''' bidirectional flag.
    ''' </summary>
    Public Function ReadParameterFileF16(ByVal strFileName As String, _
                                         ByRef F16Parameters() As F16Params, _
                                         ByRef blnMachineIsInch As Boolean, _
                                         ByRef blnBidirectionEnable As Boolean) As Boolean

        Const PROGRAMMABLE_FORMAT = 1001
        Const UNIT_TYPE = 1004
        Const DECIMAL_POINT_SPECIFICATION = 1006
        Const EXTERNAL_ERROR_DETECT_UNIT = 1820
        Const PE_COMPENSATION = 3605
        Const COMPENSATION_DETECTION_POINT = 3620
        Const COMPENSATION_START_POINT = 3621
        Const COMPENSATION_END_POINT = 3622
        Const COMPENSATION_INCREMENT_MAGNIFIER = 3623
        Const DISTANCE_BETWEEN_DETECTION_POINTS = 3624
        Const PITCH_ERROR_COMPENSATION_NEGATIVE_DIRECTION = 3626
        Const SERVO_SPEED_GAIN_ABO_ABE_ABG = 9922

        Dim shtExternalDecUnit() As Integer
        Dim i As Integer
        Dim streamtxt As StreamReader
        Dim s As String
        Dim obj As Object
        Dim shtPosition As Short
        Dim shtCompSwitch As String
        Dim shtUnit As String
        Dim shtDmUnit As String
        Dim shtEC11 As String
        Dim shtCD001_0 As String
        Dim shtAxdupReversal As String
        Dim shtNumComp As String
        Dim shtValue As String
        Dim shtStopValue As String
        Dim shtRefPoint As String
        Dim strErrMag As String
        Dim strEditMag As String
        Dim strSpeedGainSw As String
        Dim blnSuccess As Boolean

        Try
            ' One external detection unit per axis, indexes 0 to 6, the same size as F16Par.
            ReDim shtExternalDecUnit(6)

            Application.DoEvents()
            ' All fields are reset, so a parameter missing from the file leaves 0, Nothing or
            ' False.
            Array.Clear(F16Parameters, 0, F16Parameters.Length)
            'alF16ParameterFile is declared here as a global variable in the beginning
            'of this file to be used throughout the programme -- 20050816
            galF16ParameterFile = New ArrayList
            ' The first line is read before the loop; each pass handles s and then reads the next
            ' line.
            streamtxt = New StreamReader(strFileName)
            s = streamtxt.ReadLine()
            blnBidirectionEnable = False

            Do
                ' GetParamNumber returns an Object, which is compared with the constants below by
                ' late binding under Option Strict Off.
                obj = GetParamNumber(s, shtPosition)
                galF16ParameterFile.Add(s)
                If obj = PROGRAMMABLE_FORMAT Then
                    shtUnit = ReadFanucParameter(s, 0)
                    ' Digit 7 of the 1001 bit string sets inch or metric for all axes at once.
                    If shtUnit.Substring(7, 1) = "1" Then
                        For i = 0 To UBound(F16Parameters)
                            F16Parameters(i).strAxisUnit = "inch"
                        Next i
                        blnMachineIsInch = True
                    Else
                        For i = 0 To UBound(F16Parameters)
                            F16Parameters(i).strAxisUnit = "mm"
                        Next i
                        blnMachineIsInch = False
                    End If
                    blnSuccess = True
                ElseIf obj = UNIT_TYPE Then
                    For i = 0 To UBound(F16Parameters)
                        shtDmUnit = ReadFanucParameter(s, i + 1)
                        ' The code skips axes for which ReadFanucParameter returns Nothing, so
                        ' their earlier values stay.
                        If shtDmUnit Is Nothing = False Then
                            ' Digits 6 and 7 of the 1004 bit string select the unit; any other
                            ' pair leaves sngMUnit unchanged.
                            If shtDmUnit.Substring(6, 2) = "00" Then
                                F16Parameters(i).sngMUnit = 0.001
                            ElseIf shtDmUnit.Substring(6, 2) = "01" Then
                                F16Parameters(i).sngMUnit = 0.01
                            ElseIf shtDmUnit.Substring(6, 2) = "10" Then
                                F16Parameters(i).sngMUnit = 0.0001
                            End If
                            ' This relies on 1001 having been read before; otherwise strAxisUnit
                            ' is still Nothing and no scaling happens.
                            If F16Parameters(i).strAxisUnit = "inch" Then
                                F16Parameters(i).sngMUnit = F16Parameters(i).sngMUnit * 0.1
                            End If
                        End If
                    Next i
                    blnSuccess = True
                ElseIf obj = DECIMAL_POINT_SPECIFICATION Then
                    For i = 0 To F16Parameters.Length - 1
                        shtCD001_0 = ReadFanucParameter(s, i + 1)
                        If shtCD001_0 Is Nothing = False Then
                            shtAxdupReversal = shtCD001_0.Substring(5, 1)
                            F16Parameters(i).blnRefDirPositive = (shtAxdupReversal = "0")
                        End If
                    Next i
                ElseIf obj = EXTERNAL_ERROR_DETECT_UNIT Then
                    For i = 0 To UBound(F16Parameters)
                        shtEC11 = ReadFanucParameter(s, i + 1)
                        If shtEC11 Is Nothing = False Then
                            shtExternalDecUnit(i) = Convert.ToInt32(shtEC11, System.Globalization.CultureInfo.InvariantCulture)
                            ' The range 2 to 96 divides by half the value. Example: MUnit 0.001
                            ' and value 2 give a detection unit of 0.001.
                            If shtExternalDecUnit(i) > 1 And shtExternalDecUnit(i) < 97 Then
                                F16Parameters(i).sngDMUnit = F16Parameters(i).sngMUnit / (String2Double(shtExternalDecUnit(i)) * 0.5)
                            ElseIf shtExternalDecUnit(i) > 101 And shtExternalDecUnit(i) < 128 Then
                                ' The range 102 to 127 multiplies by the value minus 100. Example:
                                ' 0.001 and 110 give 0.01.
                                F16Parameters(i).sngDMUnit = F16Parameters(i).sngMUnit / ((1 / (String2Double(shtExternalDecUnit(i)) - 100)))
                            End If
                        End If
                    Next i
                    blnSuccess = True
                ElseIf obj = PE_COMPENSATION Then
                    ' The mere presence of 3605 reports bidirectional compensation as available,
                    ' even if no axis has its bit set.
                    blnBidirectionEnable = True
                    For i = 0 To F16Parameters.Length - 1
                        shtCompSwitch = ReadFanucParameter(s, i + 1)
                        If shtCompSwitch Is Nothing = False Then
                            ' Flags are only set here, never cleared, so an axis stays
                            ' bidirectional unless the array was cleared.
                            If shtCompSwitch.Substring(0, 1) = "1" Then
                                F16Parameters(i).blnBidirection = True
                            End If
                        End If
                    Next i
                ElseIf obj = COMPENSATION_DETECTION_POINT Then
                    For i = 0 To F16Parameters.Length - 1
                        shtRefPoint = ReadFanucParameter(s, i + 1)
                        If shtRefPoint Is Nothing = False Then
                            F16Parameters(i).shtRefPointNr = Convert.ToInt16(shtRefPoint, System.Globalization.CultureInfo.InvariantCulture)
                        End If
                    Next i
                    blnSuccess = True
                ElseIf obj = COMPENSATION_START_POINT Then
                    For i = 0 To UBound(F16Parameters)
                        shtValue = ReadFanucParameter(s, i + 1)
                        If shtValue Is Nothing = False Then
                            F16Parameters(i).shtStartPointNr = Convert.ToInt16(shtValue, System.Globalization.CultureInfo.InvariantCulture)
                            ' The same raw value goes to the positive or the shared field, chosen
                            ' by the flag read from 3605.
                            If F16Parameters(i).blnBidirection = True Then
                                F16Parameters(i).shtCompPositiveStart = F16Parameters(i).shtStartPointNr
                            Else
                                F16Parameters(i).shtCompStart = F16Parameters(i).shtStartPointNr
                            End If
                        End If
                    Next i
                    blnSuccess = True
                ElseIf obj = COMPENSATION_END_POINT Then
                    For i = 0 To UBound(F16Parameters)
                        shtStopValue = ReadFanucParameter(s, i + 1)
                        If shtStopValue Is Nothing = False Then
                            F16Parameters(i).shtStopPointNr = Convert.ToInt16(shtStopValue, System.Globalization.CultureInfo.InvariantCulture)
                            If F16Parameters(i).blnBidirection = True Then
                                F16Parameters(i).shtCompPositiveStop = F16Parameters(i).shtStopPointNr
                            Else
                                F16Parameters(i).shtCompStop = F16Parameters(i).shtStopPointNr
                            End If
                        End If
                    Next i
                    blnSuccess = True
                ElseIf obj = COMPENSATION_INCREMENT_MAGNIFIER Then
                    For i = 0 To F16Parameters.Length - 1
                        strErrMag = ReadFanucParameter(s, i + 1)
                        If strErrMag Is Nothing = False Then
                            F16Parameters(i).shtMagnifier = Convert.ToInt16(strErrMag, System.Globalization.CultureInfo.InvariantCulture)
                        End If
                    Next i
                    blnSuccess = True
                ElseIf obj = DISTANCE_BETWEEN_DETECTION_POINTS Then
                    For i = 0 To F16Parameters.Length - 1
                        strEditMag = ReadFanucParameter(s, i + 1)
                        If strEditMag Is Nothing = False Then
                            ' The interval is stored as a length, the count times MUnit, so 1004
                            ' must come before 3624.
                            F16Parameters(i).sngInterval = String2Double(strEditMag) * F16Parameters(i).sngMUnit
                        End If
                    Next i
                    blnSuccess = True
                ElseIf obj = PITCH_ERROR_COMPENSATION_NEGATIVE_DIRECTION Then
                    For i = 0 To F16Parameters.Length - 1
                        ' Non-bidirectional axes keep a negative start of 0 even if the line lists
                        ' a value for them.
                        If F16Parameters(i).blnBidirection = True Then
                            shtNumComp = ReadFanucParameter(s, i + 1)
                            If shtNumComp Is Nothing = False Then
                                F16Parameters(i).shtStartPointNrNegative = Convert.ToInt16(shtNumComp, System.Globalization.CultureInfo.InvariantCulture)
                                F16Parameters(i).shtCompNegativeStart = F16Parameters(i).shtStartPointNrNegative
                            End If
                        End If
                    Next i
                    blnSuccess = True
                ElseIf obj = 3627 Then
                    ' The reverse reference compensation of bidirectional axes, which the new
                    ' value adds to.
                    For i = 0 To F16Parameters.Length - 1
                        If F16Parameters(i).blnBidirection = True Then
                            shtNumComp = ReadFanucParameter(s, i + 1)
                            If shtNumComp Is Nothing = False Then
                                F16Parameters(i).shtReverseRefComp = Convert.ToInt16(shtNumComp, System.Globalization.CultureInfo.InvariantCulture)
                            End If
                        End If
                    Next i
                ElseIf obj = SERVO_SPEED_GAIN_ABO_ABE_ABG Then
                    For i = 0 To F16Parameters.Length - 1
                        strSpeedGainSw = ReadFanucParameter(s, i + 1)
                        If strSpeedGainSw Is Nothing = False Then
                            ' Digit 2 of the 9922 bit string gives the switch value 1 or 0.
                            If strSpeedGainSw.Substring(2, 1) = "1" Then
                                F16Parameters(i).shtCompSwitch = 1
                            Else
                                F16Parameters(i).shtCompSwitch = 0
                            End If
                        End If
                    Next i
                    blnSuccess = True
                End If
                s = streamtxt.ReadLine()
            Loop Until s Is Nothing
            streamtxt.Close()
            ' True once 1001, 1004, 1820, 3620 to 3624, 3626 or 9922 was seen; 1006, 3605 and 3627
            ' alone do not set it.
            ReadParameterFileF16 = blnSuccess
            Application.DoEvents()
        Catch ex As Exception
            ' Any failure, such as a missing file, a short bit string or a non-numeric value, is
            ' reported and returns False. F16Parameters may then be only partly filled. The file is
            ' closed, so it can be opened again at once, e.g. as the parameter file of another type.
            If streamtxt IsNot Nothing Then streamtxt.Close()
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Error")
            ReadParameterFileF16 = False
        End Try

    End Function

    ''' <summary>
    ''' Runs a whole compensation for one axis: prepares the measured data, computes one or two
    ''' tables, shows the result on the main form and returns the program text in strCompensation.
    ''' Any failing step exits at once and leaves strCompensation unchanged.
    ''' </summary>
    Public Sub MakeF16Compensation(ByRef shtArrRunIndex() As Short, _
                                   ByRef shtArrPositionIndex() As Short, _
                                   ByVal dblArrMeasureTarget() As Double, _
                                   ByVal dblArrMeasureError() As Double, _
                                   ByVal shtMaxPos As Short, _
                                   ByRef F16Parameters() As F16Params, _
                                   ByVal blnForwardOnly As Boolean, _
                                   ByRef lstMSet As System.Windows.Forms.CheckedListBox, _
                                   ByVal blnBidirection As Boolean, _
                                   ByVal sngCompInterval As Single, _
                                   ByVal shtAxisNumber As Short, _
                                   ByVal dblRefPointValue As Double, _
                                   ByVal shtOffset As Short, _
                                   ByVal blnAccumulative As Boolean, _
                                   ByVal shtMagnification As Short, _
                                   ByVal sngIncrementUnit As Single, _
                                   ByVal sngDetectUnit As Single, _
                                   ByVal shtOffsetNegative As Short, _
                                   ByRef strCompensation As String, _
                                   ByVal blnRefDirPositive As Boolean)

        Dim shtActParPositive As Short
        Dim shtActParNegative As Short
        Dim shtActPar As Short
        Dim shtMaxParPositive As Short
        Dim shtMaxPar As Short
        Dim shtRefParPositive As Short
        Dim shtParCountPositive As Short
        Dim shtParCountNegative As Short
        Dim shtCompValuePositive() As Short
        Dim shtCompValueNegative() As Short
        Dim sngScopeTargetPositive() As Single
        Dim sngScopeErrorPositive() As Single
        Dim sngScopeTargetNegative() As Single
        Dim sngScopeErrorNegative() As Single
        Dim shtRefPointIndex As Short
        Dim sngAvBack As Single
        Dim sngTargetRunMinMin As Single
        Dim sngTargetRunMaxMax As Single
        Dim sngDMUnit As Single
        Dim sngRefErr21Diff As Single

        ' Prepare Data
        ReDim sngScopeTargetPositive(shtMaxPos)
        ReDim sngScopeErrorPositive(shtMaxPos)
        ReDim sngScopeTargetNegative(shtMaxPos)
        ReDim sngScopeErrorNegative(shtMaxPos)
        ' PrepareData sets this to the measurement point nearest the reference position;
        ' CalcCompParamF16 uses it to find shtRefPar.
        shtRefPointIndex = 0
        ' PrepareData splits the runs into positive and negative targets and errors. It also
        ' returns the target limits and the reference difference later used for 3627.
        If PrepareData(sngScopeTargetPositive, sngScopeErrorPositive, sngScopeTargetNegative, _
        sngScopeErrorNegative, shtArrRunIndex, shtArrPositionIndex, dblArrMeasureTarget, _
        dblArrMeasureError, dblRefPointValue, blnBidirection, shtRefPointIndex, _
        sngTargetRunMinMin, sngTargetRunMaxMax, sngRefErr21Diff, _
        True, lstMSet, False, 0) = False Then Exit Sub

        'Calculate average backlash
        sngAvBack = CalculateAverageBacklash(shtArrPositionIndex, shtArrRunIndex, dblArrMeasureTarget, _
            dblArrMeasureError, lstMSet, shtMaxPos, blnForwardOnly)

        ' All counters are reset because only the branch taken below fills them.
        shtRefParPositive = 0
        shtMaxParPositive = 0
        shtActPar = 0
        shtMaxPar = 0
        shtActParPositive = 0
        shtActParNegative = 0
        shtParCountPositive = 0
        shtParCountNegative = 0

        If blnBidirection Then
            ' The positive run uses shtOffset and the old positive table for accumulation.
            If CalcCompParamF16(shtAxisNumber, _
                                sngCompInterval, _
                                shtOffset, _
                                shtMagnification, _
                                sngIncrementUnit, _
                                sngDetectUnit, _
                                sngScopeTargetPositive, _
                                sngScopeErrorPositive, _
                                blnAccumulative, _
                                F16CompPositive, _
                                shtActParPositive, _
                                shtParCountPositive, _
                                shtCompValuePositive, _
                                shtRefParPositive, _
                                shtMaxParPositive, _
                                shtRefPointIndex, _
                                F16Parameters, _
                                CompensationType.Positive) = False Then Exit Sub

            ' The same shtRefParPositive and shtMaxParPositive variables are passed ByRef again.
            ' After this call they hold the negative run's values, and those are what
            ' GenerateF16CompFileString receives.
            If CalcCompParamF16(shtAxisNumber, _
                                sngCompInterval, _
                                shtOffsetNegative, _
                                shtMagnification, _
                                sngIncrementUnit, _
                                sngDetectUnit, _
                                sngScopeTargetNegative, _
                                sngScopeErrorNegative, _
                                blnAccumulative, _
                                F16CompNegative, _
                                shtActParNegative, _
                                shtParCountNegative, _
                                shtCompValueNegative, _
                                shtRefParPositive, _
                                shtMaxParPositive, _
                                shtRefPointIndex, _
                                F16Parameters, _
                                CompensationType.Negative) = False Then Exit Sub

            ' In the bidirectional case the displayed totals add both tables.
            shtMaxPar = shtParCountPositive + shtParCountNegative
            shtActPar = shtActParPositive + shtActParNegative
        Else
            ' One shared table: shtMaxPar receives the parameter count directly.
            If CalcCompParamF16(shtAxisNumber, _
                                 sngCompInterval, _
                                 shtOffset, _
                                 shtMagnification, _
                                 sngIncrementUnit, _
                                 sngDetectUnit, _
                                 sngScopeTargetPositive, _
                                 sngScopeErrorPositive, _
                                 blnAccumulative, _
                                 F16Comp, _
                                 shtActPar, _
                                 shtMaxPar, _
                                 shtCompValuePositive, _
                                 shtRefParPositive, _
                                 shtMaxParPositive, _
                                 shtRefPointIndex, _
                                 F16Parameters, _
                                 CompensationType.Average) = False Then Exit Sub
        End If

        ' The number of measured points shown is the upper bound of the positive target array.
        frmMain.DefInstance.DisplayResult(sngScopeTargetPositive.Length - 1, _
                      sngCompInterval, shtActPar, _
                      sngTargetRunMinMin, sngTargetRunMaxMax, _
                      shtMaxPar, _
                      sngAvBack)

        ' This is the same detection length CalcCompParamF16 computes internally. It converts the
        ' reference difference into 3627 counts.
        sngDMUnit = sngIncrementUnit * sngDetectUnit

        strCompensation = _
        GenerateF16CompFileString(shtAxisNumber, _
                                shtRefParPositive, _
                                shtOffset, _
                                shtOffsetNegative, _
                                shtMaxParPositive, _
                                shtMagnification, _
                                sngCompInterval, _
                                sngIncrementUnit, _
                                shtCompValuePositive, _
                                shtCompValueNegative, _
                                blnBidirection, _
                                sngRefErr21Diff, _
                                F16Parameters(shtAxisNumber - 1).shtReverseRefComp, _
                                sngDMUnit, _
                                blnRefDirPositive)

    End Sub

    ''' <summary>
    ''' Reads an old compensation program into the three tables by parameter number. It returns True
    ''' once any value was stored, and False on error or when no line matched. It has no declared
    ''' return type, so the Boolean is returned as an Object.
    ''' </summary>
    Public Function ReadCompensationFileF16(ByVal strFileName As String, _
                                            ByRef F16Comp() As Short, _
                                            ByRef F16CompPositive() As Short, _
                                            ByRef F16CompNegative() As Short)

        Dim streamin As StreamReader
        Dim s As String
        Dim i As Integer
        Dim blnSuccess As Boolean
        Dim shtValuePosition As Integer
        Dim shtValue As Integer
        Dim shtFanucComp As String

        Try
            Application.DoEvents()
            ' All three tables are cleared, so entries missing from the file count as 0 in the
            ' accumulative mode.
            Array.Clear(F16Comp, 0, F16Comp.Length)
            Array.Clear(F16CompPositive, 0, F16CompPositive.Length)
            Array.Clear(F16CompNegative, 0, F16CompNegative.Length)

            blnSuccess = False
            i = 0
            streamin = New StreamReader(strFileName)
            s = streamin.ReadLine()

            Do
                ' The first "N1" anywhere in the line is used, or else the first "N2".
                shtValuePosition = s.IndexOf("N1")
                shtValue = s.IndexOf("N2")
                ' The tables of a bidirectional axis are numbered from 20000.
                If shtValuePosition = -1 Then shtValuePosition = shtValue

                If shtValuePosition <> -1 Then
                    ' The five digits after "N" form the parameter number. Example: "N20005 P-3"
                    ' gives 20005.
                    i = Convert.ToInt32(s.Substring(shtValuePosition + 1, 5), System.Globalization.CultureInfo.InvariantCulture)
                    ' Only numbers that fit F16Comp are accepted; others in 10000 to 19999 are
                    ' ignored.
                    If i >= 10000 And i <= 10000 + UBound(F16Comp) Then
                        shtFanucComp = ReadFanucParameter(s, 0)
                        i = i - 10000
                        F16Comp(i) = Convert.ToInt16(shtFanucComp, System.Globalization.CultureInfo.InvariantCulture)
                        blnSuccess = True
                    ElseIf i >= 20000 And i <= 22559 Then 'Positive Comp Table
                        shtFanucComp = ReadFanucParameter(s, 0)
                        i = i - 20000
                        F16CompPositive(i) = Convert.ToInt16(shtFanucComp, System.Globalization.CultureInfo.InvariantCulture)
                        blnSuccess = True
                    ElseIf i >= 23000 And i <= 25559 Then 'Negative Comp Table
                        shtFanucComp = ReadFanucParameter(s, 0)
                        i = i - 23000
                        F16CompNegative(i) = Convert.ToInt16(shtFanucComp, System.Globalization.CultureInfo.InvariantCulture)
                        blnSuccess = True
                    End If
                End If
                ' Lines that match no range are skipped without affecting the result.
                s = streamin.ReadLine()
            Loop Until s Is Nothing
            streamin.Close()
            ReadCompensationFileF16 = blnSuccess
        Catch ex As Exception
            If streamin IsNot Nothing Then streamin.Close()
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Error")
            ReadCompensationFileF16 = False
        End Try
    End Function


End Module
