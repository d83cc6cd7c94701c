' Defines fixed-layout structures for controller compensation tables and axis parameter sets, and
' provides two readers that load laser measurement files into the shared arrays iRun, iPos,
' fTargetValue and fErrorValue. Both readers fill these arrays from index 1 and leave slot 0
' unused. On success they set gblnMeasurementRead and the unit and direction flags, then call
' FixUnitChoice. ReadAPI first scans tagged header lines and then reads the point block that
' follows a "Position" line. ReadAsciiE1733A assembles lines character by character, recognises
' unit and header rows by localized headings, and reorders data that is interleaved by run into
' one block per run.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.IO

Partial Module CalcModule
    ''' <summary>
    ''' The array fields of a structure are Nothing until Initialize runs, so call Initialize on
    ''' each new instance before touching TableFile or InUse.
    ''' </summary>
    Structure TNCtype 'Table NC program parameters
        <VBFixedArray(9)> Public InUse() As Boolean 'Table is selected for use
        Public CurrConfig As Short 'Currently active configuration
        Public ConfigCount As Short
        Public Filename As String
        <VBFixedArray(15, 9)> Public TableFile(,) As String 'For table entries if decoded
        ''' <summary>
        ''' A one-character fixed-length field, so any decimal separator stored here is truncated or
        ''' padded to exactly one character.
        ''' </summary>
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public Comma As String 'Decimal separator read from NC-file
        Public CompExtension As String 'Compensation extension to the file name

        Public Sub Initialize()
            ReDim TableFile(15, 10)
            ReDim InUse(10)
        End Sub
    End Structure

    ''' <summary>
    ''' Point is indexed as (table, point), with room for 257 point slots per table; Initialize must
    ''' run before Point or InUse are used.
    ''' </summary>
    Structure TNCtabletype 'Table value
        Public Count As Short       'Number of points used in table
        Public Dist As Short        'Distance of point 0 from datum in "interval"s
        Public Datum As Single      'With respect to table datum
        <VBFixedArray(9, 256)> Public Point(,) As Single    'Points
        <VBFixedArray(9)> Public InUse() As Boolean        'Table is in use for current axis / pass
        Public Sub Initialize()
            ReDim InUse(10)
            ReDim Point(10, 256)
        End Sub
    End Structure

    ''' <summary>
    ''' Unlike F10Params and F15Params, this set has no start or stop point numbers but carries
    ''' separate table extensions for the right and left directions.
    ''' </summary>
    Structure F00Params
        Public strAxisUnit As String
        Public sngMUnit As Single
        Public sngDMUnit As Single
        Public shtRefPointNr As Short
        Public shtMagnifier As Short
        Public sngInterval As Single
        Public strN0011Right As String  'Compensation table extension for right direction
        Public strN0011Left As String   'Compensation table extension for left direction
    End Structure

    ''' <summary>
    ''' F10Params and F15Params have identical fields, so values can be copied field by field
    ''' between them.
    ''' </summary>
    Structure F10Params
        Public strAxisUnit As String
        Public sngMUnit As Single
        Public sngDMUnit As Single
        Public shtStartPointNr As Short
        Public shtStopPointNr As Short
        Public shtRefPointNr As Short
        Public shtMagnifier As Short
        Public sngInterval As Single
    End Structure

    Structure F15Params
        Public strAxisUnit As String
        Public sngMUnit As Single
        Public sngDMUnit As Single
        Public shtStartPointNr As Short
        Public shtStopPointNr As Short
        Public shtRefPointNr As Short
        Public shtMagnifier As Short
        Public sngInterval As Single
    End Structure

    ''' <summary>
    ''' Selects how a compensation value is derived: from the average, the positive-direction or the
    ''' negative-direction data.
    ''' </summary>
    Enum CompensationType
        Average = 0
        Positive = 1
        Negative = 2
    End Enum

    'Heideihain common compensation table format for TNC serie controllers
    Structure H2TableType
        ''' <summary>
        ''' Point holds at most 200 values (indexes 0 to 199) once Initialize has run, and Count
        ''' says how many of them are valid.
        ''' </summary>
        Public Dist As Short        'Distance of point 0 from datum in "interval"s
        Public Count As Short       'Number of points used in table
        Public Datum As Double 'With respect to table datum
        Public interval As Double 'Interval between points
        <VBFixedArray(199)> Public Point() As Double    'Points in form of compensation value in nm
        Public Sub Initialize()
            ReDim Point(199)
        End Sub
    End Structure
    'Heideihain common compensation table format for TNC serie controllers
    Structure H7TableType
        ''' <summary>
        ''' Same layout as H2TableType plus an Axis number, so a single instance can describe the
        ''' table of one specific axis.
        ''' </summary>
        Public Axis As Short
        Public Dist As Short        'Distance of point 0 from datum in "interval"s
        Public Count As Short       'Number of points used in table
        Public Datum As Double 'With respect to table datum
        Public interval As Double 'Interval between points
        <VBFixedArray(199)> Public Point() As Double    'Points in form of compensation value in nm
        Public Sub Initialize()
            ReDim Point(199)
        End Sub
    End Structure

    ''' <summary>
    ''' The numeric values are fixed explicitly, so they can be stored or compared as plain integers
    ''' without depending on declaration order.
    ''' </summary>
    Enum MeasureFileType
        Vml = 0
        HP5529 = 1
        RenishawML10 = 2
        Optodyne = 3
        Jena = 4
        HP10747A1 = 5
        HP10747A3 = 6
        KeysightE1733A1 = 7
        AsciiE1733A = 8
        List = 9
        API = 10
        RenishawCarto = 11
    End Enum

#Region "Read measurement data"

    ''' <summary>
    ''' Returns 0 on success and -1 when the first line lacks the API markers, when the run or
    ''' position count is zero, when File Version is not 5, or on any runtime error. The file name
    ''' is not changed.
    ''' </summary>
    Public Function ReadAPI(ByRef strFileName As String) As Short

        ' Every exception, including a failed Convert or a Substring call with a negative length,
        ' jumps to MSGerror, which closes the reader and shows the message.
        On Error GoTo MSGerror

        Dim fIn As StreamReader
        Dim strData As String
        Dim strAPI As Boolean
        Dim shtDir As Short
        Dim i As Integer
        Dim iMPoints As Integer
        Dim iNPoints As Integer
        Dim iTxtPos As Integer
        Dim iTab As Integer
        Dim iRunNr As Integer
        Dim iPosNr As Integer
        Dim iNofPos As Integer
        Dim iNofRuns As Integer
        Dim iTemp As String
        Dim shtVer As Integer
        Dim aryLS As New ArrayList

        fIn = New StreamReader(strFileName)

        strAPI = False
        iNPoints = 0
        shtVer = 0

        strData = fIn.ReadLine
        If strData <> Nothing Then
            ' Both substrings must appear on the first line, otherwise the file is rejected before
            ' any further reading.
            If strData.Contains("API") And strData.Contains("Measurement Linear Data") Then
                strAPI = True
            End If
        End If

        If Not strAPI Then
            GoTo MSGerror
        End If

        ' First pass: tags are picked from any line in any order, and every line is also kept in
        ' aryLS so the point block can be read later without reopening the file.
        While Not fIn.EndOfStream
            strData = fIn.ReadLine
            If strData <> Nothing Then
                If strData.IndexOf("File Version:") <> -1 Then
                    iTxtPos = strData.IndexOf("File Version:")
                    shtVer = Convert.ToInt32(strData.Substring(iTxtPos + 13))
                End If
                If strData.IndexOf("NumofPos:") <> -1 Then
                    iTxtPos = strData.IndexOf("NumofPos:")
                    iNofPos = Convert.ToInt32(strData.Substring(iTxtPos + 9))
                End If
                If strData.IndexOf("RunNum:") <> -1 Then
                    iTxtPos = strData.IndexOf("RunNum:")
                    ' The value must be followed by a tab; without one IndexOf returns -1, the
                    ' Substring length goes negative and the error handler runs.
                    iTab = strData.IndexOf(vbTab, iTxtPos)
                    ' The run count is doubled because each run is taken as a forward pass plus a
                    ' backward pass. For example, "RunNum: 3" gives 6 passes, halved back to 3
                    ' later if the test is not bidirectional.
                    iNofRuns = Convert.ToInt32(strData.Substring(iTxtPos + 7, iTab - iTxtPos - 7)) * 2
                End If
                If strData.IndexOf("NumofPoints:") <> -1 Then
                    iTxtPos = strData.IndexOf("NumofPoints:")
                    iNPoints = Convert.ToInt32(strData.Substring(iTxtPos + 12))
                End If

                If strData.IndexOf("TestType:") <> -1 Then
                    iTxtPos = strData.IndexOf("TestType:")
                    iTab = strData.IndexOf(vbTab, iTxtPos)
                    iTemp = strData.Substring(iTxtPos + 9, iTab - iTxtPos - 9).Trim.ToLower
                    If iTemp = "bidirection" Then
                        gblnForwardOnly = False
                    Else
                        gblnForwardOnly = True
                    End If
                End If
                ' Unlike the other tags, Unit: is honoured only at the start of a line; any unit
                ' text other than UNIT_MM is treated as inch.
                If strData.IndexOf("Unit:") = 0 Then
                    iTxtPos = strData.IndexOf("Unit:")
                    iTab = strData.IndexOf(vbTab, iTxtPos + 6)
                    iTemp = strData.Substring(iTxtPos + 5, iTab - iTxtPos - 5).Trim.ToLower
                    If iTemp = UNIT_MM Then
                        gblnMeasurementIsInch = False
                    Else
                        gblnMeasurementIsInch = True
                    End If
                End If
                If strData.IndexOf("Direction:") <> -1 Then
                    iTxtPos = strData.IndexOf("Direction:")
                    iTab = strData.IndexOf(vbTab, iTxtPos)
                    shtDir = Convert.ToInt16(strData.Substring(iTxtPos + 10, iTab - iTxtPos - 10))
                End If
            End If

            aryLS.Add(strData)

        End While
        fIn.Close()

        ' The doubled count is always even, so halving it is exact.
        If gblnForwardOnly = True Then iNofRuns = iNofRuns / 2
        If iNofRuns = 0 Or iNofPos = 0 Then
            GoTo MSGerror
        End If

        ' Only version 5 is parsed; for any other version control falls through to MSGerror and -1
        ' is returned.
        If shtVer = 5 Then
            If iNPoints > 0 Then
                ' Clamps the counts to the declared number of points. With 10 positions, 6 passes
                ' and NumofPoints 45, the runs become Floor(4.5) = 4, giving 40 points. With fewer
                ' points than positions, a single run of NumofPoints positions is read instead.
                If iNofPos > iNPoints Then
                    iNofRuns = 1
                    iNofPos = iNPoints
                ElseIf (iNofPos * iNofRuns) > iNPoints Then
                    iNofRuns = Math.Floor(iNPoints / iNofPos)
                End If
            End If

            ' maxRun is shared with the rest of the module and holds the final, possibly clamped,
            ' number of passes.
            maxRun = iNofRuns

            iMPoints = iNofPos * iNofRuns

            ' Each array is sized iMPoints + 1 so it can be indexed from 1 to iMPoints.
            ReDim iRun(iMPoints), iPos(iMPoints), fTargetValue(iMPoints), fErrorValue(iMPoints)
            For i = 0 To aryLS.Count - 1
                strData = aryLS.Item(i).ToString.Trim
                ' The data block starts on the first line that begins with "Position". Its rows
                ' are consumed by advancing i, so a file that ends too early raises an exception
                ' that reaches the error handler.
                If strData.StartsWith("Position") Then
                    For iRunNr = 1 To iNofRuns
                        For iPosNr = 1 To iNofPos
                            i = i + 1
                            strData = aryLS.Item(i)
                            Dim aryStr() As String = strData.Split(vbTab)
                            ' Odd passes, and every pass when the test is forward-only, are stored
                            ' in file order. Backward passes are stored in reverse, so positions
                            ' rise with the index. For example, with 5 positions, the first row of
                            ' pass 2 goes to index 2*5-1+1 = 10 with position 5.
                            If iRunNr Mod 2 = 1 Then
                                iNPoints = (iRunNr - 1) * iNofPos + iPosNr
                                iPos(iNPoints) = iPosNr
                            ElseIf gblnForwardOnly Then
                                iNPoints = (iRunNr - 1) * iNofPos + iPosNr
                                iPos(iNPoints) = iPosNr
                            Else
                                iNPoints = iRunNr * iNofPos - iPosNr + 1
                                iPos(iNPoints) = iNofPos - iPosNr + 1
                            End If
                            iRun(iNPoints) = iRunNr
                            ' Column 0 holds the target and column 2 the error; column 1 is not
                            ' read.
                            fTargetValue(iNPoints) = String2Double(aryStr(0))
                            fErrorValue(iNPoints) = String2Double(aryStr(2))
                        Next iPosNr
                    Next iRunNr
                    Exit For
                End If
            Next i
            gblnMeasurementRead = True
            FixUnitChoice(0)
            Return 0
        End If

MSGerror:
        If fIn IsNot Nothing Then fIn.Close()
        MsgBox(IniLanguage.GetMessage("DraveRa cannot recognize the format of the measurement file. Please send the measurement file to support@vendor.example for help."))

        Return -1
    End Function

    ''' <summary>
    ''' Returns 0 on success and 1 when the user cancels a unit question or a data row is short or
    ''' non-numeric. Rows already stored before an abort stay in the shared arrays.
    ''' </summary>
    Public Function ReadAsciiE1733A(ByRef fName As String) As Short

        Dim dblCorrectUnit As Double
        Dim strMemory, c As String
        Dim i As Short
        Dim p As Short
        Dim strArr() As String
        Dim j As Short
        Dim strMUnit, strMyUnit, strErrorHead, strMNan, strMum As String
        Dim strInch, strThou, strUinch As String
        Dim strHead(3) As String
        Dim filNr As Short
        Dim results As Short
        Dim poiNr As Integer
        Dim lookRun(), lookPos() As Short
        Dim lookTar(), lookEr() As Double
        Dim xx As Integer
        Dim shtCount As Short
        Dim L As Integer
        gblnForwardOnly = False

        ' The default return value is 1, so every GoTo complete before the last assignment reports
        ' failure.
        ReadAsciiE1733A = 1

        ReDim iRun(0)
        ReDim iPos(0)
        ReDim fTargetValue(0)
        ReDim fErrorValue(0)

        'Position units for E1733A or Virtek
        strMUnit = IniLanguage.GetMessage("Position Units")
        ' The headings and unit names are localized through IniLanguage, so which lines are
        ' recognised depends on the loaded language texts.
        strErrorHead = IniLanguage.GetMessage("Error Units")
        strMNan = IniLanguage.GetMessage(UNIT_MM)
        strMum = IniLanguage.GetMessage("um")
        strMyUnit = IniLanguage.GetMessage("nm")
        strInch = IniLanguage.GetMessage(UNIT_INCH)
        strThou = IniLanguage.GetMessage("thou")
        strUinch = IniLanguage.GetMessage("uin")

        strHead = New String() {IniLanguage.GetMessage("Run"), IniLanguage.GetMessage("Pos"), IniLanguage.GetMessage("Target")}

        shtCount = 0

        ' The file is read one character at a time and a line ends at LF. A CR stays in strMemory
        ' but is removed by the later Trim.
        filNr = FreeFile()
        FileOpen(filNr, fName, OpenMode.Input)
        'Input text to array (row by row)
        While Not EOF(filNr)
            c = InputString(filNr, 1)
            If c <> Chr(10) Then
                strMemory = strMemory & c
            Else
                strMemory = strMemory & c
                ' A blank line is skipped.
                If strMemory.Trim() <> "" Then
                    shtCount = shtCount + 1
                    '<<<Position units>>>
                    If InStr(strMemory, strMUnit) > 0 Then
                        results = -1
                        If InStr(1, strMemory, strMNan, vbTextCompare) > 0 Then
                            results = 0
                        End If

                        If InStr(1, strMemory, strInch, vbTextCompare) > 0 Then _
                                results = 1

                        If results = -1 Then
                            If AskBox(1001) = 0 Then
                                FileClose(filNr)
                                GoTo complete
                            End If
                            results = 1
                        End If
                        '<<<error units>>>
                    ElseIf InStr(strMemory, strErrorHead) > 0 Then
                        ' Sets the factor that converts errors into the position unit. For
                        ' example, with mm positions an error of 2500 nm is divided by 1000000 to
                        ' give 0.0025. When several unit names match the line, the last test that
                        ' matches wins.
                        If results = 0 Then
                            If InStr(1, strMemory, strMNan, vbTextCompare) _
                               > 0 Then dblCorrectUnit = 1
                            If InStr(1, strMemory, strMum, vbTextCompare) _
                               > 0 Then dblCorrectUnit = 1000
                            If InStr(1, strMemory, strMyUnit, vbTextCompare) _
                               > 0 Then dblCorrectUnit = 1000000
                        ElseIf results = 1 Then
                            If InStr(1, strMemory, strInch, vbTextCompare) _
                               > 0 Then dblCorrectUnit = 1
                            If InStr(1, strMemory, strThou, vbTextCompare) _
                               > 0 Then dblCorrectUnit = 1000
                            If InStr(1, strMemory, strUinch, vbTextCompare) _
                               > 0 Then dblCorrectUnit = 1000000
                        End If
                        ' If no error unit was recognised the user is asked; answering 0 aborts,
                        ' otherwise the errors are taken as already being in the position unit.
                        If dblCorrectUnit = 0 Then
                            If AskBox(1002) = 0 Then
                                FileClose(filNr)
                                GoTo complete
                            End If
                            dblCorrectUnit = 1
                        End If
                        '<<< points >>
                    ElseIf InStr(strMemory, strHead(0)) > 0 And _
                        InStr(strMemory, strHead(1)) > 0 And _
                        InStr(strMemory, strHead(2)) > 0 Then
                        ' p is 0 until this header row has been seen, so any rows that come before
                        ' it are ignored by the p <> 0 check below.
                        p = -1
                        ' Without an error units line, errors are in the position unit.
                        If dblCorrectUnit = 0 Then dblCorrectUnit = 1
                    Else
                        If p <> 0 Then
                            ' Splits the row into strArr(1), strArr(2) and so on at runs of tabs
                            ' and spaces. A "*" that follows blanks is skipped and does not start
                            ' a new field, so a standalone asterisk marker is dropped.
                            j = 1
                            ReDim strArr(j)
                            strMemory = Trim(strMemory)

                            For i = 1 To Len(strMemory)
                                'Read value by value
                                c = Mid(strMemory, i, 1)
                                If c = vbTab Or c = " " Then
                                    'Jump over unneccessary tabs and spaces
                                    Do While c = vbTab Or c = " "
                                        i = i + 1
                                        If i > Len(strMemory) Then GoTo Hyppy
                                        c = Mid(strMemory, i, 1)
                                    Loop
                                    ' Stepping i back makes the For loop's Next land on the first
                                    ' non-blank character, which then starts the new field.
                                    If c = "*" Then GoTo Nan Else i = i - 1
                                    j = j + 1
                                    ReDim Preserve strArr(j)
                                Else
                                    strArr(j) = strArr(j) & c
                                End If
Nan:                        Next i
Hyppy:
                        'End of the line

                            If UBound(strArr) < 4 Then
                                ' A row with fewer than four fields ends the whole read as a
                                ' failure rather than just skipping that row.
                                FileClose(filNr)
                                GoTo complete
                            End If
                            ' If Number =Char(44)  check if the file is written for German etc. in that case
                            'change that to point
                            strArr(3) = chkDecimalSep(strArr(3))
                            strArr(4) = chkDecimalSep(strArr(4))
                            ' Fields 1 to 4 are run, position, target and error, and all four must
                            ' be numeric; any extra fields are ignored.
                            For i = 1 To 4
                                If Not IsNumeric(strArr(i)) Then
                                    FileClose(filNr)
                                    GoTo complete
                                End If
                            Next i
                            ' The arrays grow by one element per row, so the first data row lands
                            ' at index 1 and slot 0 stays unused.
                            i = UBound(iRun) + 1
                            ReDim Preserve iRun(i), iPos(i), fTargetValue(i), fErrorValue(i)
                            iRun(i) = CShort(strArr(1))
                            iPos(i) = CShort(strArr(2))
                            fTargetValue(i) = String2Double(strArr(3))
                            fErrorValue(i) = String2Double(strArr(4)) / dblCorrectUnit
                        End If
                    End If
                End If
                strMemory = ""
            End If
        End While

        FileClose(filNr)

        ' Fewer than two rows are treated as a failure.
        If UBound(iRun) < 2 Then GoTo complete
        ' Equal run numbers on the first two rows mean the data is already grouped by run.
        ' Otherwise each position is listed once per run and the data is transposed.
        If iRun(1) = iRun(2) Then GoTo AllGood
        lookRun = CType(iRun.Clone, Short())
        lookPos = CType(iPos.Clone, Short())
        lookTar = CType(fTargetValue.Clone, Double())
        lookEr = CType(fErrorValue.Clone, Double())
        ' The transpose relies on the last row carrying the highest run number and on every run
        ' having the same number of rows. For example, with 2 runs and 6 rows, L = 3, and source
        ' rows 1,3,5 and 2,4,6 move to destination rows 1,2,3 and 4,5,6.
        xx = iRun(iRun.Length - 1)
        L = (iRun.Length - 1) / xx
        For i = 1 To xx
            For poiNr = 1 To L
                iRun((i - 1) * L + poiNr) = lookRun((poiNr - 1) * xx + i)
                iPos((i - 1) * L + poiNr) = lookPos((poiNr - 1) * xx + i)
                fTargetValue((i - 1) * L + poiNr) = lookTar((poiNr - 1) * xx + i)
                fErrorValue((i - 1) * L + poiNr) = lookEr((poiNr - 1) * xx + i)
            Next poiNr
        Next i
AllGood:

        gblnMeasurementRead = True
        ' results is 1 only for inch; it stays 0 for mm and also when no position-units line was
        ' present.
        If results = 1 Then
            gblnMeasurementIsInch = True
        Else
            gblnMeasurementIsInch = False
        End If

        FixUnitChoice(results)

        ReadAsciiE1733A = 0

' Both the success path and every abort end here; the return value set earlier tells them apart.
complete:
    End Function

#End Region

End Module
