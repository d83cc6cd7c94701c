' Builds a Beckhoff axis compensation table from measured targets and errors, writes it as the
' key/value text shown in a text box, and reads such a file back into BeckhoffOldCompRead.
' MakeBeckhoffCompensation drives the flow. PrepareData fills the working arrays, and the targets
' are then shifted to the reference point. The old table is copied into per-direction lists, and
' CalcCompParamBeckhoff turns errors into compensation values, adding the old table when
' accumulative. GenerateBeckhoffCompFileString formats the result. Table arrays are indexed from 1
' with element 0 unused, and the file stores lengths as integers scaled by 10000, which the reader
' divides back out.
Option Strict Off
Option Explicit On
Module BeckhoffModule
    
    ''' <summary>
    ''' Holds one compensation table as read from a file. File entry table[0] sits at element 1 of
    ''' each array, and Clear leaves every array with only element 0, so loops from 1 to Length - 1
    ''' skip a cleared table.
    ''' </summary>
    Structure BeckhoffOldCompRead
        Dim shtAxisNumber As Short
        Dim strAxisName As String
        Dim blnBidirection As Boolean
        Dim blnModulo As Boolean
        Dim sngTarget() As Single
        Dim sngCompPositive() As Single
        Dim sngCompNegative() As Single
        Sub Clear()
            shtAxisNumber = 0
            strAxisName = String.Empty
            blnBidirection = False
            blnModulo = False
            ReDim sngTarget(0)
            ReDim sngCompPositive(0)
            ReDim sngCompNegative(0)
        End Sub
    End Structure
    ''' <summary>
    ''' Runs the whole calculation for one axis and puts the table text into txtComp. In
    ''' bidirectional mode the negative column comes from the increment arrays; otherwise only the
    ''' positive column is produced, and sngCompValueNegative stays unallocated, which
    ''' GenerateBeckhoffCompFileString tolerates because it reads that array only when
    ''' bidirectional.
    ''' </summary>
    Public Sub MakeBeckhoffCompensation(ByRef shtArrRunIndex() As Short, _
                                        ByRef shtArrPositionIndex() As Short, _
                                        ByVal dblArrMeasureTarget() As Double, _
                                        ByVal dblArrMeasureError() As Double, _
                                        ByVal shtMaxPos As Short, _
                                        ByVal dblRefPointValue As Double, _
                                        ByVal blnBidirection As Boolean, _
                                        ByRef lstMSet As System.Windows.Forms.CheckedListBox, _
                                        ByVal shtAxisNumber As Short, _
                                        ByVal blnAccumulative As Boolean, _
                                        ByRef txtComp As System.Windows.Forms.TextBox, _
                                        ByVal strAxisName As String, _
                                        ByVal blnModulo As Boolean, _
                                        ByVal sngModuloLength As Single, _
                                        ByRef BeckhoffOldCompensation As BeckhoffOldCompRead, _
                                        ByVal blnForwardOnly As Boolean)

        ' Sized shtMaxPos + 1 so that measured positions 1..shtMaxPos match the 1-based table
        ' layout; the shifting loop below never touches element 0.
        Dim sngArrTarget(shtMaxPos) As Single
        Dim sngArrError(shtMaxPos) As Single
        Dim sngArrIncTarget(shtMaxPos) As Single
        Dim sngArrIncError(shtMaxPos) As Single
        Dim shtValidMeasureSet As Short = 0
        Dim sngCompValuePositive() As Single
        Dim sngCompValueNegative() As Single
        Dim shtMaxPosition As Short
        Dim shtArrRefIndex As Short
        Dim sngMeasureStart As Single
        Dim sngMeasureEnd As Single
        Dim sngMeasureStep As Single
        Dim sngCalBacklash As Single
        Dim counter As Integer
        Dim alPositiveTarget As New ArrayList
        Dim alNegativeTarget As New ArrayList
        Dim alOneWayTarget As New ArrayList
        Dim alPositiveComp As New ArrayList
        Dim alNegativeComp As New ArrayList
        Dim alOneWayComp As New ArrayList
        ' PrepareData receives the arrays and the measure range by reference; if it returns False,
        ' nothing is written to txtComp or to the result display.
        If Not PrepareData(sngArrTarget, sngArrError, sngArrIncTarget, sngArrIncError, _
         shtArrRunIndex, shtArrPositionIndex, _
         dblArrMeasureTarget, dblArrMeasureError, dblRefPointValue, blnBidirection, shtValidMeasureSet, _
         sngMeasureStart, sngMeasureEnd, sngMeasureStep, False, lstMSet, blnModulo, sngModuloLength) Then
            Return
        End If
        ' Calculate average backlash
        sngCalBacklash = CalculateAverageBacklash(shtArrPositionIndex, shtArrRunIndex, dblArrMeasureTarget, _
                                                  dblArrMeasureError, lstMSet, shtMaxPos, blnForwardOnly)
        shtArrRefIndex = 0
        shtMaxPosition = 0
        ' Makes every target relative to the reference point, e.g. a measured 250 with
        ' dblRefPointValue 50 becomes 200, so the setpoints and kw_startpos written later are
        ' reference-based. The increment targets are shifted only in bidirectional mode, the only
        ' mode that uses them.
        For counter = 1 To sngArrTarget.Length - 1
            sngArrTarget(counter) = sngArrTarget(counter) - dblRefPointValue
            If blnBidirection Then
                sngArrIncTarget(counter) = sngArrIncTarget(counter) - dblRefPointValue
            End If
        Next
        ' The old table is sorted into all lists, whatever its own direction mode, so either mode
        ' of blnBidirection finds its lists filled. After Clear the loop runs zero times.
        For counter = 1 To BeckhoffOldCompensation.sngTarget.Length - 1
            alPositiveTarget.Add(BeckhoffOldCompensation.sngTarget(counter))
            alNegativeTarget.Add(BeckhoffOldCompensation.sngTarget(counter))
            alOneWayTarget.Add(BeckhoffOldCompensation.sngTarget(counter))
            alPositiveComp.Add(BeckhoffOldCompensation.sngCompPositive(counter))
            If BeckhoffOldCompensation.blnBidirection Then
                alNegativeComp.Add(BeckhoffOldCompensation.sngCompNegative(counter))
                ' For a bidirectional old table the one-way value is the mean of both columns,
                ' e.g. +0.004 and +0.002 give 0.003.
                alOneWayComp.Add((BeckhoffOldCompensation.sngCompPositive(counter) + BeckhoffOldCompensation.sngCompNegative(counter)) / 2)
            Else
                ' A one-way old table has only the positive column, used for every direction.
                alNegativeComp.Add(BeckhoffOldCompensation.sngCompPositive(counter))
                alOneWayComp.Add(BeckhoffOldCompensation.sngCompPositive(counter))
            End If
        Next
        'calculate the positive stroke compensation(without first two rows)
        If blnBidirection Then
            ' Each direction gets its own target and compensation lists because
            ' CalcCompParamBeckhoff extends the lists it is given in place; one shared list would
            ' carry points added in the positive run into the negative run. Each call overwrites
            ' shtMaxPosition with the last index of its error array.
            If Not CalcCompParamBeckhoff(shtAxisNumber, sngArrTarget, sngArrError, blnAccumulative, _
                               sngCompValuePositive, shtMaxPosition, shtValidMeasureSet, alPositiveTarget, alPositiveComp, _
                               blnModulo, sngModuloLength) Then Exit Sub
            If Not CalcCompParamBeckhoff(shtAxisNumber, sngArrIncTarget, sngArrIncError, blnAccumulative, _
                               sngCompValueNegative, shtMaxPosition, shtValidMeasureSet, alNegativeTarget, alNegativeComp, _
                               blnModulo, sngModuloLength) Then Exit Sub
        Else
            ' One-way mode compensates against the averaged old table and fills only
            ' sngCompValuePositive.
            If Not CalcCompParamBeckhoff(shtAxisNumber, sngArrTarget, sngArrError, blnAccumulative, _
                              sngCompValuePositive, shtMaxPosition, shtValidMeasureSet, alOneWayTarget, alOneWayComp, _
                              blnModulo, sngModuloLength) Then Exit Sub
        End If

        ' Setpoints come from sngArrTarget for both columns, so the file carries one setpoint row
        ' per position even in bidirectional mode.
        txtComp.Text = GenerateBeckhoffCompFileString(shtAxisNumber, shtMaxPosition, sngArrTarget, sngCompValuePositive, _
                                                         sngCompValueNegative, blnBidirection, strAxisName, _
                                                         blnModulo, sngModuloLength)
        'display other result and calculated result
        frmMain.DefInstance.DisplayResult(dblArrMeasureTarget.Length - 1, 0, shtMaxPosition + 1, _
                                         sngMeasureStart, sngMeasureEnd, shtMaxPosition + 1, sngCalBacklash)

    End Sub
    Public Function CalcCompParamBeckhoff(ByVal shtAxisNumber As Short, _
                                     ByRef sngArrTarget() As Single, ByRef sngArrError() As Single, _
                                     ByVal blnAccumulative As Boolean, ByRef sngCompValue() As Single, _
                                     ByRef shtMaxIndex As Short, ByVal shtRefPointIndex As Short, _
                                     ByRef alOldTarget As ArrayList, ByRef alOldCompensation As ArrayList, _
                                     ByVal blnModulo As Boolean, ByVal sngModuloLength As Single) As Boolean
        '------------------------------------------------------------------------------------------------------
        'Goal:
        ' Calculate the compensation value based on the maximum likelihood
        'Reserved variables or RAM:
        ' Input :
        '   shtAxisNumber   --  the logic axis number of the CNC
        '   sngArrTarget    --  The measure targets
        '   sngArrError     --  The measure error (with sign)
        '   blnAccumulative --
        '   shtMaxIndex     --  the maximum index
        '   shtRefPointIndex    --  the compensation reference point index of the Sinumerik
        ' Output:
        '   sngCompValue    --  the compensation value
        ' Ramarks:
        '   None
        '********** All parameters have to match the Siemens NC System **********
        'Coded Date:    2004/09/01
        '******************************************************************************************************
        Dim counter As Short
        Dim alTargetList As ArrayList
        Dim alCompensationList As ArrayList
        Dim sngIncValue() As Single
        Dim lngCounter As Integer
        Dim sngTmp As Single
        'Attention:
        'In Siemens the positive direction means that the toolholder moved
        'away from the workpiece in Siemens convention.
        'In our program the positive direction means that the workpiece moved
        'away from the toolholder. So here the compensation value is inversed.
        ReDim sngCompValue(sngArrError.Length - 1)
        For counter = 1 To sngArrError.Length - 1
            sngCompValue(counter) = -sngArrError(counter)
        Next counter
        ' shtMaxIndex returns the last valid index, which is also the number of positions because
        ' element 0 is unused; the caller writes it out as kw_nr_max.
        shtMaxIndex = sngCompValue.Length - 1

        ' Accumulative mode adds the old table, interpolated at the new targets, to the new
        ' values, so the result holds old plus new correction. It reads alOldTarget.Item(0), so it
        ' needs an old table with at least one point, and the interpolation below expects old and
        ' new targets in ascending order.
        If blnAccumulative = True Then
            ' The clones are fixed copies to draw periodic points from while alOldTarget and
            ' alOldCompensation grow; the caller's lists themselves are extended in place.
            alCompensationList = CType(alOldCompensation.Clone, ArrayList)
            alTargetList = CType(alOldTarget.Clone, ArrayList)

            ' For a modulo axis the old table is repeated one period at a time until it spans from
            ' at or below the first new target up to at least the first new target plus one modulo
            ' length.
            If blnModulo Then
                Dim m As Integer = 1
                ' Prepends earlier periods by walking the copy backwards from its second-to-last
                ' point, and stops as soon as an inserted point reaches the first new target.
                ' Example: old targets 0, 120, 240, 360, length 360 and first new target -100 give
                ' 240 - 360 = -120, which is inserted, and the loop ends.
                While CalcModule.String2Double(alOldTarget.Item(0)) > CType(sngArrTarget(1), Double)

                    Dim j As Short
                    For j = 1 To alTargetList.Count - 1
                        alOldTarget.Insert(0, alTargetList.Item(alTargetList.Count - 1 - j) - m * sngModuloLength)
                        alOldCompensation.Insert(0, alCompensationList.Item(alTargetList.Count - 1 - j))
                        If CalcModule.String2Double(alOldTarget.Item(0)) <= CType(sngArrTarget(1), Double) Then
                            Exit For
                        End If
                    Next
                    m = m + 1
                End While


                'smaller need add more point.
                m = 1
                ' Appends later periods from the copy's second point onward until the last point
                ' reaches the first target plus the length. With the same table and a first new
                ' target of 50 the end must reach 410: 120 + 360 = 480 is appended and the loop
                ' ends.
                While CalcModule.String2Double(alOldTarget.Item(alOldTarget.Count - 1)) < CType(sngArrTarget(1) + sngModuloLength, Double)
                    Dim j As Short
                    For j = 1 To alTargetList.Count - 1
                        alOldTarget.Add(alTargetList.Item(j) + m * sngModuloLength)
                        alOldCompensation.Add(alCompensationList.Item(j))
                        If CalcModule.String2Double(alOldTarget.Item(alOldTarget.Count - 1)) >= CType(sngArrTarget(1) + sngModuloLength, Double) Then
                            Exit For
                        End If
                    Next
                    m = m + 1
                End While
            Else
                'Add point to the old table!
                If CalcModule.String2Double(alOldTarget.Item(0)) > CType(sngArrTarget(1), Double) Then
                    alOldTarget.Insert(0, sngArrTarget(1))
                    alOldCompensation.Insert(0, alOldCompensation.Item(0))
                End If

                ' Likewise, when the old table ends before the last new target, that target is
                ' appended with the old last compensation.
                If CalcModule.String2Double(CStr(alOldTarget.Item(alOldTarget.Count - 1))) < CType(sngArrTarget(sngArrTarget.Length - 1), Double) Then
                    alOldTarget.Add(sngArrTarget(sngArrTarget.Length - 1))
                    alOldCompensation.Add(alOldCompensation.Item(alOldCompensation.Count - 1))
                End If
            End If


            ' sngIncValue holds the old compensation at each new target and stays 0 where no old
            ' target is at or above it.
            ReDim sngIncValue(sngCompValue.Length - 1)
            For counter = 1 To shtMaxIndex
                'inner loop for the possibility of repeated positions 
                For lngCounter = 0 To alOldTarget.Count - 1
                    sngTmp = CalcModule.String2Double(alOldTarget.Item(lngCounter))
                    ' An exact target match takes the stored value; the first larger target
                    ' interpolates linearly with the point before it. Example: old points 0 ->
                    ' 0.002 and 100 -> 0.004 give 25/100 * 0.002 + 0.002 = 0.0025 at target 25.
                    ' Because the extension above puts a point at or below the first new target,
                    ' lngCounter - 1 stays non-negative for ascending new targets.
                    If sngTmp = sngArrTarget(counter) Then
                        sngIncValue(counter) = CalcModule.String2Double(alOldCompensation.Item(lngCounter))
                        Exit For
                    ElseIf sngTmp >= sngArrTarget(counter) Then
                        sngIncValue(counter) = (sngArrTarget(counter) - CalcModule.String2Double(alOldTarget.Item(lngCounter - 1))) _
                            / (CalcModule.String2Double(alOldTarget.Item(lngCounter)) - CalcModule.String2Double(alOldTarget.Item(lngCounter - 1))) _
                            * (CalcModule.String2Double(alOldCompensation.Item(lngCounter)) - CalcModule.String2Double(alOldCompensation.Item(lngCounter - 1))) _
                            + CalcModule.String2Double(alOldCompensation.Item(lngCounter - 1))
                        Exit For
                    End If
                Next lngCounter
            Next counter
            ' Sums the two, e.g. -0.003 from the new error plus 0.0025 from the old table gives
            ' -0.0005.
            For counter = 1 To shtMaxIndex
                sngCompValue(counter) = sngCompValue(counter) + sngIncValue(counter)
            Next counter
        End If
        ' Every path that ends normally returns True; failures reach the caller as exceptions.
        Return True
    End Function
    ''' <summary>
    ''' Each output line is a key padded with spaces to column 40, followed by its value. Lengths
    ''' are written as integers in units of 1/10000, rounded by CInt, e.g. a target of 12.34567
    ''' becomes 123457.
    ''' </summary>
    Public Function GenerateBeckhoffCompFileString(ByVal shtAxisNumber As Short, ByRef shtMaxIndex As Short, _
                                                    ByVal sngArrTarget() As Single, ByVal sngCompValuePositive() As Single, ByVal sngCompValueNegative() As Single, _
                                                    ByVal blnBidirection As Boolean, ByVal strAxisName As String, ByVal blnModulo As Boolean, ByVal sngModuloLength As Short) As String
        '------------------------------------------------------------------------------------------------------
        'Goal:
        ' Generate the Beckhoff ASCII compensation file string
        'Reserved variables or RAM:
        ' Input:
        '   shtAxisNumber   -- the logic number of the axis
        '   shtMaxIndex --  the maximum index
        '   sngArrTarget    --  The target values, in this sub they have to be smaller than 0.0015
        '   sngCompValue    --  the compensation value, in this sub they have to be smaller than 0.001
        ' Output: None
        ' Return:
        '   the compensation file string
        ' Ramarks:
        '   None
        '********** All parameters have to match the Siemens NC System **********
        'Coded Date:    2005/07/08
        '******************************************************************************************************
        Dim strResult As String
        Dim strLocalString As String
        Dim intCounter As Integer
        strResult = String.Empty
        strLocalString = "kopf.log_achs_nr"
        strResult = strResult & strLocalString & Space(40 - strLocalString.Length) & shtAxisNumber.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbNewLine
        strLocalString = "kopf.log_achs_name"
        strResult = strResult & strLocalString & Space(40 - strLocalString.Length) & strAxisName.ToUpper(Globalization.CultureInfo.InvariantCulture) & vbNewLine
        strLocalString = "kw.ssfk.interval"
        ' An interval of 0 tells ReadCompensationFileBeckhoff that the setpoints are listed one by
        ' one in the table lines below.
        strResult = strResult & strLocalString & Space(40 - strLocalString.Length) & "0" & vbNewLine
        strLocalString = "kw.ssfk.kw_startpos"
        ' The start position is the first reference-relative target, scaled like every other
        ' length.
        strResult = strResult & strLocalString & Space(40 - strLocalString.Length) & CInt(sngArrTarget(1) * 10000).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbNewLine
        strLocalString = "kw.ssfk.kw_nr_max"
        ' The reader sizes its arrays from kw_nr_max, so this line must come before any table
        ' line, as it does here.
        strResult = strResult & strLocalString & Space(40 - strLocalString.Length) & shtMaxIndex.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbNewLine
        strLocalString = "kw.ssfk.unit"
        ' ReadCompensationFileBeckhoff rejects a file whose unit is 0, so 1 is always written.
        strResult = strResult & strLocalString & Space(40 - strLocalString.Length) & "1" & vbNewLine
        strLocalString = "kw.ssfk.bilateral"
        If blnBidirection Then
            strResult = strResult & strLocalString & Space(40 - strLocalString.Length) _
                & "1" & vbNewLine
        Else
            strResult = strResult & strLocalString & Space(40 - strLocalString.Length) _
                & "0" & vbNewLine
        End If

        strLocalString = "kw.ssfk.modulo"
        If blnModulo Then
            strResult = strResult & strLocalString & Space(40 - strLocalString.Length) _
                & "1" & vbNewLine
        Else
            strResult = strResult & strLocalString & Space(40 - strLocalString.Length) _
                & "0" & vbNewLine
        End If

        For intCounter = 1 To sngArrTarget.Length - 1
            ' File table indices start at 0, so array element 1 becomes table[0]; the reader adds
            ' 1 back.
            strLocalString = "kw.ssfk.table[" & (intCounter - 1).ToString & "].setpoint"
            strResult = strResult & strLocalString & Space(40 - strLocalString.Length) & CInt(sngArrTarget(intCounter) * 10000).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbNewLine
        Next intCounter
        For intCounter = 1 To sngCompValuePositive.Length - 1
            strLocalString = "kw.ssfk.table[" & (intCounter - 1).ToString & "].pos"
            strResult = strResult & strLocalString & Space(40 - strLocalString.Length) & CInt(sngCompValuePositive(intCounter) * 10000).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbNewLine
        Next intCounter
        ' The neg column is written only for bidirectional tables, the only case in which
        ' MakeBeckhoffCompensation fills sngCompValueNegative.
        If blnBidirection Then
            For intCounter = 1 To sngCompValueNegative.Length - 1
                strLocalString = "kw.ssfk.table[" & (intCounter - 1).ToString & "].neg"
                strResult = strResult & strLocalString & Space(40 - strLocalString.Length) & CInt(sngCompValueNegative(intCounter) * 10000).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbNewLine
            Next intCounter
        End If
        Return strResult
    End Function
    ''' <summary>
    ''' Parses a table in the format GenerateBeckhoffCompFileString writes, matching each line by
    ''' its key prefix and taking the trimmed value from one past the key's length. Returns False
    ''' when unit is 0, or after showing any exception in a message box.
    ''' </summary>
    Public Function ReadCompensationFileBeckhoff(ByVal strFileName As String, ByRef BeckhoffOldCompensation As BeckhoffOldCompRead) As Boolean
        Dim blnCorrect As Boolean
        Dim intCounter As Integer
        Dim intOpenBIndex As Integer
        Dim intCloseBIndex As Integer
        Dim intIndex As Integer
        Dim sngStep As Single
        Dim sngStart As Single
        Dim blnNonZeroInterval As Boolean
        Dim reader As IO.StreamReader = Nothing
        Try
            ' Clearing first leaves one-element arrays if the file lacks kw_nr_max, so the first
            ' table line then throws and the read returns False.
            BeckhoffOldCompensation.Clear()
            blnCorrect = False
            intCounter = 0
            blnNonZeroInterval = False
            reader = New IO.StreamReader(strFileName)
            Dim strLine As String
            ' An empty file makes strLine Nothing, so the first StartsWith throws and the function
            ' returns False.
            strLine = reader.ReadLine
            Do
                If strLine.StartsWith("kopf.log_achs_nr") Then
                    ' Substring(17) skips the 16-character key plus one; Convert.ToInt16 accepts
                    ' the remaining padding spaces.
                    BeckhoffOldCompensation.shtAxisNumber = Convert.ToInt16(strLine.Substring(17))
                ElseIf strLine.StartsWith("kopf.log_achs_name") Then
                    BeckhoffOldCompensation.strAxisName = strLine.Substring(19).Trim
                ElseIf strLine.StartsWith("kw.ssfk.interval") Then
                    ' A non-zero interval means equally spaced setpoints; only the step is kept
                    ' here, and the targets are rebuilt after the loop.
                    If Not strLine.Substring(17).Trim = "0" Then
                        blnNonZeroInterval = True
                        sngStep = CalcModule.String2Double(strLine.Substring(17).Trim) / 10000
                    Else
                        blnNonZeroInterval = False
                    End If
                ElseIf strLine.StartsWith("kw.ssfk.kw_startpos") Then
                    sngStart = CalcModule.String2Double(strLine.Substring(20).Trim) / 10000
                ElseIf strLine.StartsWith("kw.ssfk.kw_nr_max") Then

                    ' The arrays get kw_nr_max + 1 elements, so table[0]..table[kw_nr_max - 1]
                    ' land at 1..kw_nr_max with element 0 unused.
                    Dim Length = Convert.ToInt32(strLine.Substring(18).Trim)
                    ReDim BeckhoffOldCompensation.sngCompPositive(Length)
                    ReDim BeckhoffOldCompensation.sngCompNegative(Length)
                    ReDim BeckhoffOldCompensation.sngTarget(Length)
                ElseIf strLine.StartsWith("kw.ssfk.unit") Then
                    ' A unit of 0 ends the read with blnCorrect still False, and the Finally block
                    ' still closes the file.
                    If strLine.Substring(13).Trim = "0" Then
                        Exit Function
                    End If

                ElseIf strLine.StartsWith("kw.ssfk.bilateral") Then
                    If strLine.Substring(18).Trim = "0" Then
                        BeckhoffOldCompensation.blnBidirection = False
                    Else
                        BeckhoffOldCompensation.blnBidirection = True
                    End If
                ElseIf strLine.StartsWith("kw.ssfk.modulo") Then
                    If strLine.Substring(15).Trim = "0" Then
                        BeckhoffOldCompensation.blnModulo = False
                    Else
                        BeckhoffOldCompensation.blnModulo = True
                    End If
                ElseIf strLine.StartsWith("kw.ssfk.table") Then
                    ' The last dot comes before the column name, whose first three letters select
                    ' setpoint, pos or neg.
                    intIndex = strLine.LastIndexOf(".")
                    Select Case strLine.Substring(intIndex + 1, 3)
                        Case Is = "set"
                            ' Listed setpoints are ignored when an interval is given, because they
                            ' are computed afterwards from start and step.
                            If Not blnNonZeroInterval Then
                                intOpenBIndex = strLine.IndexOf("[")
                                intCloseBIndex = strLine.IndexOf("]")
                                intIndex = Convert.ToInt32(strLine.Substring(intOpenBIndex + 1, intCloseBIndex - intOpenBIndex - 1))
                                ' intCloseBIndex + 10 skips the ten characters of "].setpoint",
                                ' leaving the padded value, which is divided by 10000 to undo the
                                ' writer's scaling.
                                BeckhoffOldCompensation.sngTarget(intIndex + 1) = CalcModule.String2Double(strLine.Substring(intCloseBIndex + 10).Trim) / 10000
                            End If
                        Case Is = "pos"
                            intOpenBIndex = strLine.IndexOf("[")
                            intCloseBIndex = strLine.IndexOf("]")
                            intIndex = Convert.ToInt32(strLine.Substring(intOpenBIndex + 1, intCloseBIndex - intOpenBIndex - 1))
                            ' Plus 5 skips the five characters of "].pos".
                            BeckhoffOldCompensation.sngCompPositive(intIndex + 1) = CalcModule.String2Double(strLine.Substring(intCloseBIndex + 5).Trim) / 10000
                        Case Is = "neg"
                            intOpenBIndex = strLine.IndexOf("[")
                            intCloseBIndex = strLine.IndexOf("]")
                            intIndex = Convert.ToInt32(strLine.Substring(intOpenBIndex + 1, intCloseBIndex - intOpenBIndex - 1))
                            ' A neg value read from a one-way file is stored, but
                            ' MakeBeckhoffCompensation uses only the positive column when
                            ' blnBidirection is False.
                            BeckhoffOldCompensation.sngCompNegative(intIndex + 1) = CalcModule.String2Double(strLine.Substring(intCloseBIndex + 5).Trim) / 10000
                    End Select
                End If
                strLine = reader.ReadLine
            Loop Until strLine Is Nothing
            reader.Close()
            ' With an interval, the targets start at kw_startpos and rise by the step, e.g. start
            ' 0 and interval 50000 give 0, 5, 10 and so on up to the last element.
            If blnNonZeroInterval Then
                BeckhoffOldCompensation.sngTarget(1) = sngStart
                For intCounter = 2 To BeckhoffOldCompensation.sngTarget.Length - 1
                    BeckhoffOldCompensation.sngTarget(intCounter) = BeckhoffOldCompensation.sngTarget(intCounter - 1) + sngStep
                Next
            End If
            blnCorrect = True
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Error")
            blnCorrect = False
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try
        Return blnCorrect
    End Function

End Module
