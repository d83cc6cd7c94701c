' Turns measured positioning errors into pitch-error compensation programs for two controller
' formats, and shows numbered user messages. CompParF00 and CompParF10 follow the same path. They
' read the axis, interval, unit and magnification from frmMain, resample the module-level
' positions fM1 and errors fE1 at fixed steps by linear interpolation, and can fold in
' compensation already held in F00Comp or F10Comp. They then quantize the result into signed
' increments, check limits and write an N-numbered program into txtComp between a header and a
' footer from the ini file. fM1, fE1, iRefPoint, maxError and minError are read but never set
' here, so they must be filled first, with fM1 ascending from index 1.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module CalcModule
    ''' <summary>
    ''' Each known number picks an English key that IniLanguage.GetMessage translates. A number with
    ''' no Case, such as 114, falls to Case Else and shows the translated "Message number" label
    ''' followed by the number. The argument is only read.
    ''' </summary>
    Public Sub ShowMsg(ByRef msgNumber As Short)
        Dim strMsg As String
        Select Case msgNumber
            Case 100
                strMsg = IniLanguage.GetMessage("Number of measurement points not equal - 2D compensation is not allowed.")
            Case 101
                strMsg = IniLanguage.GetMessage("Invalid measurement file. Can't handle measurements on the negative directions.")
            Case 102
                strMsg = IniLanguage.GetMessage("No filter selected.")
            Case 103
                strMsg = IniLanguage.GetMessage("Error on reading the measurement file.")
            Case 104
                strMsg = IniLanguage.GetMessage("No measured points found in the file!")
            Case 105
                strMsg = IniLanguage.GetMessage("No Referencepoint!")
            Case 106
                strMsg = IniLanguage.GetMessage("Check input values!")
            Case 107
                strMsg = IniLanguage.GetMessage("Value not in valid area!")
            Case 108
                strMsg = IniLanguage.GetMessage("Selected set is not valid for 2D compensation!")
            Case 109
                strMsg = IniLanguage.GetMessage("Measured file runs are not in right order")
            Case 110
                strMsg = IniLanguage.GetMessage("You must select two sets for 2D compensation")
            Case 111
                strMsg = IniLanguage.GetMessage("More than one set was selected, average used for compensation")
            Case 112
                strMsg = IniLanguage.GetMessage("Unknown controller")
            Case 113
                strMsg = IniLanguage.GetMessage("No measurement set is selected")
            Case 115
                strMsg = IniLanguage.GetMessage("Maximum parameter 1023 exceeded")
            Case 116
                strMsg = IniLanguage.GetMessage("Timeout in communication")
            Case 117
                strMsg = IniLanguage.GetMessage("File received and saved")
            Case 118
                strMsg = IniLanguage.GetMessage("Parity errors occured during the communication")
            Case 119
                strMsg = IniLanguage.GetMessage("Select a controller type first")
            Case 120
                strMsg = IniLanguage.GetMessage("Compensation value over 7")
            Case 121
                strMsg = IniLanguage.GetMessage("Option not supported for the selected controller type")
            Case 122
                strMsg = IniLanguage.GetMessage("Machine tool Increment systems from parameter 1004 read")
            Case 123
                strMsg = IniLanguage.GetMessage("No parameter data found")
            Case 124
                strMsg = IniLanguage.GetMessage("Detection unit from parameter 1820 read")
            Case 125
                strMsg = IniLanguage.GetMessage("Too many parameters, reduce the accuracy")
            Case 126
                strMsg = IniLanguage.GetMessage("Too few parameters, nothing to compensate")
            Case 127
                strMsg = IniLanguage.GetMessage("Error while reading the file")
            Case 128
                strMsg = IniLanguage.GetMessage("Amount of compensation points exceeds 256. Increase length of compensation step, please.")
            Case Else
                strMsg = IniLanguage.GetMessage("Message number") & " " & CStr(msgNumber)
        End Select
        MsgBox(strMsg)
    End Sub
    ''' <summary>
    ''' Builds the compensation table for the F00 format, where each axis owns a fixed block of 128
    ''' data parameters, and writes it to txtComp.
    ''' </summary>
    Public Sub CompParF00()
        Dim iLoop1 As Short, shtHCNr As Short, iLoop2 As Short
        Dim iCounter As Short, shtNAx As Short
        Dim iMagn As Short, N0711Nr As Short, iEndpoint As Short
        Dim iNComp As Short, iCompPointCnt As Short, iMaxComp As Short

        Dim f1() As Single

        iCounter = 0
        N0711Nr = 0
        iEndpoint = 0

        ' The axis 1 to 4 picks the base data number 1001, 2001, 3001 or 4001. Entry i is written
        ' as base + i, so entry 0 of axis 2 becomes N2001.
        shtNAx = CShort(frmMain.DefInstance.cmbFanucAx.Text)
        Dim sngInterval As Single

        sngInterval = CSng(frmMain.DefInstance.txtIntervalFanuc.Text)

        If shtNAx = 1 Then
            shtHCNr = 1001
        ElseIf shtNAx = 2 Then
            shtHCNr = 2001
        ElseIf shtNAx = 3 Then
            shtHCNr = 3001
        ElseIf shtNAx = 4 Then
            shtHCNr = 4001
        End If

        iMagn = CShort(frmMain.DefInstance.cmbF00Magnification.Text)

        ReDim f1(0)

        Dim fUnit As Single
        Dim fDUnit As Single
        fUnit = CSng(frmMain.DefInstance.txtUnitFanuc.Text)
        fDUnit = CSng(frmMain.DefInstance.txtDUnitFanuc.Text)
        fDUnit *= fUnit
        Dim fMDUnit As Single
        ' One compensation count is worth unit × detection unit × magnification. For example,
        ' fUnit 0.001, detection unit 1 and magnification 2 give 0.002.
        fMDUnit = iMagn * fDUnit
        Dim iDirection As Short
        ' Every increment is stored negated, so the table opposes the measured error.
        iDirection = -1
        iCounter = 0
        ' N0711Nr is the reference point's step index counted from the first measured position,
        ' and CShort rounds it to the nearest whole number. iEndpoint truncates with Int instead.
        ' For example, fM1(1)=0, reference at 50, last at 95 and interval 10 give N0711Nr 5 and
        ' iEndpoint 9.
        N0711Nr = CShort(((fM1(iRefPoint) - fM1(1)) / sngInterval))
        iEndpoint = CShort(Int(((fM1(UBound(fM1)) - fM1(1)) / sngInterval)))
        'Make the N syntax code
        Dim strHeader As String, strFooter As String
        ' A reply of "error" from getIni is replaced by "%" below, just like the default.
        strHeader = GENERAL.getIni(FANUC00, "Header", "%", IniFilename)
        strFooter = GENERAL.getIni(FANUC00, "Footer", "%", IniFilename)
        If strHeader = "error" Then strHeader = "%"
        If strFooter = "error" Then strFooter = "%"

        'Count the number of parameters to use
        iLoop2 = 0
        Dim fh As Single
        ' fh walks from the first position in interval steps. Each pass takes the first measured
        ' point at or beyond fh and interpolates the error between it and its predecessor. For
        ' example, positions 0, 10, 20 with interval 5 give samples at 0, 5, 10, 15 and 20, where
        ' 5 is the mean of the first two errors. The loop stops once fh passes the last position.
        fh = fM1(1)
        Do
            For iLoop1 = 2 To UBound(fM1)
                If fM1(iLoop1) >= fh Then
                    iLoop2 = iLoop2 + 1
                    ReDim Preserve f1(iLoop2)
                    f1(iLoop2) = (fh - fM1(iLoop1 - 1)) / ((fM1(iLoop1) - fM1(iLoop1 - 1))) * ((fE1(iLoop1) - fE1(iLoop1 - 1))) + (fE1(iLoop1 - 1))
                    Exit For
                End If
            Next iLoop1
            fh = fh + sngInterval
            If fh > fM1(UBound(fM1)) Then Exit Do
        Loop

        'F00 parameters set up
        Dim shtCFirstParamNr As Short, shtCLastParamNr As Short, iComp As Short, iNAx As Short
        ' When checked, the compensation already held for this axis is folded in. Axis n uses
        ' slots 128×(n−1)+1 to 128×n.
        If frmMain.DefInstance.chkUseParFanuc.CheckState Then
            iNAx = shtNAx - 1
            If iNAx = 0 Then
                shtCFirstParamNr = 1
                shtCLastParamNr = 128
            ElseIf iNAx = 1 Then
                shtCFirstParamNr = 129
                shtCLastParamNr = 256
            ElseIf iNAx = 2 Then
                shtCFirstParamNr = 257
                shtCLastParamNr = 384
            ElseIf iNAx = 3 Then
                shtCFirstParamNr = 385
                shtCLastParamNr = 512
            End If
            For iLoop1 = 1 To UBound(f1)
                iComp = 0
                For iLoop2 = shtCFirstParamNr To shtCLastParamNr
                    iComp = CShort(iComp + Val(CStr(F00Comp(iLoop2))))
                    ' Slots are summed cumulatively until a slot's distance from the stored
                    ' reference, at the stored interval, reaches this sample's offset from N0711Nr
                    ' at the current interval. The sum is therefore the stored compensation in
                    ' effect at that sample.
                    If ((iLoop2 - F00Par(iNAx).shtRefPointNr) * F00Par(iNAx).sngInterval >= (iLoop1 - N0711Nr) * sngInterval) Then
                        Exit For
                    End If
                Next iLoop2
                ' The stored counts are converted to length with the stored unit and magnifier.
                ' They are negated by iDirection, matching the sign used when the new table is
                ' written.
                f1(iLoop1) = f1(iLoop1) + iDirection * iComp * F00Par(iNAx).sngDMUnit * F00Par(iNAx).shtMagnifier
            Next iLoop1
        End If
        'Count the number of compensation points
        If N0711Nr = iEndpoint Then iEndpoint = iEndpoint + 1

        Dim iComp1() As Short
        ' When the reference point is also the end point, iEndpoint was raised by one. The table
        ' then has one extra slot, which stays zero if no sample reaches it.
        ReDim iComp1(iEndpoint)
        ' fh now tracks the error already covered by the written increments. Each entry rounds the
        ' remaining gap to whole counts, so rounding error carries into the next step instead of
        ' piling up. For example, with a count of 0.001 and samples 0, 0.0024 and 0.0031, the
        ' entries are 0, −2 and −1. Entry 0 is always 0.
        fh = f1(1)
        iLoop2 = iCounter
        For iLoop1 = 1 To UBound(f1)
            iNComp = CShort(Int((f1(iLoop1) - fh) / fMDUnit + 0.5))
            fh = fh + fMDUnit * iNComp
            iComp1(iLoop2) = CShort(iNComp * iDirection)
            If Math.Abs(iNComp) > iMaxComp Then iMaxComp = Math.Abs(iNComp)
            iLoop2 = iLoop2 + 1
            ' Samples beyond the table length are dropped. iLoop2 ends as the number of entries
            ' filled.
            If iLoop2 > iEndpoint Then Exit For
        Next iLoop1

        ' Limits are checked only after the table is built; on failure txtComp and the labels keep
        ' their previous content. Entries 0 to iEndpoint must fit the 128 parameter slots per axis.
        If iEndpoint > 127 Then
            MsgBox(IniLanguage.GetMessage("Maximum number of compensation points for current axis exceeded 128."))
            Exit Sub
        ElseIf iMaxComp > 7 Then
            MsgBox(IniLanguage.GetMessage("Compensation value over 7"))
            Exit Sub
        End If

        ' From here txtComp is replaced. Magnifications 1, 2, 4 and 8 set the two left N0011 bits
        ' to 00, 10, 01 and 11. Any other magnification leaves strN0011Left as it was.
        frmMain.DefInstance.txtComp.Text = strHeader
        'Set up the magnification value
        If iMagn = 1 Then F00Par(0).strN0011Left = "00"
        If iMagn = 2 Then F00Par(0).strN0011Left = "10"
        If iMagn = 4 Then F00Par(0).strN0011Left = "01"
        If iMagn = 8 Then F00Par(0).strN0011Left = "11"

        ' The N0011 line is written only when a right-hand part was loaded into F00Par(0).
        If F00Par(0).strN0011Right <> "" Then
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N0011 P" & F00Par(0).strN0011Left & F00Par(0).strN0011Right
        End If

        'Set up the compensation interval
        If shtNAx = 1 Then
            ' The interval is written in whole units, rounded half up. For example, 10 with fUnit
            ' 0.001 gives P10000.
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N0712 P" & CStr(Int(sngInterval / fUnit + 0.5))
        ElseIf shtNAx = 2 Then
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N0713 P" & CStr(Int((sngInterval / fUnit) + 0.5))
        ElseIf shtNAx = 3 Then
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N0714 P" & CStr(Int((sngInterval / fUnit) + 0.5))
        ElseIf shtNAx = 4 Then
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N0715 P" & CStr(Int((sngInterval / fUnit) + 0.5))
        End If
        'Set up the compensation data
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & CStr(shtNAx) & "000 P " & N0711Nr
        ' Str puts a leading space before non-negative values, so lines read like "N1001 P 0" or
        ' "N1002 P-2". Only non-zero entries are counted as compensation points.
        For iLoop1 = iCounter To iEndpoint
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & CStr(iLoop1 + shtHCNr) & " P" & Str(iComp1(iLoop1))
            If iComp1(iLoop1) Then iCompPointCnt = iCompPointCnt + 1
        Next
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & strFooter
        'Set up interface related stuff
        frmMain.DefInstance.lblMPoits.Text = CStr(UBound(fM1))
        ' maxError and minError come from the module and are only formatted here.
        frmMain.DefInstance.lblMaxError.Text = VB6.Format(maxError, Sfmt)
        frmMain.DefInstance.lblMinError.Text = VB6.Format(minError, Sfmt)
        frmMain.DefInstance.lblCompInt.Text = VB6.Format(sngInterval, Bfmt)

        frmMain.DefInstance.lblCompPointCnt.Text = CStr(iCompPointCnt)
        ' This shows the number of table entries filled during quantization.
        frmMain.DefInstance.lblParamsCnt.Text = CStr(iLoop2)
        frmMain.DefInstance.lblItem(10).Enabled = False
        frmMain.DefInstance.lblItem(13).Enabled = True      'labels for the measured and calculated data
        frmMain.DefInstance.lblMaxChange.Enabled = False
        frmMain.DefInstance.lblParamsCnt.Enabled = True
        ' Shows the two magnification bits chosen above, one character each, so the user can check
        ' them on the controller.
        MsgBox(String.Format(IniLanguage.GetMessage("Please check that N0011#0 is {0} and N0011#1 is {1} to ensure that the magnification value is correctly set."), F00Par(0).strN0011Left.Substring(0, 1), F00Par(0).strN0011Left.Substring(1, 1)))
    End Sub
    ''' <summary>
    ''' Builds the compensation table for the F10 format. Here the table can start at any offset in
    ''' one shared range of data numbers, and each line carries an axis address. The calculation is
    ''' the same as for F00.
    ''' </summary>
    Public Sub CompParF10()
        Dim iLoop1 As Short, iLoop2 As Short
        Dim iCounter As Short, shtNAx As Short
        Dim iMagn As Short, N0711Nr As Short, iEndpoint As Short
        Dim iNComp As Short, iCompPointCnt As Short, iMaxComp As Short

        Dim f1() As Single

        iCounter = 0
        N0711Nr = 0
        iEndpoint = 0

        shtNAx = CShort(frmMain.DefInstance.cmbFanucAx.Text)
        Dim sngInterval As Single

        sngInterval = CSng(frmMain.DefInstance.txtIntervalFanuc.Text)

        Dim iStart As Short
        ' iStart shifts every written point number, and the range limit is checked against that
        ' shifted number.
        iStart = CShort(frmMain.DefInstance.txtOffSetFanuc.Text)

        ' Unlike F00, the magnification is typed in, so any whole number can be used.
        iMagn = CShort(frmMain.DefInstance.txtMagFanuc.Text)

        ReDim f1(0)

        Dim fUnit As Single
        Dim fDUnit As Single
        fUnit = CSng(frmMain.DefInstance.txtUnitFanuc.Text)
        fDUnit = CSng(frmMain.DefInstance.txtDUnitFanuc.Text)
        fDUnit *= fUnit
        Dim fMDUnit As Single
        fMDUnit = iMagn * fDUnit
        Dim iDirection As Short
        iDirection = -1
        iCounter = 0
        ' This uses the same index rule as F00: the reference index is rounded and the end index
        ' is truncated.
        N0711Nr = CShort(((fM1(iRefPoint) - fM1(1)) / sngInterval))
        iEndpoint = CShort(Int(((fM1(UBound(fM1)) - fM1(1)) / sngInterval)))
        'Make the N syntax code
        Dim strHeader As String, strFooter As String
        strHeader = GENERAL.getIni(FANUC10, "Header", "%", IniFilename)
        strFooter = GENERAL.getIni(FANUC10, "Footer", "%", IniFilename)
        If strHeader = "error" Then strHeader = "%"
        If strFooter = "error" Then strFooter = "%"

        'Count the number of parameters to use
        iLoop2 = 0
        Dim fh As Single
        fh = fM1(1)
        Do
            For iLoop1 = 2 To UBound(fM1)
                If fM1(iLoop1) >= fh Then
                    iLoop2 = iLoop2 + 1
                    ReDim Preserve f1(iLoop2)
                    f1(iLoop2) = (fh - fM1(iLoop1 - 1)) / ((fM1(iLoop1) - fM1(iLoop1 - 1))) * ((fE1(iLoop1) - fE1(iLoop1 - 1))) + (fE1(iLoop1 - 1))
                    Exit For
                End If
            Next iLoop1
            fh = fh + sngInterval
            If fh > fM1(UBound(fM1)) Then Exit Do
        Loop

        'F10 parameters set up
        Dim shtCFirstParamNr As Short, shtCLastParamNr As Short, iComp As Short, iNAx As Short
        If frmMain.DefInstance.chkUseParFanuc.CheckState Then
            iNAx = shtNAx - 1
            ' The stored range for this axis comes from F10Par rather than from fixed 128-slot
            ' blocks.
            shtCFirstParamNr = F10Par(iNAx).shtStartPointNr
            shtCLastParamNr = F10Par(iNAx).shtStopPointNr
            For iLoop1 = 1 To UBound(f1)
                iComp = 0
                For iLoop2 = shtCFirstParamNr To shtCLastParamNr
                    iComp = CShort(iComp + Val(CStr(F10Comp(iLoop2))))
                    ' Compared with F00, the slot position here is counted one step later (iLoop2
                    ' + 1) before it is compared with the sample offset.
                    If ((iLoop2 + 1 - F10Par(iNAx).shtRefPointNr) * F10Par(iNAx).sngInterval >= (iLoop1 - N0711Nr) * sngInterval) Then
                        Exit For
                    End If
                Next iLoop2
                ' As in F00, the summed stored counts are scaled to length, negated and added to
                ' each sample.
                f1(iLoop1) = f1(iLoop1) + iDirection * iComp * F10Par(iNAx).sngDMUnit * F10Par(iNAx).shtMagnifier
            Next iLoop1
        End If
        'Count the number of compensation points
        If N0711Nr = iEndpoint Then iEndpoint = iEndpoint + 1

        Dim iComp1() As Short
        ' The table is quantized exactly as in CompParF00: rounded increments, carried rounding
        ' error, negated values.
        ReDim iComp1(iEndpoint)
        fh = f1(1)
        iLoop2 = iCounter
        For iLoop1 = 1 To UBound(f1)
            iNComp = CShort(Int((f1(iLoop1) - fh) / fMDUnit + 0.5))
            fh = fh + fMDUnit * iNComp
            iComp1(iLoop2) = CShort(iNComp * iDirection)
            If Math.Abs(iNComp) > iMaxComp Then iMaxComp = Math.Abs(iNComp)
            iLoop2 = iLoop2 + 1
            If iLoop2 > iEndpoint Then Exit For
        Next iLoop1

        ' The highest shifted point number may not pass 3071. For example, iStart 3000 and
        ' iEndpoint 80 give 3080 and stop. On either failure, txtComp and the labels keep their
        ' earlier content.
        If iEndpoint + iStart > 3071 Then
            MsgBox(IniLanguage.GetMessage("Maximum number of compensation points exceeded 3071."))
            Exit Sub
        ElseIf iMaxComp > 7 Then
            MsgBox(IniLanguage.GetMessage("Compensation value over 7"))
            Exit Sub
        End If


        frmMain.DefInstance.txtComp.Text = strHeader
        ' N5420 to N5424 hold, for this axis, the shifted reference, first and last point numbers,
        ' then the magnification and the interval in whole units.
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N5420 A" & CStr(shtNAx) & " P " & CStr(N0711Nr + iStart)
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N5421 A" & CStr(shtNAx) & " P " & CStr(iCounter + iStart)
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N5422 A" & CStr(shtNAx) & " P " & CStr(iEndpoint + iStart)
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N5423 A" & CStr(shtNAx) & " P " & CStr(iMagn)
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N5424 A" & CStr(shtNAx) & " P " & CStr(Int(sngInterval / fUnit + 0.5))
        'Set up the compensation data
        For iLoop1 = iCounter To iEndpoint
            ' Because & binds more loosely than +, the number is summed first. With iStart 100,
            ' entry 0 becomes N10100.
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & iLoop1 + 10000 + iStart & " P" & Str(iComp1(iLoop1))
            If iComp1(iLoop1) Then iCompPointCnt = iCompPointCnt + 1
        Next
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & strFooter
        'Set up interface related stuff
        frmMain.DefInstance.lblMPoits.Text = CStr(UBound(fM1))
        frmMain.DefInstance.lblMaxError.Text = VB6.Format(maxError, Sfmt)
        frmMain.DefInstance.lblMinError.Text = VB6.Format(minError, Sfmt)
        frmMain.DefInstance.lblCompInt.Text = VB6.Format(sngInterval, Bfmt)
        frmMain.DefInstance.lblCompPointCnt.Text = CStr(iCompPointCnt)
        ' As in F00, iLoop2 holds the number of table entries filled during quantization.
        frmMain.DefInstance.lblParamsCnt.Text = CStr(iLoop2)
        frmMain.DefInstance.lblItem(10).Enabled = False
        frmMain.DefInstance.lblItem(13).Enabled = True      'labels for the measured and calculated data
        frmMain.DefInstance.lblMaxChange.Enabled = False
        frmMain.DefInstance.lblParamsCnt.Enabled = True
    End Sub
End Module
