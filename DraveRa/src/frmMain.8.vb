Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a parameter file for the model chosen in cmbH2Model and stores each line, starting at
    ''' index 1, in gstrNDParam. It returns True once a valid "*" block has been read, and clears
    ''' the array and label on failure.
    ''' </summary>
    Private Function ReadFileH2xx(ByRef blnMachineIsInch As Boolean) As Boolean
        On Error GoTo ErrorHandlerResume

        Dim strFname As String
        Dim hFCompFile As Short
        Dim iline As Short
        Dim strString As String
        Dim strSubString As String
        Dim strModel As String
        Dim intlastpos As Integer
        Dim strInifilapath As String


        Select Case Strings.Left(cmbH2Model.Text, 8)
            Case "ND-221 B"
                CMDialog1.DialogTitle = IniLanguage.GetMessage("Select Heidenhain ND221B parameter file to open")
            Case "ND-231 B"
                CMDialog1.DialogTitle = IniLanguage.GetMessage("Select Heidenhain ND231B parameter file to open")
            Case "ND-281 B"
                CMDialog1.DialogTitle = IniLanguage.GetMessage("Select Heidenhain ND281B parameter file to open")

        End Select
        CMDialog1.CancelError = True
        'UPGRADE_WARNING: S·t CommonDialog Flags-Eigenschaft wurde auf ein nicht unterstütztes Datentypmitglied aktualisiert "[Flags]"
        CMDialog1.Flags = &H1004 ' cdlOFNFileMustExist + cdlOFNHideReadOnly
        CMDialog1.DefaultExt = "*.txt"
        CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("All") & " (*.*)|*.*"
        CMDialog1.FilterIndex = 1
        CMDialog1.FileName = ""
        strInifilapath = getIni("Heidenhain ND 2xx B", "InitDir", "C:\", IniFilename)
        'UPGRADE_WARNING: Das Standardeigenschaft seines System.Windows.Forms.FileDialog-Objekts wurde in FileName aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        CMDialog1.InitDir = strInifilapath
        CMDialog1.Action = 1
        ' Keeps the folder including the trailing backslash, so the next dialog opens there. With
        ' no backslash, LastIndexOfAny gives -1 and an empty path is stored.
        intlastpos = CMDialog1.FileName.LastIndexOfAny("\")
        strInifilapath = CMDialog1.FileName.Substring(0, intlastpos + 1)
        WriteIni("Heidenhain ND 2xx B", "InitDir", strInifilapath, IniFilename)

        'nome del file di compensazione scelto dall'utente
        strFname = CMDialog1.FileName
        For iline = 1 To 300
            gstrNDParam(iline) = ""
        Next iline
        lblH2ParamFile.Text = CMDialog1.FileTitle
        ' Lets the label repaint before the file read blocks the form.
        System.Windows.Forms.Application.DoEvents()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        iline = 1
        hFCompFile = FreeFile()
        FileOpen(hFCompFile, strFname, OpenMode.Input)

        ' legge le righe finche non trova la tabella di compensazione che gli serve
        strString = LineInput(hFCompFile)
        gstrNDParam(iline) = strString
        strString = Trim(strString)
        iline = iline + 1
        Do While EOF(hFCompFile) = False
            ' A "*" line opens a block: the next line must start with the same 8 characters as the
            ' model combo, and every following line must start with "P" until the next "*".
            If strString = "*" Then
                strString = LineInput(hFCompFile)
                gstrNDParam(iline) = strString
                iline = iline + 1
                strString = Trim(strString)
                strModel = Strings.Left(strString, 8)
                If Strings.Left(cmbH2Model.Text, 8) <> strModel Then
                    MsgBox(IniLanguage.GetMessage("Error in parameter file!"), MsgBoxStyle.Critical)
                    GoTo ErrHandler
                End If

                If EOF(hFCompFile) = True Then GoTo ErrHandler
                strString = LineInput(hFCompFile)
                gstrNDParam(iline) = strString
                iline = iline + 1
                strString = Trim(strString)
                Do Until strString = "*"
                    strSubString = Strings.Left(strString, 1)
                    If strSubString <> "P" Then
                        MsgBox(IniLanguage.GetMessage("Error in parameter file!"), MsgBoxStyle.Critical)
                        GoTo ErrHandler
                    End If
                    If EOF(hFCompFile) = True Then
                        MsgBox(IniLanguage.GetMessage("Error in parameter file!"), MsgBoxStyle.Critical)
                        GoTo ErrHandler
                    End If
                    strString = LineInput(hFCompFile)
                    gstrNDParam(iline) = strString
                    iline = iline + 1
                Loop
                ' The result is set once the first complete "*" block has been read, so a failure
                ' in a later block leaves it True and the lines are not cleared. If no block is
                ' found it stays False and everything is wiped.
                ReadFileH2xx = True
            End If
            If EOF(hFCompFile) = True Then Exit Do
            strString = LineInput(hFCompFile)
            gstrNDParam(iline) = strString
            iline = iline + 1
        Loop
        ' The unit is only set when the whole file has been read; every early GoTo leaves
        ' blnMachineIsInch unchanged.
        blnMachineIsInch = NDUnitIsInch(gstrNDParam)
ErrHandler:
        ' Runs on every exit path, including errors, so the file number is always released.
        FileClose(hFCompFile)
        If ReadFileH2xx = False Then
            For iline = 1 To 300
                gstrNDParam(iline) = ""
            Next iline
            lblH2ParamFile.Text = ""
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Function

ErrorHandlerResume:
        ' 32755 is the Common Dialog cancel error raised because CancelError is True. It is
        ' passed on to the caller, which leaves the label and parameter lines as they were.
        If Err.Number = 32755 Then Err.Raise(Err.Number)
        ShowError()
        lblH2ParamFile.Text = ""
        Resume ErrHandler

    End Function

    ''' <summary>
    ''' Reports whether the P01 line in the loaded parameter lines selects inch.
    ''' </summary>
    Private Function NDUnitIsInch(ByRef strNDParameters() As String) As Boolean
        Dim intParIndex As Integer
        Dim strParam As String

        For intParIndex = 1 To 10
            ' Look for the first MaP parameter P01 and check which unit is set (inch = 1 or mm = 0)
            strParam = strNDParameters(intParIndex).Trim
            ' Only the first 10 stored lines are scanned. Length > 3 keeps the Substring calls in
            ' range. A last character of "0" means mm; anything else means inch. If no P01 line is
            ' found, the result is False (mm).
            If strParam.Length > 3 AndAlso strParam.Substring(0, 3) = "P01" Then
                If strParam.Substring(strParam.Length - 1, 1) = "0" Then
                    Return False
                Else
                    Return True
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Same block parsing as ReadFileH2xx, but it checks only 6 model characters and reads the
    ''' already chosen fName. The label shows the FileTitle from the dialog's last use.
    ''' </summary>
    Private Function ReadFileH7xx(ByVal fName As String, ByRef blnMachineIsInch As Boolean) As Boolean
        On Error GoTo ErrorHandlerResume

        'nome del file di compensazione scelto dall'utente
        lblH7ParamFile.Text = CMDialog1.FileTitle
        lblH7ParamFile.Tag = fName
        System.Windows.Forms.Application.DoEvents()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        'cleare the global array where the ascii file is loaded
        Dim iline, hFCompFile As Short
        Dim strSubString, strString As String
        Dim strModel As String

        For iline = 1 To 300
            gstrNDParam(iline) = ""
        Next iline
        ' legge le righe finche non trova la tabella che gli serve
        iline = 1
        hFCompFile = FreeFile()
        FileOpen(hFCompFile, fName, OpenMode.Input)
        ' legge le righe finche non trova la tabella di compensazione che gli serve
        strString = LineInput(hFCompFile)
        gstrNDParam(iline) = strString
        strString = Trim(strString)
        iline = iline + 1
        Do While EOF(hFCompFile) = False
            If strString = "*" Then
                strString = LineInput(hFCompFile)
                gstrNDParam(iline) = strString
                iline = iline + 1
                strString = Trim(strString)
                strModel = Strings.Left(strString, 6)
                If Strings.Left(cmbH7Model.Text, 6) <> strModel Then
                    MsgBox(IniLanguage.GetMessage("Error in parameter file!"), MsgBoxStyle.Critical)
                    GoTo ErrHandler
                End If

                If EOF(hFCompFile) = True Then GoTo ErrHandler
                strString = LineInput(hFCompFile)
                gstrNDParam(iline) = strString
                iline = iline + 1
                strString = Trim(strString)
                Do Until strString = "*"
                    strSubString = Strings.Left(strString, 1)
                    If strSubString <> "P" Then
                        MsgBox(IniLanguage.GetMessage("Error in parameter file!"), MsgBoxStyle.Critical)
                        GoTo ErrHandler
                    End If
                    If EOF(hFCompFile) = True Then
                        MsgBox(IniLanguage.GetMessage("Error in parameter file!"), MsgBoxStyle.Critical)
                        GoTo ErrHandler
                    End If
                    strString = LineInput(hFCompFile)
                    gstrNDParam(iline) = strString
                    iline = iline + 1
                Loop
                ReadFileH7xx = True
            End If
            If EOF(hFCompFile) = True Then Exit Do
            strString = LineInput(hFCompFile)
            gstrNDParam(iline) = strString
            iline = iline + 1
        Loop
        blnMachineIsInch = NDUnitIsInch(gstrNDParam)
ErrHandler:
        FileClose(hFCompFile)
        If ReadFileH7xx = False Then
            For iline = 1 To 300
                gstrNDParam(iline) = ""
            Next iline
            lblH7ParamFile.Text = ""
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Function

ErrorHandlerResume:
        ' 32755 is treated as success, so ReadFileH7xx returns True and the parameter lines are
        ' kept.
        If Err.Number = 32755 Then
            ReadFileH7xx = True
            Resume ErrHandler
        End If
        ShowError()
        lblH7ParamFile.Text = ""
        Resume ErrHandler

    End Function


    Private Function ReadH7CompFile(ByRef strCompFileName As String, ByRef blnMachineIsInch As Boolean) As Boolean
        On Error GoTo ErrorHandlerResume
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim blnCorrectFileFormat As Boolean
        Dim sngInterval, dblDistance As Double
        Dim strFname, strString, strSubString As String
        Dim hFCompFile, ipt, axis, intTargetAxis, index As Short
        Dim nullCount, itemCnt, i, j As Short
        'reading the first line of the file
        strFname = strCompFileName
        hFCompFile = FreeFile()
        FileOpen(hFCompFile, strFname, OpenMode.Input)
        'identifying the correct file format
        strString = LineInput(hFCompFile)
        strString = LineInput(hFCompFile)
        strString = Trim(strString)
        strSubString = Strings.Left(strString, 6)
        If (strSubString <> "ND-720") And (strSubString <> "ND-760") Then
            MsgBox(IniLanguage.GetMessage("Model not recognized!"), MsgBoxStyle.Critical)
            GoTo ErrHandler
        End If
        'controll of the Model setting
        If Strings.Left(cmbH7Model.Text, 6) <> strSubString Then
            If MsgBox(IniLanguage.GetMessage("Model not compatible with current setting. Do you want to change model Setting accordingly?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then GoTo ErrHandler
            cmbH7Model.Text = strSubString
        End If
        'controlling the file write setting (Inch or metric)
        strSubString = Mid(strString, 15, 2)
        ' "IN" in columns 15-16 marks an inch file. Datum and points are then multiplied by 25.4
        ' to store mm, for example 1.5 inch gives 38.1 mm.
        If strSubString = "IN" Then
            blnCorrectFileFormat = True
            blnMachineIsInch = True
        Else
            blnCorrectFileFormat = False
            blnMachineIsInch = False
        End If
        'controllo dell'asse (su cui lavora il compensatore deve essere lo stesso del file)
        strString = LineInput(hFCompFile)
        strSubString = Mid(strString, 22, 1)
        ' The digit in column 22 is compared with SelectedIndex, so the combo's item order must
        ' match the axis numbers in the file. A non-digit raises a conversion error, which is
        ' shown, and the table is cleared.
        axis = CShort(strSubString)
        If axis <> cmbH7Axis.SelectedIndex Then
            If MsgBox(IniLanguage.GetMessage("Axis not compatible with current setting. Do you want to change the Axis Setting accordingly?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then GoTo ErrHandler
            'UPGRADE_WARNING: La propriet‡ cmbH7Axis.ListIndex aveva il nuovo valore'axis'. Fare clic qui per ottenere ulteriori informazioni.
            cmbH7Axis.SelectedIndex = axis
            'UPGRADE_WARNING: La propriet‡ cmdH7CompFile.Value aveva il nuovo valore'cmbH7Axis.Text'. Fare clic qui per ottenere ulteriori informazioni.
            cmdH7CompFile.Tag = cmbH7Axis.Text
        End If
        'UPGRADE_WARNING: La propriet‡ H7Table.Axis aveva il nuovo valore'axis'. Fare clic qui per ottenere ulteriori informazioni.
        H7Table.Axis = axis
        strString = LineInput(hFCompFile)
        strSubString = Mid(strString, 22, 1)
        intTargetAxis = CShort(strSubString)
        If intTargetAxis <> cmbH7Axis.SelectedIndex Then
            MsgBox(IniLanguage.GetMessage("The target axis is not the error source axis, compensation not possible!"))
            GoTo ErrHandler
        End If
        'lettura del passo tra i punti
        strString = LineInput(hFCompFile)
        strSubString = Mid(strString, 21, 2)
        'UPGRADE_WARNING: La propriet‡ H7Table.Dist aveva il nuovo valore'strSubString'. Fare clic qui per ottenere ulteriori informazioni.
        H7Table.Dist = CShort(strSubString)

        ' The list is rebuilt with a single entry when it is empty, or holds one entry and Dist is
        ' above 0. Otherwise entries are added so that Dist falls inside the listed range.
        If (cmbH7Interval.Items.Count = 0) Or (cmbH7Interval.Items.Count = 1 And H7Table.Dist > 0) Then
            'UPGRADE_WARNING: Il metodo cmbH7Interval.ListCount ha ottenuto una nuova impostazione predefinita. Fare clic qui per ottenere ulteriori informazioni.
            cmbH7Interval.Items.Clear()
            ' Dist is a power-of-two exponent in micrometres: Dist=10 gives 1024/1000 = 1.024 mm,
            ' or 1.024/25.4 = about 0.0403 inch. The exponent is kept as the item's ItemData.
            dblDistance = (2 ^ H7Table.Dist) / 1000.0#
            If calcUnit = "inch" Then dblDistance = dblDistance / 25.4#
            'UPGRADE_WARNING: La propriet‡ H7Table.Dist aveva il nuovo valore'strSubString'. Fare clic qui per ottenere ulteriori informazioni.
            cmbH7Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(dblDistance, Bfmt), H7Table.Dist))
            cmbH7Interval.SelectedIndex = 0
        Else
            ' An exponent below the start rebuilds the list from Dist up to mintMeasExpEnd,
            ' doubling the distance each step.
            If H7Table.Dist < mintMeasExpStart Then
                index = H7Table.Dist
                dblDistance = (2 ^ index) / 1000.0#
                If calcUnit = "inch" Then dblDistance = dblDistance / 25.4#
                itemCnt = cmbH7Interval.Items.Count
                i = VB6.GetItemData(cmbH7Interval, cmbH7Interval.SelectedIndex)
                'UPGRADE_WARNING: Il metodo cmbH7Interval.ListCount ha ottenuto una nuova impostazione predefinita. Fare clic qui per ottenere ulteriori informazioni.
                cmbH7Interval.Items.Clear()
                Do

                    cmbH7Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(dblDistance, Bfmt), index))
                    dblDistance = dblDistance * 2
                    index = index + 1
                Loop While index <= mintMeasExpEnd
            ElseIf H7Table.Dist > mintMeasExpEnd Then
                ' An exponent above the end appends the entries after the last listed one up to
                ' Dist.
                index = VB6.GetItemData(cmbH7Interval, cmbH7Interval.Items.Count - 1)
                If H7Table.Dist > index Then
                    index = index + 1
                    dblDistance = (2 ^ index) / 1000.0#
                    If calcUnit = "inch" Then dblDistance = dblDistance / 25.4#
                    Do
                        cmbH7Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(dblDistance, Bfmt), index))
                        dblDistance = dblDistance * 2
                        index = index + 1
                    Loop While H7Table.Dist >= index
                End If
            End If
        End If
        ' This selects the entry whose exponent equals Dist. If none matches, the current
        ' selection is left as it is.
        For i = 0 To cmbH7Interval.Items.Count - 1
            'UPGRADE_WARNING: La propriet‡ H7Table.Dist aveva il nuovo valore'cmbH7Interval.ItemData(i)'. Fare clic qui per ottenere ulteriori informazioni.
            If H7Table.Dist = VB6.GetItemData(cmbH7Interval, i) Then
                cmbH7Interval.SelectedIndex = i
                Exit For
            End If
        Next
        'troncamento terzo decimale (il formato bin dell'ND720 p inferiore ai .001 mm
        'letura del punto di partenza della tabella di compensazione
        strString = LineInput(hFCompFile)
        ' Val reads from column 17 up to the first non-numeric character and gives 0 when nothing
        ' is numeric.
        strSubString = Mid(strString, 17)
        If blnCorrectFileFormat Then
            'UPGRADE_WARNING: La propriet‡ H7Table.Datum aveva il nuovo valore'Val(strSubString) * 25.4'. Fare clic qui per ottenere ulteriori informazioni.
            H7Table.Datum = Val(strSubString) * 25.4
        Else
            'UPGRADE_WARNING: La propriet‡ H7Table.Datum aveva il nuovo valore'Val(strSubString)'. Fare clic qui per ottenere ulteriori informazioni.
            H7Table.Datum = Val(strSubString)
        End If
        txtH7Datum.Text = Str(H7Table.Datum)
        For ipt = 0 To 63
            'UPGRADE_WARNING: La propriet‡ H7Table.Point(ipt) aveva il nuovo valore'0'. Fare clic qui per ottenere ulteriori informazioni.
            H7Table.Point(ipt) = 0
        Next ipt
        nullCount = 0
        For ipt = 0 To 63
            'letura punti
            strString = LineInput(hFCompFile)
            strSubString = Mid(strString, 29, 1)
            ' A "-" in column 29 marks a point with no measured value; it is counted and filled
            ' once the next loaded point is known.
            If strSubString = "-" Then
                nullCount = nullCount + 1
            Else
                strSubString = Mid(strString, 17)
                If blnCorrectFileFormat Then
                    H7Table.Point(ipt) = Val(strSubString) * 25.4
                Else
                    H7Table.Point(ipt) = Val(strSubString)
                End If
                If nullCount Then
                    ' Missing points before the first loaded one stay 0.
                    If ipt > nullCount Then
                        'linear interpolation between the two values that were not loaded
                        sngInterval = (H7Table.Point(ipt) - H7Table.Point(ipt - nullCount - 1)) / (nullCount + 1)
                        For j = 1 To nullCount
                            H7Table.Point(ipt - j) = H7Table.Point(ipt) - (j * sngInterval)
                        Next
                    End If
                    nullCount = 0
                End If
            End If
        Next ipt
        'imp.count value decreases by the number of empty lines at the end of the file
        H7Table.Count = 64 - nullCount
        mblnOldCompFileLoaded = True
        ReadH7CompFile = True
ErrHandler:
        FileClose(hFCompFile)
        ' Every failure path ends here, so a rejected file never leaves a partly filled table.
        If Not ReadH7CompFile Then
            ClearH7Table()
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Function

ErrorHandlerResume:
        If Err.Number = 32755 Then
            ReadH7CompFile = True
            Resume ErrHandler
        End If
        ShowError()
        Resume ErrHandler


    End Function

    ''' <summary>
    ''' Reads the 200-point layout, in which the interval is stored as a value rather than an
    ''' exponent. Points take "-" at column 40 and their value from column 33.
    ''' </summary>
    Private Function ReadH7CompFileNew(ByRef strCompFileName As String, ByRef blnMachineIsInch As Boolean) As Boolean
        On Error GoTo ErrorHandlerResume
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim blnCorrectFileFormat As Boolean
        Dim dblInterval As Double
        Dim strFname, strString, strSubString As String
        Dim hFCompFile, ipt, axis, intTargetAxis As Short
        Dim nullCount, j As Short
        'reading the first line of the file
        strFname = strCompFileName
        hFCompFile = FreeFile()
        FileOpen(hFCompFile, strFname, OpenMode.Input)
        'identifying the correct file format
        strString = LineInput(hFCompFile)
        strString = LineInput(hFCompFile)
        strString = Trim(strString)
        strSubString = Strings.Left(strString, 6)
        If (strSubString <> "ND-720") And (strSubString <> "ND-760") Then
            MsgBox(IniLanguage.GetMessage("Model not recognized!"), MsgBoxStyle.Critical)
            GoTo ErrHandler
        End If
        'controll of the Model setting
        If Strings.Left(cmbH7Model.Text, 6) <> strSubString Then
            If MsgBox(IniLanguage.GetMessage("Model not compatible with current setting. Do you want to change model Setting accordingly?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then GoTo ErrHandler
            cmbH7Model.Text = strSubString
        End If
        'controlling the file write setting (Inch or metric)
        strSubString = Mid(strString, 15, 2)
        If strSubString = "IN" Then
            blnCorrectFileFormat = True
            blnMachineIsInch = True
        Else
            blnCorrectFileFormat = False
            blnMachineIsInch = False
        End If
        'controllo dell'asse (su cui lavora il compensatore deve essere lo stesso del file)
        strString = LineInput(hFCompFile)
        strSubString = Mid(strString, 22, 1)
        axis = CShort(strSubString)
        If axis <> cmbH7Axis.SelectedIndex Then
            If MsgBox(IniLanguage.GetMessage("Axis not compatible with current setting. Do you want to change the Axis Setting accordingly?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then GoTo ErrHandler
            'UPGRADE_WARNING: La propriet‡ cmbH7Axis.ListIndex aveva il nuovo valore'axis'. Fare clic qui per ottenere ulteriori informazioni.
            cmbH7Axis.SelectedIndex = axis
            'UPGRADE_WARNING: La propriet‡ cmdH7CompFile.Value aveva il nuovo valore'cmbH7Axis.Text'. Fare clic qui per ottenere ulteriori informazioni.
            cmdH7CompFile.Tag = cmbH7Axis.Text
        End If
        'UPGRADE_WARNING: La propriet‡ H7Table.Axis aveva il nuovo valore'axis'. Fare clic qui per ottenere ulteriori informazioni.
        H7Table.Axis = axis
        strString = LineInput(hFCompFile)
        strSubString = Mid(strString, 22, 1)
        intTargetAxis = CShort(strSubString)
        If intTargetAxis <> cmbH7Axis.SelectedIndex Then
            MsgBox(IniLanguage.GetMessage("The target axis is not the error source axis, compensation not possible!"))
            GoTo ErrHandler
        End If
        'lettura del passo tra i punti
        strString = LineInput(hFCompFile)
        strSubString = Mid(strString, 17, 13)
        ' The box shows the interval as read from columns 17-29; the table keeps it in mm, as
        ' the datum and points.
        H7Table.interval = Val(strSubString)
        txtH7Interval.Text = VB6.Format(H7Table.interval, Bfmt)
        If blnCorrectFileFormat Then H7Table.interval = H7Table.interval * 25.4
        'troncamento terzo decimale (il formato bin dell'ND720 p inferiore ai .001 mm
        'letura del punto di partenza della tabella di compensazione
        strString = LineInput(hFCompFile)
        strSubString = Mid(strString, 17)
        If blnCorrectFileFormat Then
            'UPGRADE_WARNING: La propriet‡ H7Table.Datum aveva il nuovo valore'Val(strSubString) * 25.4'. Fare clic qui per ottenere ulteriori informazioni.
            H7Table.Datum = Val(strSubString) * 25.4
        Else
            'UPGRADE_WARNING: La propriet‡ H7Table.Datum aveva il nuovo valore'Val(strSubString)'. Fare clic qui per ottenere ulteriori informazioni.
            H7Table.Datum = Val(strSubString)
        End If
        txtH7Datum.Text = Str(H7Table.Datum)
        For ipt = 0 To 199
            'UPGRADE_WARNING: La propriet‡ H7Table.Point(ipt) aveva il nuovo valore'0'. Fare clic qui per ottenere ulteriori informazioni.
            H7Table.Point(ipt) = 0
        Next ipt
        nullCount = 0
        For ipt = 0 To 199
            'letura punti
            strString = LineInput(hFCompFile)
            strSubString = Mid(strString, 40, 1)
            If strSubString = "-" Then
                nullCount = nullCount + 1
            Else
                strSubString = Mid(strString, 33)
                If blnCorrectFileFormat Then
                    H7Table.Point(ipt) = Val(strSubString) * 25.4
                Else
                    H7Table.Point(ipt) = Val(strSubString)
                End If
                If nullCount Then
                    ' Missing points before the first loaded one stay 0.
                    If ipt > nullCount Then
                        'linear interpolation between the two values that were not loaded
                        dblInterval = (H7Table.Point(ipt) - H7Table.Point(ipt - nullCount - 1)) / (nullCount + 1)
                        For j = 1 To nullCount
                            H7Table.Point(ipt - j) = H7Table.Point(ipt) - (j * dblInterval)
                        Next
                    End If
                    nullCount = 0
                End If
            End If
        Next ipt
        'imp.count value decreases by the number of empty lines at the end of the file
        H7Table.Count = 200 - nullCount
        mblnOldCompFileLoaded = True
        ReadH7CompFileNew = True
ErrHandler:
        FileClose(hFCompFile)
        If Not ReadH7CompFileNew Then
            ClearH7Table()
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Function

ErrorHandlerResume:
        If Err.Number = 32755 Then
            ReadH7CompFileNew = True
            Resume ErrHandler
        End If
        ShowError()
        Resume ErrHandler


    End Function

    ''' <summary>
    ''' Clears all 200 points so that both table layouts are covered. Count and Dist keep their
    ''' values.
    ''' </summary>
    Private Sub ClearH7Table()
        'UPGRADE_WARNING: La propriet‡ H7Table.Axis aveva il nuovo valore'O'. Fare clic qui per ottenere ulteriori informazioni.
        H7Table.Axis = 0
        'UPGRADE_WARNING: La propriet‡ H7Table.Datum aveva il nuovo valore'0'. Fare clic qui per ottenere ulteriori informazioni.
        H7Table.Datum = 0
        'UPGRADE_WARNING: La propriet‡ H7Table.interval aveva il nuovo valore'0'. Fare clic qui per ottenere ulteriori informazioni.
        H7Table.interval = 0
        For i As Short = 0 To 199
            'UPGRADE_WARNING: La propriet‡ H7Table.Point(i) aveva il nuovo valore'0'. Fare clic qui per ottenere ulteriori informazioni.
            H7Table.Point(i) = 0
        Next

        mblnOldCompFileLoaded = False
    End Sub

    Private Sub ClearH2Table()
        'UPGRADE_WARNING: La propriet‡ H2Table.Datum aveva il nuovo valore'0'. Fare clic qui per ottenere ulteriori informazioni.
        H2Table.Datum = 0
        'UPGRADE_WARNING: La propriet‡ H2Table.interval aveva il nuovo valore'0'. Fare clic qui per ottenere ulteriori informazioni.
        H2Table.interval = 0
        For i As Short = 0 To 199
            'UPGRADE_WARNING: La propriet‡ H2Table.Point(i) aveva il nuovo valore'0'. Fare clic qui per ottenere ulteriori informazioni.
            H2Table.Point(i) = 0
        Next

        ' This flag is shared with the H7 readers, so clearing the H2 table also marks the H7 file
        ' as not loaded.
        mblnOldCompFileLoaded = False
    End Sub


End Class
