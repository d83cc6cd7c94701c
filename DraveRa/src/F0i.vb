' Turns a table of measured positions (fM1) and errors (fE1) into a Fanuc 0i pitch error
' compensation program shown in txtComp, and reads compensation values and axis parameters back
' from Fanuc-style program files. ReadParameterFileF0i fills F0iParams records and
' ReadCompensationFileF0i fills a per-point step array; both use ReadFanuc0iParameter to take the
' R value for one axis from a line. When chkUseParFanuc is checked, CompParF0i adds the
' compensation held in F0iComp and F0iPar back onto the measured errors, so those two arrays must
' hold the current machine values before that call. CompParF0i takes its settings from frmMain and
' the INI file and writes its counts back to frmMain labels.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Module F0i
	
	''' <summary>
	''' Stored compensation steps indexed by point number 0 to 1023; the size matches the 1023 limit
	''' in CompParF0i and the N10000+x to slot x mapping in ReadCompensationFileF0i.
	''' </summary>
	Public F0iComp(1023) As Short
	
    ''' <summary>
    ''' One axis as read from a parameter file: sngMUnit and sngDMUnit are lengths, sngInterval is
    ''' the point spacing already multiplied by sngMUnit, and the point numbers index the stored
    ''' table.
    ''' </summary>
    Public Structure F0iParams
        Dim strAxisUnit As String
        Dim sngMUnit As Single 'mm or inch
        Dim sngDMUnit As Single 'DM Unit
        Dim shtStartPointNr As Short
        Dim shtStopPointNr As Short
        Dim shtRefPointNr As Short
        Dim shtMagnifier As Short 'Hier setzt man die änderung der Compensation ein 1 reicht meistens
        Dim sngInterval As Single
        Dim shtBacklashFeed As Short
        Dim shtBacklashRapid As Short
    End Structure
    ''' <summary>
    ''' Four axis records; CompParF0i uses the record at Fanuc axis number minus one, so only axes 1
    ''' to 4 have one.
    ''' </summary>
    Public F0iPar(3) As F0iParams
	
	Public Sub CompParF0i()
		
		Dim sshtCompensation() As Short 'Array contains error compensation status
        Dim shtSign As Short 'Sign reversal
        Dim lngError(0) As Single 'Error in machine units
		Dim sngInterval As Single 'interval of compensating points
		Dim CompValue As Single 'Value of measured error
		Dim lngComp As Single 'Compensation in machine units
        Dim shtAxisNr As Short 'Fanuc Axis Nr.1-32
        Dim shtAxisIndex As Short 'Index of the axis in F0iPar
        Dim shtStartNr As Short 'Start point of the existing compensation
        Dim shtStopNr As Short 'Stop point of the existing compensation
        Dim shtBacklash As Short 'Backlash in detection units
        Dim shtStep As Short 'Compensation step
		
		Dim sngAxisDMUnit As Single
		Dim sngAxisUnit As Single 'AxisUnit
		Dim shtMagnifier As Short 'Magnifier
		Dim sngActualCompInterval As Single 'nearest multiple compensation interval value
		Dim shtMaxPitchCompNr As Short
		Dim shtMaxChange As Short
		
		Dim shtPitchCompNr As Short 'Number of Compensation Pints
		Dim shtZeroRefNr As Short 'Compensation Point for Zero Return
		Dim shtOffsetCompPoint As Short 'Offset of the compensation points
        Dim i As Short, n As Short, k As Short 'Loop
		
		'IniParameter für die Razwischenspeicherung
		Dim strHeading As String 'Text Annahme
		Dim strFooter As String 'Footer
		Dim strStop As String 'Programm Stop
		Dim strLineStop As String 'Leader String
		Dim ShtNumComp As Short
        Dim blnSetupPar As Boolean 'default True

        shtPitchCompNr = 0
        shtZeroRefNr = 0
        shtMaxPitchCompNr = 0
        'Auswahl des 0i Compensations Parameters
        shtAxisNr = CShort(frmMain.DefInstance.cmbFanucAx.Text)
        'Auswahl des Parameters aus der Datei
        sngInterval = CSng(frmMain.DefInstance.txtIntervalFanuc.Text)
        ' The offset shifts every point number written below; sngInterval must be in the same
        ' length unit as fM1, because it divides differences of fM1.
        shtOffsetCompPoint = CShort(frmMain.DefInstance.txtOffSetFanuc.Text)
        shtMagnifier = CShort(frmMain.DefInstance.txtMagFanuc.Text)
        sngAxisUnit = CSng(frmMain.DefInstance.txtUnitFanuc.Text)
        sngAxisDMUnit = CSng(frmMain.DefInstance.txtDUnitFanuc.Text)
        ' The detection unit is entered relative to the axis unit, so the product is a length;
        ' with unit 0.001, DUnit 1 and magnifier 1 each output step stands for 0.001.
        sngAxisDMUnit = sngAxisDMUnit * sngAxisUnit
        sngActualCompInterval = shtMagnifier * sngAxisDMUnit

		shtSign = -1
		shtPitchCompNr = 0
        ' Sample index nearest the reference position; Convert.ToInt16 rounds halves to even,
        ' while the last index below truncates. Example: fM1 from 0 to 100, reference at 50,
        ' interval 10 gives 5 here and 10 below.
        shtZeroRefNr = Convert.ToInt16((fM1(iRefPoint) - fM1(1)) / sngInterval)
        shtMaxPitchCompNr = CShort(VB.Int((fM1(UBound(fM1)) - fM1(1)) / sngInterval))
		
		'Parameter des INI Files vom Formatkonverter einlesen
		'Header und Footer ausgeben
        strHeading = getIni("Fanuc 0i", "Header", "%", IniFilename)
        strFooter = getIni("Fanuc 0i", "Footer", "%", IniFilename)
        strStop = getIni("Fanuc 0i", "ProgramEnd", "", IniFilename)
        strLineStop = getIni("Fanuc 0i", "LineStop", "", IniFilename)
        'Setup Parameter aufrufen
        blnSetupPar = CBool(getIni("Fanuc 0i", "SetupParameters", "1", IniFilename))
        ' An INI value equal to "error" falls back to the default; the ProgramEnd text is only
        ' written when it is not empty.
        If strHeading = "error" Then strHeading = "%"
        If strFooter = "error" Then strFooter = "%"
        If strLineStop = "error" Then strLineStop = ""

        'Werte in das Array einsetzen
        k = 0
        ' Resamples the errors at steps of sngInterval from the first position: for each sample
        ' the first position at or past it is found and the error is interpolated linearly from
        ' the previous point. fM1 must ascend from index 1. Example: fM1 = 0,10,20, fE1 = 0,2,4,
        ' interval 5 gives 0,1,2,3,4 in lngError(1..5); slot 0 stays unused.
        CompValue = fM1(1)
        Do
            For i = 2 To UBound(fM1)
                If fM1(i) >= CompValue Then
                    k += 1
                    ReDim Preserve lngError(k)
                    lngError(k) = (CompValue - fM1(i - 1)) / (fM1(i) - fM1(i - 1)) * (fE1(i) - fE1(i - 1)) + fE1(i - 1)
                    Exit For
                End If
            Next i
            CompValue += sngInterval
        Loop Until CompValue > fM1(UBound(fM1))
        ' Backlash starts as the negated global value in length units and is rounded to detection
        ' units only after the optional stored feed backlash is added.
        lngComp = -gsngBacklash
        'FeedrateParameter
        If frmMain.DefInstance.chkUseParFanuc.CheckState Then
            ' Adds the stored table's cumulative value, with the same sign reversal used for
            ' output, to each sample so the new steps account for what the stored steps already
            ' apply.
            shtAxisIndex = shtAxisNr - 1
            shtStartNr = F0iPar(shtAxisIndex).shtStartPointNr
            shtStopNr = F0iPar(shtAxisIndex).shtStopPointNr

            For i = 1 To UBound(lngError)
                'Kumulative Fehler aufsummieren
                ShtNumComp = 0
                ' Sums stored steps from the start point until the stored position relative to its
                ' reference, (k+1-refPoint)×stored interval, reaches the sample's position
                ' (i-shtZeroRefNr)×sngInterval.
                For k = shtStartNr To shtStopNr
                    ShtNumComp = CShort(ShtNumComp + Val(CStr(F0iComp(k))))
                    If (k + 1 - F0iPar(shtAxisIndex).shtRefPointNr) * F0iPar(shtAxisIndex).sngInterval >= (i - shtZeroRefNr) * sngInterval Then
                        Exit For
                    End If
                Next k
                ' Steps become length through stored DM unit and magnifier: sum 3, DM unit 0.001,
                ' magnifier 1 and sign -1 lower the error by 0.003.
                lngError(i) = lngError(i) + (shtSign * ShtNumComp) * F0iPar(shtAxisIndex).sngDMUnit * F0iPar(shtAxisIndex).shtMagnifier
            Next i
            lngComp = lngComp + F0iPar(shtAxisIndex).shtBacklashFeed * F0iPar(shtAxisIndex).sngDMUnit 'Backlash in DM 
        End If
        ' When the reference falls on the last sample the end point moves one further, so the end
        ' number written for 3622 is larger than the reference number for 3620.
        If shtZeroRefNr = shtMaxPitchCompNr Then shtMaxPitchCompNr += 1
        ReDim sshtCompensation(shtMaxPitchCompNr)
        ' Steps are incremental: CompValue tracks the length already covered, so each step is the
        ' rounded remainder and rounding errors do not pile up; the first step is 0 because
        ' CompValue starts at lngError(1). Example with a 0.001 unit and errors 0, 0.0023, 0.0041:
        ' steps 0, 2 (CompValue 0.002) and 2 (Int(2.1+0.5)), stored as 0, -2, -2.
        CompValue = lngError(1)
        k = shtPitchCompNr
        For i = 1 To UBound(lngError)
            ' Berechnung der Änderungswerte, gerundet auf das Kompensationsintervall
            shtStep = CShort(VB.Int((lngError(i) - CompValue) / sngActualCompInterval + 0.5))
            CompValue += sngActualCompInterval * shtStep
            sshtCompensation(k) = shtStep * shtSign
            If Math.Abs(shtStep) > shtMaxChange Then shtMaxChange = Math.Abs(shtStep)
            k += 1
            ' Stops once slot shtMaxPitchCompNr is filled; k then holds the number of slots
            ' written, which is shown as the parameter count.
            If k > shtMaxPitchCompNr Then Exit For
        Next i
        'Berechnung des Backlash in Maschineneinheiten
        shtBacklash = CShort(VB.Int(lngComp / sngAxisDMUnit + 0.5))

		' Both limits are checked after computing but before txtComp is written, so an abort
		' leaves the previous program text in place.
		If CShort(shtMaxPitchCompNr + shtOffsetCompPoint) > 1023 Then
            MsgBox(IniLanguage.GetMessage("Maximum number of compensation points exceeded 1023."))
            Exit Sub
        End If
        ' shtMaxChange is the largest step magnitude; any step above 7 aborts, and a larger
        ' magnifier lowers the steps because it enlarges each step's length.
        If shtMaxChange > 7 Then
            MsgBox(IniLanguage.GetMessage("Compensation value over 7"))
            Exit Sub
        End If
        'Ausgabe der Fanuc Programmzeile
        frmMain.DefInstance.txtComp.Text = strHeading

        ' The same backlash value goes to both 1851 and 1852; the lines are left out when
        ' gblnForwardOnly is set or chkBacklash is unchecked.
        If Not gblnForwardOnly And frmMain.DefInstance.chkBacklash.Checked Then 'Rückwärtsverfahren
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N1851 P" & shtAxisNr & " R" & shtBacklash & strLineStop 'Backlash
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N1852 P" & shtAxisNr & " R" & shtBacklash & strLineStop 'Backlash
        End If

        'Parameter
        If blnSetupPar Then
            ' Point numbers are shifted by the form's offset; 3624 gets the interval in axis
            ' units, e.g. 10 / 0.001 = 10000.
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N3620 P" & shtAxisNr & " R" & shtZeroRefNr + shtOffsetCompPoint & strLineStop '(Kennung des referenzpunktes)
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N3621 P" & shtAxisNr & " R" & shtPitchCompNr + shtOffsetCompPoint & strLineStop '(Kennung des Startpunktes)
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N3622 P" & shtAxisNr & " R" & shtMaxPitchCompNr + shtOffsetCompPoint & strLineStop '(Kennung des Endpunktes)
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N3623 P" & shtAxisNr & " R" & shtMagnifier & strLineStop '(Vergrösserungskennung)
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N3624 P" & shtAxisNr & " R" & VB.Int(sngInterval / sngAxisUnit + 0.5) & strLineStop 'Intervall für Punkt(e) der Genauigkeitskompensation
        End If
        For i = shtPitchCompNr To shtMaxPitchCompNr
            ' Each point is written as N(10000 + offset + index) R step, the form
            ' ReadCompensationFileF0i reads back; n counts the non-zero steps and starts at 0 as a
            ' local.
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & i + 10000 + shtOffsetCompPoint & " R" & sshtCompensation(i) & strLineStop
            If sshtCompensation(i) <> 0 Then
                n += 1
            End If
        Next i
        frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & strFooter
        If strStop <> "" Then
            frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & strStop
        End If
        'Werte in das Bediengerät zurückschreiben
        frmMain.DefInstance.lblMPoits.Text = CStr(UBound(fM1))
        frmMain.DefInstance.lblMaxError.Text = VB6.Format(maxError, Sfmt)
        frmMain.DefInstance.lblMinError.Text = VB6.Format(minError, Sfmt)
        frmMain.DefInstance.lblCompInt.Text = VB6.Format(sngInterval, Bfmt)
        frmMain.DefInstance.lblCompPointCnt.Text = CStr(n)
        frmMain.DefInstance.lblParamsCnt.Text = CStr(k)
        'Display Point Range deaktivieren
        frmMain.DefInstance.lblItem(10).Enabled = False
        'Number of Parameters aktivieren
        frmMain.DefInstance.lblItem(13).Enabled = True
        'Display Max Pitch Error deaktivieren
        frmMain.DefInstance.lblMaxChange.Enabled = False
        'Output No. of Params to Machine aktivieren
        frmMain.DefInstance.lblParamsCnt.Enabled = True

    End Sub

    ''' <summary>
    ''' Clears the array, then stores the R value of each line containing "N1" whose five characters
    ''' after the first parse to 10000 up to 10000+UBound, at that number minus 10000. Returns True
    ''' once any point is stored. Any error, such as a line shorter than six characters, a
    ''' non-numeric number or an empty file (the first ReadLine gives Nothing), jumps to the
    ''' handler, which closes the reader, shows a message and returns False.
    ''' </summary>
    Public Function ReadCompensationFileF0i(strFileName As String, ByRef F0iCompensation() As Short) As Boolean
        On Error GoTo ErrOpenOutFile
        Array.Clear(F0iCompensation, 0, F0iCompensation.Length)
        ReadCompensationFileF0i = False
        Dim intCompensationPointNumber As Integer = 0
        Dim objReader As New System.IO.StreamReader(strFileName)
        Dim strFileLine As String = objReader.ReadLine()
        Do
            If strFileLine.IndexOf("N1") <> -1 Then
                ' Expects N and the number at the line start; a parameter line such as "N1851 P1
                ' R5" parses to 1851, below 10000, and is ignored.
                intCompensationPointNumber = Convert.ToInt32(strFileLine.Substring(1, 5), System.Globalization.CultureInfo.InvariantCulture)
                'set minimum und maximum value
                If intCompensationPointNumber >= 10000 And intCompensationPointNumber <= 10000 + UBound(F0iCompensation) Then
                    ' Axis 0 with parameter -1 skips the number check; for a line without P the
                    ' text after R up to ';' is taken.
                    Dim strCompensation As String = ReadFanuc0iParameter(strFileLine, 0, -1)
                    intCompensationPointNumber -= 10000
                    F0iCompensation(intCompensationPointNumber) = Convert.ToInt16(strCompensation, System.Globalization.CultureInfo.InvariantCulture)
                    ReadCompensationFileF0i = True
                End If
            End If
            strFileLine = objReader.ReadLine()
        Loop Until strFileLine Is Nothing
        objReader.Close()
        Exit Function
ErrOpenOutFile:
        If objReader IsNot Nothing Then objReader.Close()
        MsgBox(IniLanguage.GetMessage("Error while reading the file"))
        ReadCompensationFileF0i = False
    End Function

    ''' <summary>
    ''' Clears all axis records and fills them from lines for parameters 1001, 1004, 1820, 1851,
    ''' 1852 and 3620 to 3624, each axis from its P(axis+1) R pair. Line order matters: 1001 sets
    ''' the unit that 1004 consults, and 1004 sets sngMUnit, which 1820 and 3624 multiply by, so
    ''' another order leaves those values unscaled or zero. Returns True once any of these lines is
    ''' met (for 1001 only when a value was found).
    ''' </summary>
    Public Function ReadParameterFileF0i(strFileName As String, ByRef F0iParameters() As F0iParams, ByRef blnMachineIsInch As Boolean) As Boolean
        On Error GoTo ErrOpenOutFile
        Application.DoEvents()
        Array.Clear(F0iParameters, 0, F0iParameters.Length)
        ReadParameterFileF0i = False
        Dim intDMUnit(6) As Integer
        Dim intAxis As Integer
        Dim objReader As New System.IO.StreamReader(strFileName)
        Dim strFileLine As String = objReader.ReadLine()
        Do
            ' IndexOf also matches longer numbers such as N10010; the number check in
            ' ReadFanuc0iParameter returns Nothing for them, so they change no value.
            If strFileLine.IndexOf("N1001") >= 0 Then
                Dim strBufferString As String
                strBufferString = ReadFanuc0iParameter(strFileLine, 0, 1001)
                If strBufferString IsNot Nothing Then
                    ' The eighth character of the value decides the unit for every axis at once.
                    If strBufferString.Substring(7, 1) = "1" Then
                        For intAxis = 0 To UBound(F0iParameters)
                            F0iParameters(intAxis).strAxisUnit = "inch" 'AxisUnit in Inch
                        Next intAxis
                        blnMachineIsInch = True
                    Else
                        For intAxis = 0 To UBound(F0iParameters)
                            F0iParameters(intAxis).strAxisUnit = "mm" 'AxisUnit in mm
                        Next intAxis
                        blnMachineIsInch = False
                    End If
                    ReadParameterFileF0i = True
                End If
            ElseIf strFileLine.IndexOf("N1004") >= 0 Then
                For intAxis = 0 To UBound(F0iParameters)
                    Dim strBufferString As String = ReadFanuc0iParameter(strFileLine, intAxis + 1, 1004)
                    If strBufferString IsNot Nothing Then
                        ' Characters seven and eight select sngMUnit; any other pair leaves it 0.
                        ' On an inch machine "00" gives 0.0001.
                        If strBufferString.Substring(6, 2) = "00" Then
                            F0iParameters(intAxis).sngMUnit = 0.001
                        ElseIf strBufferString.Substring(6, 2) = "01" Then
                            F0iParameters(intAxis).sngMUnit = 0.01
                        ElseIf strBufferString.Substring(6, 2) = "10" Then
                            F0iParameters(intAxis).sngMUnit = 0.0001
                        End If
                        If (F0iParameters(intAxis).strAxisUnit = "inch") Then F0iParameters(intAxis).sngMUnit = F0iParameters(intAxis).sngMUnit * 0.1
                    End If
                Next
                ReadParameterFileF0i = True
            ElseIf strFileLine.IndexOf("N1820") >= 0 Then
                For intAxis = 0 To UBound(F0iParameters)
                    Dim strBufferString As String = ReadFanuc0iParameter(strFileLine, intAxis + 1, 1820)
                    If strBufferString IsNot Nothing Then
                        intDMUnit(intAxis) = Convert.ToInt32(strBufferString, System.Globalization.CultureInfo.InvariantCulture)
                        ' 2 to 96 gives sngMUnit/(v/2): with 0.001, v=2 gives 0.001 and v=4 gives
                        ' 0.0005; 102 to 127 gives sngMUnit×(v-100), so 102 gives 0.002. Other
                        ' values leave sngDMUnit at 0.
                        If intDMUnit(intAxis) > 1 And intDMUnit(intAxis) < 97 Then
                            F0iParameters(intAxis).sngDMUnit = CSng(F0iParameters(intAxis).sngMUnit / (String2Double(CStr(intDMUnit(intAxis))) * 0.5))
                        ElseIf intDMUnit(intAxis) > 101 And intDMUnit(intAxis) < 128 Then
                            F0iParameters(intAxis).sngDMUnit = CSng(F0iParameters(intAxis).sngMUnit / (1 / (String2Double(CStr(intDMUnit(intAxis))) - 100)))
                        End If
                    End If
                Next intAxis
                ReadParameterFileF0i = True
            ElseIf strFileLine.IndexOf("N1851") >= 0 Then
                'Backlash
                For intAxis = 0 To UBound(F0iParameters)
                    Dim strBufferString As String = ReadFanuc0iParameter(strFileLine, intAxis + 1, 1851)
                    If strBufferString IsNot Nothing Then
                        ' Narrowed to Short implicitly under Option Strict Off; a value outside
                        ' the Short range raises an overflow that ends in the handler.
                        F0iParameters(intAxis).shtBacklashFeed = Convert.ToInt32(strBufferString, System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next intAxis
                ReadParameterFileF0i = True
            ElseIf strFileLine.IndexOf("N1852") >= 0 Then
                'Backlash
                For intAxis = 0 To UBound(F0iParameters)
                    Dim strBufferString As String = ReadFanuc0iParameter(strFileLine, intAxis + 1, 1852)
                    If strBufferString IsNot Nothing Then
                        F0iParameters(intAxis).shtBacklashRapid = Convert.ToInt32(strBufferString, System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next intAxis
                ReadParameterFileF0i = True
            ElseIf strFileLine.IndexOf("N3620") >= 0 Then
                'reference point
                For intAxis = 0 To UBound(F0iParameters)
                    Dim strBufferString As String = ReadFanuc0iParameter(strFileLine, intAxis + 1, 3620)
                    If strBufferString IsNot Nothing Then
                        F0iParameters(intAxis).shtRefPointNr = Convert.ToInt16(strBufferString, System.Globalization.CultureInfo.InvariantCulture) 'ReferencePointNr
                    End If
                Next intAxis
                ReadParameterFileF0i = True
            ElseIf strFileLine.IndexOf("N3621") >= 0 Then
                'startpoint
                For intAxis = 0 To UBound(F0iParameters)
                    Dim strBufferString As String = ReadFanuc0iParameter(strFileLine, intAxis + 1, 3621)
                    If strBufferString IsNot Nothing Then
                        F0iParameters(intAxis).shtStartPointNr = Convert.ToInt16(strBufferString, System.Globalization.CultureInfo.InvariantCulture) 'StartPointNr
                    End If
                Next intAxis
                ReadParameterFileF0i = True
            ElseIf strFileLine.IndexOf("N3622") >= 0 Then
                'stoppoint
                For intAxis = 0 To UBound(F0iParameters)
                    Dim strBufferString As String = ReadFanuc0iParameter(strFileLine, intAxis + 1, 3622)
                    If strBufferString IsNot Nothing Then
                        F0iParameters(intAxis).shtStopPointNr = Convert.ToInt16(strBufferString, System.Globalization.CultureInfo.InvariantCulture) 'StopPointNr
                    End If
                Next intAxis
                ReadParameterFileF0i = True
            ElseIf strFileLine.IndexOf("N3623") >= 0 Then
                'magnifier
                For intAxis = 0 To UBound(F0iParameters)
                    Dim strBufferString As String = ReadFanuc0iParameter(strFileLine, intAxis + 1, 3623)
                    If strBufferString IsNot Nothing Then
                        F0iParameters(intAxis).shtMagnifier = Convert.ToInt16(strBufferString, System.Globalization.CultureInfo.InvariantCulture) 'Magnifier
                    End If
                Next intAxis
                ReadParameterFileF0i = True
            ElseIf strFileLine.IndexOf("N3624") >= 0 Then
                For intAxis = 0 To UBound(F0iParameters)
                    Dim strBufferString As String = ReadFanuc0iParameter(strFileLine, intAxis + 1, 3624)
                    If strBufferString IsNot Nothing Then
                        ' Converts the interval from machine units to length, e.g. 10000 × 0.001 =
                        ' 10.
                        F0iParameters(intAxis).sngInterval = CSng(String2Double(strBufferString) * F0iParameters(intAxis).sngMUnit) 'Interval
                    End If
                Next intAxis
                ReadParameterFileF0i = True
            End If
            strFileLine = objReader.ReadLine()
        Loop Until strFileLine Is Nothing
        objReader.Close()
        Exit Function

ErrOpenOutFile:
        If objReader IsNot Nothing Then objReader.Close()
        MsgBox(IniLanguage.GetMessage("Error while reading the parameter file"))
        ReadParameterFileF0i = False
    End Function

    ''' <summary>
    ''' Returns the trimmed text of one R value, or Nothing when the number or the axis's P does not
    ''' match. With intParameter above 0 the number after the first N is compared through Val, which
    ''' skips blanks and stops at the first other non-digit, so "N1851 P1 R5" gives 1851.
    ''' </summary>
    Public Function ReadFanuc0iParameter(strParameterLine As String, intAxis As Integer, Optional intParameter As Integer = -1) As String
        'returns the value of the Fanuc 0i Parameter if paramnumbers + handalnumbers fit
        Dim intStartCharacter As Integer
        Dim intAxisCharacter As Integer
        ReadFanuc0iParameter = Nothing
        'check paramnummer
        If intParameter > 0 Then
            Dim intIndexOfN As Integer = strParameterLine.IndexOf("N")
            If intParameter <> Val(strParameterLine.Substring(intIndexOfN + 1)) Then
                'wrong parameter
                Exit Function
            End If
        End If
        'check handlenumber
        intStartCharacter = strParameterLine.IndexOf("P")
        ' A P at index 0 counts as no P. Otherwise the value runs from the R after "P"+axis to the
        ' next P, else to ';' or line end. Example: "N1851 P1 R5 P2 R7;" gives "5" for axis 1 and
        ' "7" for axis 2.
        If intStartCharacter > 0 Then
            intAxisCharacter = strParameterLine.IndexOf("P" & intAxis.ToString(System.Globalization.CultureInfo.InvariantCulture))
            If intAxisCharacter <> -1 Then
                Dim intIndexOfR As Integer = strParameterLine.IndexOf("R", intAxisCharacter + 1)
                Dim intIndexOfP As Integer = strParameterLine.IndexOf("P", intIndexOfR)
                If intIndexOfP = -1 Then
                    Dim intCommentEndIndex As Integer = strParameterLine.IndexOf(";", intIndexOfR)
                    If intCommentEndIndex = -1 Then
                        ReadFanuc0iParameter = strParameterLine.Substring(intIndexOfR + 1).Trim()
                    Else
                        ReadFanuc0iParameter = strParameterLine.Substring(intIndexOfR + 1, intCommentEndIndex - intIndexOfR - 1).Trim()
                    End If
                Else
                    ReadFanuc0iParameter = strParameterLine.Substring(intIndexOfR + 1, intIndexOfP - intIndexOfR - 1).Trim()
                End If
            End If
        Else
            ' Without P the axis is ignored and the first R's value up to ';' is returned, which
            ' is the form of the compensation point lines.
            Dim intIndexOfR As Integer = strParameterLine.IndexOf("R")
            If intIndexOfR > -1 Then
                Dim intCommentEndIndex As Integer = strParameterLine.IndexOf(";", intIndexOfR)
                If intCommentEndIndex = -1 Then
                    ReadFanuc0iParameter = strParameterLine.Substring(intIndexOfR + 1).Trim()
                Else
                    ReadFanuc0iParameter = strParameterLine.Substring(intIndexOfR + 1, intCommentEndIndex - intIndexOfR - 1).Trim()
                End If
            End If
        End If
    End Function
End Module
