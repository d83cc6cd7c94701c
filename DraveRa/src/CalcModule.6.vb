Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Module CalcModule

#Region "Declarations"

    '*** Variables used in compensation calculation


#End Region

    ' This routine is used to generate old H7xx compensation table
    Function compParH7xx() As Boolean
        ' Builds an equally spaced table of at most 64 errors from fM1/fE1, optionally adds the
        ' resampled old table H7Table, and writes the formatted parameter text and statistics to
        ' frmMain.
        Dim H7Par As H7TableType
        Dim ax As Short
        ' The 64-entry size bounds the table length; every 64 below must change with it.
        Dim fE2(0 To 63) As Single 'temp error
        Dim PtDist As Short
        Dim H7FileName As String
        Dim H7Interval As Double
        Dim H7Datum As Double
        Dim OffSet As Single
        Dim ZR_Err As String
        Dim S1 As String
        Dim index As Short
        Dim i As Integer
        Dim n1 As Short
        Dim FMax As Double
        Dim fE4(0 To 63) As Single
        Dim fM2() As Single
        Dim fE3() As Single

        ' Any runtime error shows a message and returns False; only a full run reaches the True
        ' result.
        On Error GoTo err_

        H7Par.Initialize()
        ' Check if selected item has been changed
        If (frmMain.DefInstance.cmbH7Axis.Text <> frmMain.DefInstance.cmdH7CompFile.Tag) And (frmMain.DefInstance.cmdH7CompFile.Tag <> "") And (frmMain.DefInstance.chkUseParH7.CheckState = System.Windows.Forms.CheckState.Checked) Then
            MsgBox(IniLanguage.GetMessage("Current target axis is not the same as the axis of the old compensation file. Calculation aborted."), MsgBoxStyle.Critical)
            Exit Function
        End If

        FMax = String2Double(frmMain.DefInstance.txtRefPointValue.Text)

        'Get target axis index
        ax = CShort(frmMain.DefInstance.cmbH7Axis.SelectedIndex)

        n1 = ax


        'Get point distance of output compensation
        PtDist = CShort(VB6.GetItemData(frmMain.DefInstance.cmbH7Interval, frmMain.DefInstance.cmbH7Interval.SelectedIndex))

        'Calculate interval between machine points
        H7Interval = (2 ^ PtDist) / 1000
        ' Example: PtDist 10 gives 1024/1000 = 1.024 mm, or about 0.0403 in after dividing by
        ' 25.4.
        If calcUnit = UNIT_INCH Then H7Interval = H7Interval / 25.4

        'Get datum point for calculation
        If frmMain.DefInstance.txtH7Datum.Text <> "" Then
            H7Datum = String2Double(frmMain.DefInstance.txtH7Datum.Text)
        Else
            H7Datum = 0
        End If

        'Store old H7xx compensation file
        H7FileName = frmMain.DefInstance.lblH7CompFile.Text

        'generate table for the new base on the
        'H7xx table in file and based on H7xx
        'concept, generate equd-spacing machine
        'point and error, save it to the
        'temporary table
        index = 0

        ' Sampling of the measured errors starts at the datum shifted by the reference point
        ' value.
        OffSet = H7Datum + FMax
        Do
            ' An offset with no machine point at or above it adds no entry, so index can lag the
            ' number of offsets tried.
            For i = 1 To UBound(fM1)
                If fM1(i) >= OffSet Then
                    If i > 1 Then
                        ' The first match guarantees fM1(i-1) < OffSet <= fM1(i), so the divisor
                        ' is always positive. Example: points 10 and 12 with errors 0.002 and
                        ' 0.006 give 0.004 at OffSet 11.
                        fE2(index) = ((OffSet - fM1(i - 1)) / (fM1(i) - fM1(i - 1))) * (fE1(i) - fE1(i - 1)) + fE1(i - 1)
                    Else
                        fE2(index) = fE1(i)
                    End If
                    index = index + 1
                    Exit For
                End If
            Next i

            OffSet = OffSet + H7Interval

        Loop Until OffSet >= fM1(UBound(fM1)) Or index >= 64
        If index < 64 Then
            fE2(index) = fE1(UBound(fM1))
            index = index + 1
        End If

        ' Save data to output record
        H7Par.Count = index
        H7Par.Dist = CShort(PtDist)
        H7Par.Datum = CDbl(H7Datum)

        ' Find zero reference value
        For i = H7Par.Count - 1 To 0 Step -1
            ' The loop runs downward so fE2(0) is subtracted last; an upward loop would zero
            ' fE2(0) first and leave every later entry unshifted. The result is a table whose
            ' first entry is exactly 0.
            fE2(i) = fE2(i) - fE2(0)
        Next i

        'Check if there is old H7xx compensation table used in calculation
        If frmMain.DefInstance.chkUseParH7.Checked Then
            'If yes, get the old parameter values
            'First change old H7xx to new equd-spacing machine point
            'and error, save it to a temp array, then do the addition
            ' define the size of the arrays
            ReDim fM2(H7Table.Count - 1)
            ReDim fE3(H7Table.Count - 1)

            ' Calculate interval between machine points
            Dim Interval2 As Double = (2 ^ (H7Table.Dist)) / 1000

            fE3(0) = H7Table.Datum

            If calcUnit = UNIT_INCH Then
                Interval2 = Interval2 / 25.4
                ' The old table's datum and points are divided by 25.4 in inch mode, so they are
                ' taken as millimetres.
                fE3(0) = fE3(0) / 25.4
            End If

            ' define the 1st element
            fM2(0) = 0

            ' converting
            For i = 1 To H7Table.Count - 1
                fM2(i) = H7Table.Point(i)
                If calcUnit = UNIT_INCH Then
                    fM2(i) = fM2(i) / 25.4
                End If
                fE3(i) = fE3(i - 1) + Interval2
            Next i


            'New equal-spacing table for the new H7xx table
            index = 0
            ' The old table is sampled from H7Datum alone, without FMax.
            OffSet = H7Datum

            Do
                For i = 0 To H7Table.Count - 1
                    If fE3(i) >= OffSet Then
                        If i > 0 Then
                            fE4(index) = ((OffSet - fE3(i - 1)) / (fE3(i) - fE3(i - 1))) * (fM2(i) - fM2(i - 1)) + fM2(i - 1)
                        Else
                            fE4(index) = fM2(0)
                        End If
                        index = index + 1
                        Exit For
                    End If
                Next i

                OffSet = OffSet + H7Interval

            Loop Until OffSet > fE3(H7Table.Count - 1) Or index >= 64
            If index < 64 Then
                fE4(index) = fM2(H7Table.Count - 1)
                index = index + 1
            End If

            ' Pads the resampled old table with its last value so the addition below covers every
            ' new entry. Entries past H7Par.Count are ignored.
            Do While index < H7Par.Count
                fE4(index) = fE4(index - 1)
                index = index + 1
            Loop
            'Add equal-spacing points
            For i = 0 To H7Par.Count - 1
                H7Par.Point(i) = fE4(i) + fE2(i)
            Next i

            ' Calculate zero point value
            For i = H7Par.Count - 1 To 0 Step -1
                ' Downward again so Point(0) is subtracted from every entry before it becomes 0
                ' itself.
                H7Par.Point(i) = H7Par.Point(i) - H7Par.Point(0)
            Next i
        Else
            ' No ND-760/720 calculation
            For i = 0 To H7Par.Count - 1
                H7Par.Point(i) = fE2(i)
            Next i
        End If ' end of IF chkUseParH7 = 1 THEN ..

        ' Write output parameter table in frmMain
        With frmMain.DefInstance.txtComp
            'Generate output parameters table from H7xxParameter type

            ' Select letter for selected axis
            If ax = 0 Then
                ZR_Err = "X"
            ElseIf ax = 1 Then
                ZR_Err = "Y"
            ElseIf ax = 2 Then
                ZR_Err = "Z"
            End If

            .Text = "*" & vbCrLf

            ' Write ND-720/760 instrument model
            If VB.Left(frmMain.DefInstance.cmbH7Model.Text, 6) = "ND-720" Then
                .Text = .Text & "ND-720" & Space(8)
            ElseIf VB.Left(frmMain.DefInstance.cmbH7Model.Text, 6) = "ND-760" Then
                .Text = .Text & "ND-760" & Space(8)
            End If

            'Write reference unit
            If calcUnit = UNIT_INCH Then
                .Text = .Text & "IN" & Space(2) & vbCrLf
            Else
                .Text = .Text & "MM" & Space(2) & vbCrLf
            End If

            'Write parameters for the selected axis
            S1 = IniLanguage.GetMessage("AXIS") & Space(1) & ZR_Err
            ' Labels are padded to 14 columns. A translated label longer than 14 makes Space fail,
            ' and that error goes to err_.
            .Text = .Text & S1 & Space(14 - Len(S1)) & "=" & Space(6) & CStr(ax) & vbCrLf

            'Write axis
            S1 = ZR_Err & Space(2) & IniLanguage.GetMessage("FCT.") & Space(2) & ZR_Err
            .Text = .Text & S1 & Space(14 - Len(S1)) & "=" & Space(6) & CStr(n1) & vbCrLf

            'Write point distance
            S1 = IniLanguage.GetMessage("SPACING") & Space(1) & ZR_Err
            .Text = .Text & S1 & Space(14 - Len(S1)) & "="
            S1 = CStr(PtDist)
            .Text = .Text & Space(7 - Len(S1)) & S1 & vbCrLf

            'Write datum
            S1 = IniLanguage.GetMessage("DATUM") & Space(1) & ZR_Err
            .Text = .Text & S1 & Space(14 - Len(S1)) & "="
            If H7Datum >= 0 Then
                .Text = .Text & Space(3) & "+"
            Else
                .Text = .Text & Space(3) & "-"
            End If
            S1 = VB6.Format(Math.Abs(H7Datum), Bfmt & "0")
            ' The output always uses a period as decimal separator, whatever the locale's format
            ' produced.
            S1 = Replace(S1, ",", ".")
            ' The sign has already been written; the magnitude is right-aligned in 10 columns.
            .Text = .Text & Space(10 - Len(S1)) & S1 & vbCrLf

            'Write all comp table parameters
            For i = 0 To 63
                S1 = ZR_Err & Space(4) & IniLanguage.GetMessage("NR.") & Space(1) & VB6.Format(i, "00")
                .Text = .Text & S1 & Space(14 - Len(S1)) & "=" & Space(3)
                If i < H7Par.Count Then
                    'Write existing compensation table
                    If H7Par.Point(i) >= 0 Then
                        .Text = .Text & "+"
                    Else
                        .Text = .Text & "-"
                    End If
                    S1 = VB6.Format(Math.Abs(H7Par.Point(i)), Bfmt & "0")
                    S1 = Replace(S1, ",", ".")
                    .Text = .Text & Space(10 - Len(S1)) & S1 & vbCrLf
                Else
                    'No more compensation table - list it with ZEROs
                    .Text = .Text & Space(1) & "----------" & vbCrLf
                End If
            Next i

            .Text = .Text & "*" & vbCrLf

        End With ' txtComp

        'Write result statistics of the whole calculation
        frmMain.DefInstance.lblMPoits.Text = CStr(UBound(fM1))
        frmMain.DefInstance.lblMaxError.Text = VB6.Format(maxError, Sfmt)
        frmMain.DefInstance.lblMinError.Text = VB6.Format(minError, Sfmt)
        frmMain.DefInstance.lblCompInt.Text = VB6.Format(H7Interval, Bfmt & "0")
        frmMain.DefInstance.lblCompPointCnt.Text = CStr(H7Par.Count)
        frmMain.DefInstance.lblParamsCnt.Text = CStr(H7Par.Count)

        frmMain.DefInstance.lblItem(10).Enabled = False ' lblMoveRange
        frmMain.DefInstance.lblItem(13).Enabled = True 'lblParamsCnt
        frmMain.DefInstance.lblMaxChange.Enabled = False
        frmMain.DefInstance.lblParamsCnt.Enabled = True


        compParH7xx = True
exit_:
        Exit Function
err_:
        ShowError()
        Resume exit_
    End Function


    ' This routine is used to generate old H7xx compensation table
    Function compParH7xxNew() As Boolean
        ' Same as compParH7xx but with up to 200 Double entries, a typed interval, and a position
        ' column in the output.
        Dim H7Par As H7TableType
        Dim ax As Short
        ' The 200-entry size must match the limits of 200 in both resampling loops and in the
        ' output loop.
        Dim fE2(0 To 199) As Double 'temp error
        Dim H7FileName As String
        Dim H7Interval As Double
        Dim OffSet, H7Datum As Double
        Dim ZR_Err As String
        Dim S1 As String
        Dim index As Short
        Dim i As Integer
        Dim n1 As Short
        Dim FMax As Double
        Dim fE4(0 To 199) As Double
        Dim fM2() As Double
        Dim fE3() As Double

        On Error GoTo err_

        H7Par.Initialize()
        ' Check if selected item has been changed
        If (frmMain.DefInstance.cmbH7Axis.Text <> frmMain.DefInstance.cmdH7CompFile.Tag) And (frmMain.DefInstance.cmdH7CompFile.Tag <> "") And frmMain.DefInstance.chkUseParH7.Checked Then
            MsgBox(IniLanguage.GetMessage("Current target axis is not the same as the axis of the old compensation file. Calculation aborted."), MsgBoxStyle.Critical)
            Exit Function
        End If

        FMax = String2Double(frmMain.DefInstance.txtRefPointValue.Text)


        'Get target axis index
        ax = CShort(frmMain.DefInstance.cmbH7Axis.SelectedIndex)

        n1 = ax

        'Get interval of output compensation
        H7Interval = String2Double(frmMain.DefInstance.txtH7Interval.Text)

        'Get datum point for calculation
        If frmMain.DefInstance.txtH7Datum.Text <> "" Then
            H7Datum = String2Double(frmMain.DefInstance.txtH7Datum.Text)
        Else
            H7Datum = 0
        End If

        'Store old H7xx compensation file
        H7FileName = frmMain.DefInstance.lblH7CompFile.Text

        'generate table for the new base on the
        'H7xx table in file and based on H7xx
        'concept, generate equd-spacing machine
        'point and error, save it to the
        'temporary table
        index = 0

        OffSet = H7Datum + FMax
        Do
            For i = 1 To UBound(fM1)
                If fM1(i) >= OffSet Then
                    If i > 1 Then
                        fE2(index) = ((OffSet - fM1(i - 1)) / (fM1(i) - fM1(i - 1))) * (fE1(i) - fE1(i - 1)) + fE1(i - 1)
                    Else
                        fE2(index) = fE1(i)
                    End If
                    index = index + 1
                    Exit For
                End If
            Next i

            OffSet = OffSet + H7Interval

        Loop Until OffSet >= fM1(UBound(fM1)) Or index >= 200
        If index < 200 Then
            fE2(index) = fE1(UBound(fM1))
            index = index + 1
        End If

        ' Save data to output record
        H7Par.Count = index
        H7Par.interval = CDbl(H7Interval)
        H7Par.Datum = CDbl(H7Datum)

        ' Find zero reference value
        For i = H7Par.Count - 1 To 0 Step -1
            ' Runs downward so fE2(0) is cleared last; see the same step in compParH7xx.
            fE2(i) = fE2(i) - fE2(0)
        Next i

        'Check if there is old H7xx compensation table used in calculation
        If frmMain.DefInstance.chkUseParH7.Checked Then
            'If yes, get the old parameter values
            'First change old H7xx to new equd-spacing machine point
            'and error, save it to a temp array, then do the addition
            ' define the size of the arrays
            ReDim fM2(H7Table.Count - 1)
            ReDim fE3(H7Table.Count - 1)

            ' Calculate interval between machine points
            Dim Interval2 As Double = H7Table.interval

            fE3(0) = H7Table.Datum

            If calcUnit = UNIT_INCH Then
                Interval2 = Interval2 / 25.4
                fE3(0) = fE3(0) / 25.4
            End If

            ' define the 1st element
            fM2(0) = 0

            ' converting
            For i = 1 To H7Table.Count - 1
                fM2(i) = H7Table.Point(i)
                If calcUnit = UNIT_INCH Then
                    fM2(i) = fM2(i) / 25.4
                End If
                fE3(i) = fE3(i - 1) + Interval2
            Next i


            'New equal-spacing table for the new H7xx table
            index = 0
            OffSet = H7Datum

            Do
                For i = 0 To H7Table.Count - 1
                    If fE3(i) >= OffSet Then
                        If i > 0 Then
                            fE4(index) = ((OffSet - fE3(i - 1)) / (fE3(i) - fE3(i - 1))) * (fM2(i) - fM2(i - 1)) + fM2(i - 1)
                        Else
                            fE4(index) = fM2(0)
                        End If
                        index = index + 1
                        Exit For
                    End If
                Next i

                OffSet = OffSet + H7Interval

            Loop Until OffSet > fE3(H7Table.Count - 1) Or index >= 200
            If index < 200 Then
                fE4(index) = fM2(H7Table.Count - 1)
                index = index + 1
            End If

            Do While index < H7Par.Count
                fE4(index) = fE4(index - 1)
                index = index + 1
            Loop
            'Add equal-spacing points
            For i = 0 To H7Par.Count - 1
                H7Par.Point(i) = fE4(i) + fE2(i)
            Next i

            ' Calculate zero point value
            For i = H7Par.Count - 1 To 0 Step -1
                ' Downward so Point(0) is subtracted from every entry before it becomes 0 itself.
                H7Par.Point(i) = H7Par.Point(i) - H7Par.Point(0)
            Next i
        Else
            ' No ND-760/720 calculation
            For i = 0 To H7Par.Count - 1
                H7Par.Point(i) = fE2(i)
            Next i
        End If ' end of IF chkUseParH7 = 1 THEN ..

        ' Write output parameter table in frmMain
        With frmMain.DefInstance.txtComp
            'Generate output parameters table from H7xxParameter type

            ' Select letter for selected axis
            If ax = 0 Then
                ZR_Err = "X"
            ElseIf ax = 1 Then
                ZR_Err = "Y"
            ElseIf ax = 2 Then
                ZR_Err = "Z"
            End If

            .Text = "*" & vbCrLf

            ' Write ND-720/760 instrument model
            .Text = .Text & Left(frmMain.DefInstance.cmbH7Model.Text, 6) & Space(8)

            'Write reference unit
            If calcUnit = UNIT_INCH Then
                .Text = .Text & "IN" & Space(2) & vbCrLf
            Else
                .Text = .Text & "MM" & Space(2) & vbCrLf
            End If

            'Write parameters for the selected axis
            S1 = IniLanguage.GetMessage("AXIS") & Space(1) & ZR_Err
            .Text = .Text & S1 & Space(14 - Len(S1)) & "=" & Space(6) & CStr(ax) & vbCrLf

            'Write axis
            S1 = ZR_Err & Space(2) & IniLanguage.GetMessage("FCT.") & Space(2) & ZR_Err
            .Text = .Text & S1 & Space(14 - Len(S1)) & "=" & Space(6) & CStr(n1) & vbCrLf

            'Write point distance
            S1 = IniLanguage.GetMessage("SPACING")
            ' The label must fit in 10 columns so the axis letter lands in column 11; a longer
            ' text makes Space fail.
            S1 = S1 & Space(10 - Len(S1)) & ZR_Err
            .Text = .Text & S1 & Space(14 - Len(S1)) & "=   +"
            S1 = Replace(VB6.Format(H7Interval, Bfmt & "0"), ",", ".")
            .Text = .Text & Space(10 - Len(S1)) & S1 & vbCrLf


            'Write datum
            S1 = IniLanguage.GetMessage("DATUM")
            S1 = S1 & Space(10 - Len(S1)) & ZR_Err
            .Text = .Text & S1 & Space(14 - Len(S1)) & "="
            If H7Datum >= 0 Then
                .Text = .Text & Space(3) & "+"
            Else
                .Text = .Text & Space(3) & "-"
            End If
            S1 = VB6.Format(Math.Abs(H7Datum), Bfmt & "0")
            S1 = Replace(S1, ",", ".")
            .Text = .Text & Space(10 - Len(S1)) & S1 & vbCrLf

            'Write all comp table parameters
            OffSet = H7Datum
            ' Each row shows its position, datum plus i times the interval, for all 200 rows even
            ' past Count. Example: datum -5 and interval 2.5 give -5, -2.5, 0.
            For i = 0 To 199
                ' Three spaces plus three digits keep the same width as four spaces plus two
                ' digits in the 64-row table.
                S1 = ZR_Err & Space(3) & IniLanguage.GetMessage("NR.") & Space(1) & VB6.Format(i, "000")
                .Text = .Text & S1 & Space(14 - Len(S1)) & "=" & Space(3)
                If OffSet >= 0 Then
                    .Text = .Text & "+"
                Else
                    .Text = .Text & "-"
                End If
                S1 = Replace(VB6.Format(Math.Abs(OffSet), Bfmt & "0"), ",", ".")
                .Text = .Text & Space(10 - Len(S1)) & S1 & " =   "
                If i < H7Par.Count Then
                    'Write existing compensation table
                    If H7Par.Point(i) >= 0 Then
                        .Text = .Text & "+"
                    Else
                        .Text = .Text & "-"
                    End If
                    S1 = VB6.Format(Math.Abs(H7Par.Point(i)), Bfmt & "0")
                    S1 = Replace(S1, ",", ".")
                    .Text = .Text & Space(10 - Len(S1)) & S1 & vbCrLf
                Else
                    'No more compensation table - list it with ZEROs
                    .Text = .Text & Space(1) & "----------" & vbCrLf
                End If
                OffSet = OffSet + H7Interval
            Next i

            .Text = .Text & "*" & vbCrLf

        End With ' txtComp

        'Write result statistics of the whole calculation
        frmMain.DefInstance.lblMPoits.Text = CStr(UBound(fM1))
        frmMain.DefInstance.lblMaxError.Text = VB6.Format(maxError, Sfmt)
        frmMain.DefInstance.lblMinError.Text = VB6.Format(minError, Sfmt)
        frmMain.DefInstance.lblCompInt.Text = VB6.Format(H7Interval, Bfmt & "0")
        frmMain.DefInstance.lblCompPointCnt.Text = CStr(H7Par.Count)
        frmMain.DefInstance.lblParamsCnt.Text = CStr(H7Par.Count)

        frmMain.DefInstance.lblItem(10).Enabled = False ' lblMoveRange
        frmMain.DefInstance.lblItem(13).Enabled = True 'lblParamsCnt
        frmMain.DefInstance.lblMaxChange.Enabled = False
        frmMain.DefInstance.lblParamsCnt.Enabled = True


        compParH7xxNew = True
exit_:
        Exit Function
err_:
        ShowError()
        Resume exit_
    End Function

    ' This routine is used to generate the H2xx B compensation table
    Function compParH2xx() As Boolean
        ' Same as compParH7xx and compParH7xxNew for the one axis of an ND 2xx B: "08" models take
        ' up to 200 points at the interval typed in txtH2Interval and list each position, "07"
        ' models 64 points at the power-of-two interval of cmbH2Interval. The layout is the one
        ' ReadH2CompFile and ReadH2CompFileNew read: model and unit, spacing, datum, then one row
        ' per point.
        Dim H2Par As H2TableType
        Dim blnNew As Boolean
        Dim shtMax As Short
        Dim fE2(0 To 199) As Double 'temp error
        Dim PtDist As Short
        Dim H2Interval As Double
        Dim Interval2 As Double
        Dim OffSet, H2Datum As Double
        Dim S1 As String
        Dim index As Short
        Dim i As Integer
        Dim FMax As Double
        Dim fE4(0 To 199) As Double
        Dim fM2() As Double
        Dim fE3() As Double

        On Error GoTo err_

        H2Par.Initialize()
        ' Characters 15-16 of the model text are the "07"/"08" in "ND-2x1 B (xxx-08 ...)"
        blnNew = (Mid(frmMain.DefInstance.cmbH2Model.Text, 15, 2) = "08")
        If blnNew Then shtMax = 200 Else shtMax = 64

        FMax = String2Double(frmMain.DefInstance.txtRefPointValue.Text)

        'Get interval of output compensation
        If blnNew Then
            H2Interval = String2Double(frmMain.DefInstance.txtH2Interval.Text)
        Else
            PtDist = CShort(VB6.GetItemData(frmMain.DefInstance.cmbH2Interval, frmMain.DefInstance.cmbH2Interval.SelectedIndex))
            H2Interval = (2 ^ PtDist) / 1000
            If calcUnit = UNIT_INCH Then H2Interval = H2Interval / 25.4
        End If

        'Get datum point for calculation
        If frmMain.DefInstance.txtH2Datum.Text <> "" Then
            H2Datum = String2Double(frmMain.DefInstance.txtH2Datum.Text)
        Else
            H2Datum = 0
        End If

        'generate equal-spacing machine points and errors
        'from the datum shifted by the reference point value
        index = 0
        OffSet = H2Datum + FMax
        Do
            For i = 1 To UBound(fM1)
                If fM1(i) >= OffSet Then
                    If i > 1 Then
                        fE2(index) = ((OffSet - fM1(i - 1)) / (fM1(i) - fM1(i - 1))) * (fE1(i) - fE1(i - 1)) + fE1(i - 1)
                    Else
                        fE2(index) = fE1(i)
                    End If
                    index = index + 1
                    Exit For
                End If
            Next i

            OffSet = OffSet + H2Interval

        Loop Until OffSet >= fM1(UBound(fM1)) Or index >= shtMax
        If index < shtMax Then
            fE2(index) = fE1(UBound(fM1))
            index = index + 1
        End If

        ' Save data to output record
        H2Par.Count = index
        H2Par.Dist = PtDist
        H2Par.interval = H2Interval
        H2Par.Datum = H2Datum

        ' Find zero reference value
        For i = H2Par.Count - 1 To 0 Step -1
            ' Runs downward so fE2(0) is cleared last; see the same step in compParH7xx.
            fE2(i) = fE2(i) - fE2(0)
        Next i

        'Check if there is old H2xx compensation table used in calculation
        If frmMain.DefInstance.chkUseParH2.Checked Then
            'If yes, change the old table to the new equal-spacing
            'machine points, then do the addition
            ReDim fM2(H2Table.Count - 1)
            ReDim fE3(H2Table.Count - 1)

            ' The old interval: a power of two in "07" files, the value itself in "08" files
            If blnNew Then
                Interval2 = H2Table.interval
            Else
                Interval2 = (2 ^ (H2Table.Dist)) / 1000
            End If

            fE3(0) = H2Table.Datum

            If calcUnit = UNIT_INCH Then
                Interval2 = Interval2 / 25.4
                fE3(0) = fE3(0) / 25.4
            End If

            ' define the 1st element
            fM2(0) = 0

            ' converting
            For i = 1 To H2Table.Count - 1
                fM2(i) = H2Table.Point(i)
                If calcUnit = UNIT_INCH Then
                    fM2(i) = fM2(i) / 25.4
                End If
                fE3(i) = fE3(i - 1) + Interval2
            Next i

            'New equal-spacing table for the old H2xx table
            index = 0
            OffSet = H2Datum

            Do
                For i = 0 To H2Table.Count - 1
                    If fE3(i) >= OffSet Then
                        If i > 0 Then
                            fE4(index) = ((OffSet - fE3(i - 1)) / (fE3(i) - fE3(i - 1))) * (fM2(i) - fM2(i - 1)) + fM2(i - 1)
                        Else
                            fE4(index) = fM2(0)
                        End If
                        index = index + 1
                        Exit For
                    End If
                Next i

                OffSet = OffSet + H2Interval

            Loop Until OffSet > fE3(H2Table.Count - 1) Or index >= shtMax
            If index < shtMax Then
                fE4(index) = fM2(H2Table.Count - 1)
                index = index + 1
            End If

            Do While index < H2Par.Count
                fE4(index) = fE4(index - 1)
                index = index + 1
            Loop
            'Add equal-spacing points
            For i = 0 To H2Par.Count - 1
                H2Par.Point(i) = fE4(i) + fE2(i)
            Next i

            ' Calculate zero point value
            For i = H2Par.Count - 1 To 0 Step -1
                H2Par.Point(i) = H2Par.Point(i) - H2Par.Point(0)
            Next i
        Else
            ' No ND-2xx calculation
            For i = 0 To H2Par.Count - 1
                H2Par.Point(i) = fE2(i)
            Next i
        End If ' end of IF chkUseParH2 = 1 THEN ..

        ' Write output parameter table in frmMain
        With frmMain.DefInstance.txtComp

            .Text = "*" & vbCrLf

            ' Write ND-2xx B instrument model, the unit in columns 15-16
            .Text = .Text & Left(frmMain.DefInstance.cmbH2Model.Text, 8) & Space(6)

            'Write reference unit
            If calcUnit = UNIT_INCH Then
                .Text = .Text & "IN" & Space(2) & vbCrLf
            Else
                .Text = .Text & "MM" & Space(2) & vbCrLf
            End If

            'Write point distance: the interval in columns 20-29, or the exponent in 21-22
            S1 = IniLanguage.GetMessage("SPACING")
            .Text = .Text & S1 & Space(14 - Len(S1)) & "="
            If blnNew Then
                S1 = Replace(VB6.Format(H2Interval, Bfmt & "0"), ",", ".")
                .Text = .Text & "   +" & Space(10 - Len(S1)) & S1 & vbCrLf
            Else
                S1 = CStr(PtDist)
                .Text = .Text & Space(7 - Len(S1)) & S1 & vbCrLf
            End If

            'Write datum
            S1 = IniLanguage.GetMessage("DATUM")
            .Text = .Text & S1 & Space(14 - Len(S1)) & "="
            If H2Datum >= 0 Then
                .Text = .Text & Space(3) & "+"
            Else
                .Text = .Text & Space(3) & "-"
            End If
            S1 = VB6.Format(Math.Abs(H2Datum), Bfmt & "0")
            S1 = Replace(S1, ",", ".")
            .Text = .Text & Space(10 - Len(S1)) & S1 & vbCrLf

            'Write all comp table parameters, in "08" tables after their position
            OffSet = H2Datum
            For i = 0 To shtMax - 1
                S1 = IniLanguage.GetMessage("COMP") & "." & Space(1) & IniLanguage.GetMessage("NR.") & Space(1)
                If blnNew Then
                    S1 = S1 & VB6.Format(i, "000")
                Else
                    S1 = S1 & VB6.Format(i, "00")
                End If
                .Text = .Text & S1 & Space(14 - Len(S1)) & "=" & Space(3)
                If blnNew Then
                    If OffSet >= 0 Then
                        .Text = .Text & "+"
                    Else
                        .Text = .Text & "-"
                    End If
                    S1 = Replace(VB6.Format(Math.Abs(OffSet), Bfmt & "0"), ",", ".")
                    .Text = .Text & Space(10 - Len(S1)) & S1 & " =   "
                End If
                If i < H2Par.Count Then
                    'Write existing compensation table
                    If H2Par.Point(i) >= 0 Then
                        .Text = .Text & "+"
                    Else
                        .Text = .Text & "-"
                    End If
                    S1 = VB6.Format(Math.Abs(H2Par.Point(i)), Bfmt & "0")
                    S1 = Replace(S1, ",", ".")
                    .Text = .Text & Space(10 - Len(S1)) & S1 & vbCrLf
                Else
                    'No more compensation table - list it with ZEROs
                    .Text = .Text & Space(1) & "----------" & vbCrLf
                End If
                OffSet = OffSet + H2Interval
            Next i

            .Text = .Text & "*" & vbCrLf

        End With ' txtComp

        'Write result statistics of the whole calculation
        frmMain.DefInstance.lblMPoits.Text = CStr(UBound(fM1))
        frmMain.DefInstance.lblMaxError.Text = VB6.Format(maxError, Sfmt)
        frmMain.DefInstance.lblMinError.Text = VB6.Format(minError, Sfmt)
        frmMain.DefInstance.lblCompInt.Text = VB6.Format(H2Interval, Bfmt & "0")
        frmMain.DefInstance.lblCompPointCnt.Text = CStr(H2Par.Count)
        frmMain.DefInstance.lblParamsCnt.Text = CStr(H2Par.Count)

        frmMain.DefInstance.lblItem(10).Enabled = False ' lblMoveRange
        frmMain.DefInstance.lblItem(13).Enabled = True 'lblParamsCnt
        frmMain.DefInstance.lblMaxChange.Enabled = False
        frmMain.DefInstance.lblParamsCnt.Enabled = True


        compParH2xx = True
exit_:
        Exit Function
err_:
        ShowError()
        Resume exit_
    End Function

End Module
