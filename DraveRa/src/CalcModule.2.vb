Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module CalcModule

    '========================================================
    Public Sub CompParHHtnc()
        Dim iComp As Short
        Dim iCount As Short
        ' Holds up to 257 points (0 to 256). The output table is capped at 256 further down.
        Dim iPnt(256) As Single
        Dim mPnt As Short
        Dim fDatum As Double
        Dim sCompFile As String
        Dim fDist As Double
        Dim Actuator As Short
        Dim sActFile As String
        Dim fStart As Double
        Dim sFilename As String 'forceed to 8 chars filename
        Dim iFmt As Short
        Dim tmpF As Single
        Dim sData As String
        Dim s As Integer
        Dim iP As Short
        Dim fDummy As Double
        Dim CompTmp As TNCtabletype
        Dim TncTmp As TNCtype

        'Get references, redim a bit
        TncTmp.Initialize()
        CompTmp.Initialize()
        TncTmp = TNC

        ' Forced to at least 1 so the config text below gets at least one row.
        If TncTmp.ConfigCount = 0 Then TncTmp.ConfigCount = 1

        fDummy = String2Double(frmMain.DefInstance.txtRefPointValue.Text)
        Actuator = CShort(frmMain.DefInstance.cmbHHtnc.Text)
        iComp = CShort(VB6.GetItemData(frmMain.DefInstance.cmbHHinterval, frmMain.DefInstance.cmbHHinterval.SelectedIndex))
        ' The interval code is a power of two in units of 0.0001. Example: iComp = 10 gives 1024 /
        ' 10000 = 0.1024 between table points.
        fDist = ((2 ^ iComp)) / 10000
        If frmMain.DefInstance.txtHHdatum.Text <> "" Then
            fStart = String2Double(frmMain.DefInstance.txtHHdatum.Text)
        Else
            fStart = 0 'so far only zero datum
        End If
        sCompFile = frmMain.DefInstance.txtHHcompfile.Text
        ' The body is padded with spaces or cut to exactly 8 characters before the extension.
        ' Example: "c:\x\ab.txt" gives "AB      .COM".
        sFilename = VB.UCase(VB.Left(GetFilenameBody(sCompFile) & VB.Space(8), 8) & ".COM")
        If calcUnit = UNIT_INCH Then
            iFmt = 5
        Else
            iFmt = 4
        End If

        'Generate a dummy point table (iPnt) over the area, starting at fStart
        mPnt = 0
        ' The grid starts at the datum shifted by the reference point value, while the written
        ' positions start at fStart alone.
        tmpF = fStart + fDummy
        Do
            For s = 1 To UBound(fM1)
                If fM1(s) >= tmpF Then
                    'Use linear interpolation to calculate the error under the axis then go for the next measuring point
                    If s > 1 Then
                        ' Linear interpolation between measured points s-1 and s. Before the first
                        ' measured point, the first error is used as is.
                        iPnt(mPnt) = ((tmpF - fM1(s - 1)) / (fM1(s) - fM1(s - 1))) * (fE1(s) - fE1(s - 1)) + fE1(s - 1)
                    Else
                        iPnt(mPnt) = fE1(s)
                    End If
                    mPnt = mPnt + 1
                    Exit For
                End If
            Next s
            tmpF = tmpF + fDist
        Loop Until tmpF >= fM1(UBound(fM1)) Or mPnt > 256
        ' The last measured error closes the table when there is room, so the table ends at the
        ' final measured point.
        If mPnt < 257 Then
            iPnt(mPnt) = fE1(UBound(fM1))
            mPnt = mPnt + 1
        End If

        'Check that the point table was large enough after all
        CompTmp.Count = mPnt
        If CompTmp.Count > 256 Then CompTmp.Count = 257

        'Make all values relative to the first value
        For s = CompTmp.Count - 1 To 0 Step -1
            ' Runs downward so iPnt(0) is subtracted from itself last. Going upward would zero
            ' iPnt(0) first and leave every later point unchanged.
            iPnt(s) = iPnt(s) - iPnt(0)
        Next s

        'Now the "dummy" point table is done and stored in iPnt()
        'Next, merge iPnt() with the old param ( from TNC ) checking intervals

        'No need to recalc if the timing is the same
        If (iComp <> TNCtable(Actuator).Dist Or fStart <> TNCtable(Actuator).Datum) And TNCtable(Actuator).Count > 0 Then
            ' Reached only when the old table has points and its interval or datum differs. The
            ' old values are then resampled onto the new grid of fDist steps from fStart;
            ' otherwise the old points are copied as they are.
            mPnt = 0
            tmpF = fStart - TNCtable(Actuator).Datum
            ' fDatum is reused here as the spacing of the old table, found from its Dist with the
            ' same 2^n / 10000 rule as fDist.
            fDatum = ((2 ^ TNCtable(Actuator).Dist)) / 10000
            Do
                ' Index of the first old table point at or beyond tmpF, using -Int(-x) as a
                ' ceiling. Example: tmpF = 0.25 and an old spacing of 0.1 give s = 3, so the value
                ' lies between old points 2 and 3. A negative tmpF gives s below 0, and no branch
                ' below writes a value for it.
                s = (-Int(-tmpF / fDatum))  ' this is a ceiling function, saves us from rounding errors

                'Stop when past the end of both the old and the new table
                If s >= TNCtable(Actuator).Count And mPnt >= CompTmp.Count Then Exit Do

                'For active axes only
                For iP = 1 To 9
                    If TNCtable(Actuator).InUse(iP) Then
                        'Linear interpolate the error under measuring point s
                        If s >= TNCtable(Actuator).Count Then
                            'Below the last point
                            CompTmp.Point(iP, mPnt) = TNCtable(Actuator).Point(iP, TNCtable(Actuator).Count - 1)
                        ElseIf s = 0 Then
                            'Above the first point
                            CompTmp.Point(iP, mPnt) = TNCtable(Actuator).Point(iP, 0)
                        ElseIf s > 0 Then
                            'Somewhere in the middle
                            CompTmp.Point(iP, mPnt) = (((tmpF - (s - 1) * fDatum) / fDatum) * (TNCtable(Actuator).Point(iP, s) - TNCtable(Actuator).Point(iP, s - 1))) + TNCtable(Actuator).Point(iP, s - 1)
                        End If
                    End If
                Next iP
                mPnt = mPnt + 1
                tmpF = tmpF + fDist
            Loop Until mPnt > 256
        Else
            For mPnt = 0 To TNCtable(Actuator).Count - 1
                For iP = 1 To 9
                    CompTmp.Point(iP, mPnt) = TNCtable(Actuator).Point(iP, mPnt)
                Next iP
            Next mPnt
        End If

        'Now check total Table sizes
        If mPnt > CompTmp.Count Then
            ' The resampled old table is longer than the new one, so the new errors are extended
            ' with their last value to the same length.
            For s = CompTmp.Count To mPnt - 1
                iPnt(s) = iPnt(CompTmp.Count - 1)
            Next s
            CompTmp.Count = mPnt
        End If

        ' The control table takes at most 256 points. Message 128 warns and the rest are dropped.
        If CompTmp.Count > 256 Then
            ShowMsg(128)
            CompTmp.Count = 256
        End If

        'Store iPnt into param table of actuator
        If frmMain.DefInstance.chkUseParHH.CheckState <> 0 Then
            'Check the checkbox first in the activation form
            For s = 0 To CompTmp.Count - 1
                ' Merge mode adds the new errors onto the existing column. Only the actuator's
                ' column changes; other axes keep their old or resampled values.
                CompTmp.Point(Actuator, s) = CompTmp.Point(Actuator, s) + iPnt(s)
            Next s
        Else
            'Or else, store over the param table
            For s = 0 To CompTmp.Count - 1
                ' Overwrite mode replaces only the actuator's column with the new errors.
                CompTmp.Point(Actuator, s) = iPnt(s)
            Next s
        End If
        'The active axis number to the end of the param table
        For mPnt = 1 To 9
            CompTmp.InUse(mPnt) = TNCtable(Actuator).InUse(mPnt)
        Next mPnt
        CompTmp.InUse(Actuator) = True
        'The pointdata table is ready now

        'do the conversion
        'now generate the compensation file(s)
        'HEIDENHAIN
        frmMain.DefInstance.txtComp.Text = "BEGIN " & sFilename & " DATUM:" & strTNC(fStart, 4) & " DIST:" & CStr(iComp)

        'Make the index values for each active move
        sData = "NR" & VB.Space(13)
        For mPnt = 1 To 9
            If CompTmp.InUse(mPnt) Then sData = sData & "   " & CStr(mPnt) & "=F()"
        Next mPnt
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & sData

        ' Fixed-width row: the index in 6 columns, the position in 12, then 8 columns per active
        ' axis. iFmt is 5 for inch and 4 for mm.
        For s = 0 To CompTmp.Count - 1
            sData = VB.Left(CStr(s) & VB.Space(6), 6)
            sData = sData & VB.Left(strTNC(fStart + s * fDist, 4) & VB.Space(12), 12)
            For mPnt = 1 To 9
                If CompTmp.InUse(mPnt) Then sData = sData & VB.Left(strTNC(CompTmp.Point(mPnt, s), iFmt) & VB.Space(8), 8)
            Next mPnt
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & sData
        Next s
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "[END]"
        'Store map file reference in active actuator only
        TncTmp.TableFile(TncTmp.CurrConfig, Actuator) = VB.LCase(sCompFile)
        ' The file name is stored lowercase and only in the current configuration. Other
        ' configurations keep their entries.
        TncTmp.InUse(Actuator) = True

        'Now generate the config file
        sActFile = frmMain.DefInstance.txtHHconfigfile.Text
        sFilename = VB.UCase(VB.Left(GetFilenameBody(sActFile) & VB.Space(8), 8) & ".CMA")
        frmMain.DefInstance.txtConfig.Text = ""
        frmMain.DefInstance.txtConfig.Text = "BEGIN " & sFilename & " ACT:0"
        sData = "NR" & VB.Space(4)
        For mPnt = 1 To 9
            If TncTmp.InUse(mPnt) Then sData = sData & CStr(mPnt) & VB.Space(16)
        Next mPnt
        sData = RTrim(sData)
        frmMain.DefInstance.txtConfig.Text = frmMain.DefInstance.txtConfig.Text & vbCrLf & sData
        ' One row per configuration, naming the table file of every active axis.
        For iP = 0 To TncTmp.ConfigCount - 1
            sData = VB.Left(CStr(iP) & VB.Space(6), 6)
            For mPnt = 1 To 9
                If TncTmp.InUse(mPnt) Then
                    'Build the filename TYPE
                    s = InStr(TncTmp.TableFile(iP, mPnt), ".")
                    ' The name loses its extension and is padded or cut to 17 characters so the
                    ' columns stay aligned.
                    If s Then
                        'Strip it for the .
                        sFilename = VB.Left(VB.Left(TncTmp.TableFile(iP, mPnt), s - 1) & VB.Space(17), 17)
                    Else
                        'Just truncate the string
                        sFilename = VB.Left(TncTmp.TableFile(iP, mPnt) & VB.Space(17), 17)
                    End If
                    sData = sData & VB.UCase(sFilename)
                End If
            Next mPnt
            frmMain.DefInstance.txtConfig.Text = frmMain.DefInstance.txtConfig.Text & vbCrLf & sData
        Next iP
        frmMain.DefInstance.txtConfig.Text = frmMain.DefInstance.txtConfig.Text & vbCrLf & "[END]"

        'Display a few numbers
        For mPnt = 1 To 9
            If CompTmp.InUse(mPnt) Then iCount = iCount + 1
        Next mPnt
        frmMain.DefInstance.lblMPoits.Text = CStr(UBound(fM1)) 'meas points
        frmMain.DefInstance.lblMaxError.Text = VB6.Format(maxError, Sfmt)
        frmMain.DefInstance.lblMinError.Text = VB6.Format(minError, Sfmt)
        frmMain.DefInstance.lblCompInt.Text = VB6.Format(fDist, Bfmt) 'tabelpoints
        ' Total compensation values are active axes times points per axis. Example: 2 axes with
        ' 100 points give 200.
        frmMain.DefInstance.lblCompPointCnt.Text = CStr((iCount * CompTmp.Count))
        frmMain.DefInstance.lblParamsCnt.Text = CStr(CompTmp.Count)

        'Set the enable flags as compensate was successful
        frmMain.DefInstance.lblItem(10).Enabled = False
        frmMain.DefInstance.lblItem(13).Enabled = True
        frmMain.DefInstance.lblMaxChange.Enabled = False
        frmMain.DefInstance.lblParamsCnt.Enabled = True

    End Sub


    ' *************************************************************
    Public Function CvTNC(ByVal Str_Renamed As String) As Double


        ' Accepts either ',' or '.' as the decimal separator. Parsing stops at the first character
        ' outside '+' to '9' (43 to 57), and the fraction is taken from the digits between the
        ' separator and that character or the end of the string. Example: "-3,25mm" and "-3,25"
        ' both give -(3 + 25/100) = -3.25.
        Str_Renamed = VB.LTrim(Str_Renamed)
        Dim C As Integer
        Dim fInt As Double
        Dim fDec As Double
        Dim P As Short
        Dim I As Integer

        Dim iSign As Short
        ' The sign is read separately and applied to the absolute integer part, so "-0,5x" stays
        ' negative even though Val("-0") is 0.
        If VB.Left(Str_Renamed, 1) = "-" Then iSign = -1 Else iSign = 1

        For C = 1 To Len(Str_Renamed)
            P = Asc(Mid(Str_Renamed, C, 1))
            If P = 44 Or P = 46 Then
                fInt = Val(VB.Left(Str_Renamed, C - 1))
                I = C + 1
            ElseIf P < 43 Or P > 57 Then
                If I Then
                    fDec = Val(Mid(Str_Renamed, I, C - I)) / (10 ^ (C - I))
                Else
                    fInt = Val(VB.Left(Str_Renamed, C - 1))
                End If
                Exit For
            End If
        Next C
        If C > Len(Str_Renamed) Then
            If I Then
                fDec = Val(Mid(Str_Renamed, I)) / (10 ^ (C - I))
            Else
                fInt = Val(Str_Renamed)
            End If
        End If
        CvTNC = iSign * (Math.Abs(fInt) + fDec)
    End Function

    Public Function DecSepPoint(ByRef sNum As String) As String
        DecSepPoint = sNum
        ' sNum is ByRef, so the caller's string is changed too. Only the first comma becomes a
        ' point.
        If InStr(sNum, ",") Then
            Mid(sNum, InStr(sNum, ","), 1) = "."
        End If
        DecSepPoint = sNum
    End Function

    Public Sub FixUnitChoice(ByVal UnitInFile As Short)
        With frmMain.DefInstance
            ' 0 is mm and 1 is inch; any other value changes nothing. Unit selection is locked
            ' once a file fixes it, and conversion is offered only while no machine parameters are
            ' read.
            If UnitInFile = 0 Then
                SelectMeasUnit(UNIT_MM)
                .mSelectmm.Enabled = False
                .mSelectInch.Enabled = False
                If gblnMachineParameterRead = False Then
                    .mTomm.Enabled = False
                    .mToInch.Enabled = True
                End If
            ElseIf UnitInFile = 1 Then
                SelectMeasUnit(UNIT_INCH)
                .mSelectmm.Enabled = False
                .mSelectInch.Enabled = False
                If gblnMachineParameterRead = False Then
                    .mTomm.Enabled = True
                    .mToInch.Enabled = False
                End If
            End If
        End With
    End Sub

    Public Function GetFilenameBody(ByVal Filename As String) As String
        Dim i As Short
        Dim po As Short

        ' Takes the text after the last backslash up to its first dot. Example: "C:\a\x.y.z" gives
        ' "x". Without a backslash InStrRev returns 0, and the scan starts at 1.
        i = InStrRev(Filename, "\")
        i = i + 1
        po = InStr(i, Filename, ".")
        If po Then
            GetFilenameBody = Mid(Filename, i, po - i)
        Else
            GetFilenameBody = Mid(Filename, i)
        End If
    End Function

    Public Function GetFilenameExtension(ByVal Filename As String) As String
        Dim i As Short
        For i = Len(Filename) To 1 Step -1
            If Mid(Filename, i, 1) = "." Then Exit For
        Next i
        If i > 0 Then
            ' A dot followed by a backslash belongs to a folder name, so no extension is returned.
            ' Example: "C:\a.b\file" gives Nothing, and a name with no dot also gives Nothing.
            If InStr(i, Filename, "\") = 0 Then GetFilenameExtension = Mid(Filename, i + 1)
        End If
    End Function

    Public Function ReadHp5529A(ByRef fName As String) As Short
        Dim UnityFactor As Double
        Dim i As Short
        Dim s As Integer
        Dim LineTmp, Datun As String
        Dim prevRun As Short
        Dim C, P As Short
        Dim vData() As String
        Dim iData As Short
        Dim PA As Short

        Dim UnitInFile As Short
        Dim ValMMval, ValINCHval As String
        Dim ValUMerr, ValNMerr As String
        Dim ValINCHErr, ValMICErr As String
        Dim Msg As String
        Dim ErrTable As String
        Dim ReadTable As String

        gblnForwardOnly = False
        ' Returns 1 on every early exit and 0 only after the whole file is read. The global arrays
        ' may be partly filled on failure.
        ReadHp5529A = 1
        ' *------HP 5529A measurement file------*
        ' *****************************************
        ReDim iRun(0)
        ReDim iPos(0)
        ReDim fTargetValue(0)
        ReDim fErrorValue(0)

        'strings to find in file to determine systems
        Msg = IniLanguage.GetMessage("Position Value Units")
        ErrTable = IniLanguage.GetMessage("Error Value Units")

        ' HP5529dataformat data definitions

        ValMMval = IniLanguage.GetMessage("millimeters")
        ValUMerr = IniLanguage.GetMessage("micrometers")
        ValNMerr = IniLanguage.GetMessage("nanometers")

        ValINCHval = IniLanguage.GetMessage("inches")
        ValINCHErr = IniLanguage.GetMessage("thousandths")
        ValMICErr = IniLanguage.GetMessage("millionths")

        ReadTable = IniLanguage.GetMessage("Run Pos Target Value")
        C = 0
        P = CShort(FreeFile())
        FileOpen(P, fName, OpenMode.Input)
        Do While Not EOF(P)
            ' The file is read one character at a time and split at line feeds. A carriage return
            ' stays on the line, and blank lines are skipped.
            LineTmp = InputString(P, 1)
            'If we dont have the end, add letter by letter
            If LineTmp <> vbLf Then
                Datun = Datun & LineTmp
            Else
                'last part of string reached
                'add the last part until linefeed
                Datun = Datun & LineTmp
                If Datun.Trim() <> "" Then
                    'count lines for a few checks
                    C = C + 1
                    ' PA starts at 0, so a file with no position unit line is treated as mm.
                    If InStr(Datun, Msg) > 0 Then
                        'initialse readtype variable // this variable will keep the type of scale unit measurement values follow!!
                        'The readtype is 0(=mm),1(=inch) from here then;;
                        PA = -1
                        If InStr(1, Datun, ValMMval, CompareMethod.Text) > 0 Then PA = 0

                        ' Checked after mm, so a line naming both units counts as inch.
                        If InStr(1, Datun, ValINCHval, CompareMethod.Text) > 0 Then PA = 1
                        'something wrong if the readtype is not set now;; force the connamds to follow the user
                        If PA = -1 Then
                            ' If the user accepts, inch is forced. An answer of 0 aborts the read.
                            UnitInFile = AskBox(1001)
                            If UnitInFile = 0 Then
                                'NO CHOICE
                                FileClose(P)
                                Exit Function
                            Else
                                'force user readchoice
                                PA = 1
                            End If
                        End If
                    ElseIf InStr(Datun, ErrTable) > 0 Then
                        'The error values are in usernamed units, so we have to check the
                        'measuringpoint unit (was settet earlier by reading the units) to know the unity factor
                        If PA = 0 Then 'millimeters
                            'thousandhts,millionhts,milimeters
                            If InStr(1, Datun, ValMMval, CompareMethod.Text) > 0 Then UnityFactor = 1.0
                            ' Errors are divided by UnityFactor to get position units. Example: 5
                            ' micrometers with mm positions gives 5 / 1000 = 0.005 mm. A later
                            ' match on the same line overrides an earlier one.
                            If InStr(1, Datun, ValUMerr, CompareMethod.Text) > 0 Then UnityFactor = 1000.0

                            If InStr(1, Datun, ValNMerr, CompareMethod.Text) > 0 Then UnityFactor = 1000000.0
                        ElseIf PA = 1 Then 'inches
                            If InStr(1, Datun, ValINCHval, CompareMethod.Text) > 0 Then UnityFactor = 1.0
                            'thousandhts,millionhts,inches
                            If InStr(1, Datun, ValINCHErr, CompareMethod.Text) > 0 Then UnityFactor = 1000.0

                            If InStr(1, Datun, ValMICErr, CompareMethod.Text) > 0 Then UnityFactor = 1000000.0
                        End If
                        'check if everithing went well
                        If UnityFactor = 0.0 Then
                            UnitInFile = AskBox(1002)
                            If UnitInFile = 0 Then
                                'NO CHOICE
                                FileClose(P)
                                Exit Function
                            Else
                                'use the default unityfactor for milimeters
                                UnityFactor = 1.0
                            End If
                        End If
                    ElseIf InStr(Datun, ReadTable) > 0 Then
                        'The reading faze has begun
                        prevRun = -1
                        ' Without an error unit line, errors are in the position unit.
                        If UnityFactor = 0.0 Then UnityFactor = 1.0
                    ElseIf prevRun Then
                        'read the unchecked line
                        'We now have to be carefull that excess spaces and tabs removed and separation unified
                        'Next few lines perform this
                        iData = 1
                        ' Fields start at index 1, and index 0 is never filled. Runs of spaces and
                        ' tabs separate fields.
                        ReDim vData(iData)
                        Datun = Trim(Datun)
                        For i = 1 To Len(Datun)
                            LineTmp = Mid(Datun, i, 1)
                            If LineTmp = vbTab Or LineTmp = " " Then
                                Do While LineTmp = vbTab Or LineTmp = " "
                                    i = i + 1
                                    If i > Len(Datun) Then Exit For
                                    LineTmp = Mid(Datun, i, 1)
                                Loop
                                ' A '*' after whitespace marks a missing value. It is skipped and
                                ' opens no new field.
                                If LineTmp <> "*" Then 'jump if the nextvalue is not missing ;;*
                                    i = i - 1
                                    'Make room in the vdata array for the next value
                                    iData = iData + 1
                                    ReDim Preserve vData(iData)
                                End If
                            Else
                                'This is a character. Just add it to the last entry of the vdata array
                                vData(iData) = vData(iData) & LineTmp
                            End If
                        Next i
                        'jump to the end of the function if some data is weird or missing
                        If UBound(vData) < 4 Then
                            ' A row with fewer than four fields ends the whole read as a failure,
                            ' not just that row.
                            FileClose(P)
                            Exit Function
                        End If

                        vData(3) = chkDecimalSep(vData(3))
                        vData(4) = chkDecimalSep(vData(4))

                        'Final check follows: if some data is missing or not number, the end of the function is reached
                        For i = 1 To 4
                            If Not IsNumeric(vData(i)) Then
                                FileClose(P)
                                Exit Function
                            End If
                        Next i

                        'It is a follow up line
                        ' we have to expand the 4 arrays and go on
                        i = UBound(iRun) + 1
                        ReDim Preserve iRun(i)
                        ReDim Preserve iPos(i)
                        ReDim Preserve fTargetValue(i)
                        ReDim Preserve fErrorValue(i)

                        'Store the others to the 4 arrays
                        iRun(i) = CShort(vData(1))
                        iPos(i) = CShort(vData(2))
                        fTargetValue(i) = String2Double(vData(3))
                        ' Field 1 is the run, field 2 the position index, field 3 the target and
                        ' field 4 the error.
                        fErrorValue(i) = String2Double(vData(4)) / UnityFactor
                    End If
                End If
                'clear local line buffer for next line
                Datun = ""
            End If
        Loop
        FileClose(P)

        'If the runs are interleaved, reorder the points so that each run is contiguous
        If UBound(iRun) < 2 Then Exit Function
        If iRun(1) <> iRun(2) Then
            ' Interleaved input holds all runs for position 1, then all runs for position 2, and
            ' so on. This regroups it run by run. It relies on the last record having the highest
            ' run number and on every run having the same number of points.
            Dim iRunTMP() As Short = CType(iRun.Clone(), Short())
            Dim iPosTMP() As Short = CType(iPos.Clone(), Short())
            Dim fTargetValueTMP() As Double = CType(fTargetValue.Clone(), Double())
            Dim fErrorValueTMP() As Double = CType(fErrorValue.Clone(), Double())
            Dim MaxIRun As Integer = CInt(iRun(iRun.Length - 1))
            Dim PointPerRun As Integer = CInt((iRun.Length - 1) / MaxIRun)
            For i = 1 To MaxIRun
                For s = 1 To PointPerRun
                    ' Example: 3 runs of 2 points read as r1p1 r2p1 r3p1 r1p2 r2p2 r3p2 are
                    ' written back as r1p1 r1p2 r2p1 r2p2 r3p1 r3p2.
                    iRun((i - 1) * PointPerRun + s) = iRunTMP((s - 1) * MaxIRun + i)
                    iPos((i - 1) * PointPerRun + s) = iPosTMP((s - 1) * MaxIRun + i)
                    fTargetValue((i - 1) * PointPerRun + s) = fTargetValueTMP((s - 1) * MaxIRun + i)
                    fErrorValue((i - 1) * PointPerRun + s) = fErrorValueTMP((s - 1) * MaxIRun + i)
                Next s
            Next i
        End If

        gblnMeasurementRead = True
        If PA = 1 Then gblnMeasurementIsInch = True Else gblnMeasurementIsInch = False
        FixUnitChoice(PA)
        ReadHp5529A = 0
    End Function

    '**********************
    '*** FORMAT 1
    '**********************

    Public Function ReadFile1(ByRef fName As String) As Short
        gblnForwardOnly = False
        ReadFile1 = 1
        ReDim iRun(0)
        ReDim iPos(0)
        ReDim fTargetValue(0)
        ReDim fErrorValue(0)

        Dim iFile As Short
        Dim tmpTarget, tmpError As Single
        Dim workTarget() As Single
        Dim workError() As Single
        Dim aStr As String
        Dim fCount As Short
        Dim fMarker As Single
        Dim fCountW As Short
        iFile = FreeFile()
        FileOpen(iFile, fName, OpenMode.Input)
        fMarker = Single.PositiveInfinity ' flag for any excess positive measurement
        fCount = 0
        Do While Not EOF(iFile)
            ' Input reads comma-delimited fields, so each value is one field, not necessarily one
            ' line.
            Input(CInt(iFile), aStr)
            aStr = Trim(aStr)

            'Strip away NuLL strings
            If aStr = "" Then GoTo NextLine

            'Reset the decoimal separater for different codes
            If sDecimal = "," Then
                ' With a comma separator, only the first point is turned into a comma before the
                ' numeric test.
                If InStr(aStr, ".") Then Mid(aStr, InStr(aStr, "."), 1) = ","
            End If

            'Stop reading at the first line that is not a number
            If Not IsNumeric(aStr) Then Exit Do

            'Convert to m
            tmpTarget = String2Double(aStr)

            'Get the target and the error values
            tmpError = tmpTarget - Int((tmpTarget + 0.5))

            ' Each value carries the target in its integer part and the error in the rest.
            ' Example: 12.003 gives target 12 and error 0.003, and 11.998 gives target 12 and
            ' error -0.002.
            tmpTarget = Int((tmpTarget + 0.5))

            'Increment the loop, and redim the data arrays
            fCount += 1
            ReDim Preserve iRun(fCount)
            ReDim Preserve iPos(fCount)
            ReDim Preserve fTargetValue(fCount)
            ReDim Preserve fErrorValue(fCount)

            'Store the new dato in the targetvalue and in the errorvalue :  measured values
            fTargetValue(fCount) = tmpTarget
            fErrorValue(fCount) = tmpError

            'If the index is greater than 1 then
            If fCount > 1 Then
                'If the target value is the equal to the last target value then
                If Int(fTargetValue(fCount)) = Int(fTargetValue(fCount - 1)) Then
                    'It's the rerun
                    iRun(fCount) = 2
                    ' A value at the same whole target as the one before marks the turn-around.
                    ' From there on points count as run 2, and any further repeat restarts the
                    ' position count at 1.
                    iPos(fCount) = 1
                Else
                    'It's a part of the last run
                    iRun(fCount) = iRun(fCount - 1)
                    iPos(fCount) = iPos(fCount - 1) + 1
                End If
            Else
                'Start with a new file, so set the variables
                iRun(fCount) = 1
                iPos(fCount) = fCount
            End If
NextLine:
        Loop

        'Close it now that all the data has been read
        FileClose(iFile)

        'Now reShare the rerun, so that all the values on one run is in one row.
        'The rerun is measured backwards, so the order of its values is reversed

        fCountW = 0

        'First findout the values of the rerun
        'The rerun of the hp is detected as the last line remain at the same point (before the rerun starts)
        For fCount = 1 To UBound(iRun)
            If iRun(fCount) = 2 Then
                fCountW = fCountW + 1
                ReDim Preserve workTarget(fCountW)
                ReDim Preserve workError(fCountW)

                workTarget(fCountW) = fTargetValue(fCount)
                workError(fCountW) = fErrorValue(fCount)
            End If
        Next fCount

        'Now set all the target and error values on the rerun are started as the last.
        'Thus the runs are sorted for the ascending values
        For fCount = 1 To UBound(iRun)
            ' The run 2 values are written back in reverse, so a rerun measured backwards ascends
            ' like run 1. Only target and error move; iPos keeps its order.
            If iRun(fCount) = 2 Then
                fTargetValue(fCount) = workTarget(fCountW)
                fErrorValue(fCount) = workError(fCountW)
                fCountW = fCountW - 1
            End If
        Next fCount

        ReadFile1 = 0
    End Function


End Module
