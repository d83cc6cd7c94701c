' Prepares file transfers with the display unit and loads its compensation files into H2Table and
' the interval and datum controls on this form. mfAutoTransPreparation gets a file name through
' CMDialog1 and returns it, or "" on cancel. For an outgoing file of unknown kind it reads the
' file to choose the send type. ReadH2CompFile parses the 64-point layout, where the interval is a
' power-of-two exponent, and ReadH2CompFileNew parses the 200-point layout, where the interval is
' an explicit value. Both read the header lines in a fixed order, fill gaps by linear
' interpolation, set mblnOldCompFileLoaded, and call ClearH2Table whenever they end with False.
Option Explicit On

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' intAutoTransType is ByRef because SendUnknown is replaced with a concrete send type that the
  ''' caller then sees. Receive types only pick a target name, and the Save dialog asks before
  ''' overwriting an existing file.
  ''' </summary>
  Private Function mfAutoTransPreparation(ByRef intAutoTransType As AutoTransType) As String

    'In case of cancel mfAutoTransPreparation yields ""
    Dim intFH As Short
    ' With CancelError set, cancelling a dialog raises error 32755, which lands in ShowError and
    ' returns "" without an error message.
    On Error GoTo ShowError
    Cursor = Cursors.WaitCursor

    CMDialog1.CancelError = True
    CMDialog1.Flags = 4 Or 2 'Show full path AND prompt for overwrite
    CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|"
    CMDialog1.DefaultExt = "*.txt"
    CMDialog1.FilterIndex = 1
    CMDialog1.FileName = ""

    ' A type not listed here shows no dialog, so FileName stays cleared and the result is "" after
    ' the confirmation message.
    Select Case intAutoTransType
      Case AutoTransType.RecXComp
        CMDialog1.DialogTitle = IniLanguage.GetMessage("Give X compensation file name to be received")
        CMDialog1.ShowSave()
      Case AutoTransType.RecYComp
        CMDialog1.DialogTitle = IniLanguage.GetMessage("Give Y compensation file name to be received")
        CMDialog1.ShowSave()
      Case AutoTransType.RecZComp
        CMDialog1.DialogTitle = IniLanguage.GetMessage("Give Z compensation file name to be received")
        CMDialog1.ShowSave()
      Case AutoTransType.RecParam
        CMDialog1.DialogTitle = IniLanguage.GetMessage("Give the name of the parameter file to be received")
        CMDialog1.ShowSave()
      Case AutoTransType.SendUnknown
        CMDialog1.DialogTitle = IniLanguage.GetMessage("Select file to be sent")
        CMDialog1.ShowOpen()
        ' The handle is kept in intFH so that the exit path can close the file if a read fails
        ' partway through.
        intFH = CShort(FreeFile())
        FileOpen(intFH, CMDialog1.FileName, OpenMode.Input)
        Dim intCount As Short
        intCount = 1
        Dim strString As String
        ' Six header lines are skipped, and the first character of the seventh line names the file
        ' kind; for example, a line starting with "Y" gives SendYComp.
        Do Until intCount > 6
          strString = LineInput(intFH)
          intCount = CShort(intCount + 1)
        Loop
        strString = LineInput(intFH)
        strString = Microsoft.VisualBasic.Left(strString, 1)
        Select Case strString
          Case "C", "K", "X"
            intAutoTransType = AutoTransType.SendXComp
          Case "Y"
            intAutoTransType = AutoTransType.SendYComp
          Case "Z"
            intAutoTransType = AutoTransType.SendZComp
          Case "P"
            intAutoTransType = AutoTransType.SendParam
          ' An unrecognised letter leaves the type as SendUnknown, but the chosen file name is
          ' still returned.
          Case Else
            MsgBox(IniLanguage.GetMessage("Cannot recognize file format!"), MsgBoxStyle.Critical)
        End Select
        FileClose(intFH)
        ' Resetting intFH keeps ExitTheFun from closing the same handle a second time when the
        ' normal path falls through into it.
        intFH = 0
    End Select
    MsgBox(IniLanguage.GetMessage("Please confirm that the display unit has been properly connected and switched on."), MsgBoxStyle.Information)

    mfAutoTransPreparation = CMDialog1.FileName

' Reached both by falling through from a normal finish and by Resume from ShowError, so the cursor
' is always restored.
ExitTheFun:
    If intFH <> 0 Then FileClose(intFH)
    Cursor = Cursors.Default
    Exit Function

ShowError:
    mfAutoTransPreparation = ""
    If Err.Number = 32755 Then Resume ExitTheFun
    ShowError()
    Resume ExitTheFun

  End Function

  ''' <summary>
  ''' Returns True only when a recognised 64-point file has been read in full. Expected layout: a
  ''' header line, then model and unit, then the exponent at columns 21-22, then the datum from
  ''' column 17, then 64 point lines.
  ''' </summary>
  Private Function ReadH2CompFile(ByRef strCompFileName As String, ByRef blnMachineIsInch As Boolean) As Boolean

    Dim blnUnitIsInch As Boolean
    Dim sngSpace, sngValue As Double
    Dim strUnit As String
    Dim intRow, intI As Short
    Dim intColumn, intOldCount, intNewCount As Short
    Dim strString As String

    On Error GoTo ShowError
    Cursor = Cursors.WaitCursor

    'Open old compensation file
    Dim intFH As Short
    intFH = CShort(FreeFile())
    FileOpen(intFH, strCompFileName, OpenMode.Input)

    'Read unit (INCH/MM)
    strString = LineInput(intFH)
    strString = LineInput(intFH)
    strString = Trim(strString)
    ' The first eight characters of the trimmed second line are the model, and only three model
    ' strings are accepted.
    strUnit = Microsoft.VisualBasic.Left(strString, 8)
    Select Case strUnit
      Case "ND-221 B", "ND-231 B", "ND-281 B"
        ' When the file's model differs from the selection, the user can adopt the file's model or
        ' stop; stopping leaves the result False, so the table is cleared.
        If Microsoft.VisualBasic.Left(cmbH2Model.Text, 8) <> strUnit Then
          If MsgBox(IniLanguage.GetMessage("Model not compatible with current setting. Do you want to change model Setting accordingly?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
            GoTo ExitTheFun
          Else
            cmbH2Model.Text = strUnit
          End If

        End If
        ' Columns 15-16 hold the unit, and anything other than "IN" is treated as mm.
        strUnit = Mid(strString, 15, 2)
        If strUnit = "IN" Then
          blnUnitIsInch = True
          blnMachineIsInch = True
        Else 'strUnit = "MM"
          blnUnitIsInch = False
          blnMachineIsInch = False
        End If

        'Read multiplying interval factor
        strString = LineInput(intFH)
        strUnit = Mid(strString, 21, 2)
        ' Dist is an exponent, and the interval in mm is 2^Dist/1000; for example, Dist 10 gives
        ' 1.024 mm, or about 0.0403 when calcUnit is inch. A non-numeric field makes CShort fail,
        ' which goes to ShowError.
        H2Table.Dist = CShort(strUnit)
        ' An empty list, or a single entry when Dist is positive, is replaced with one item built
        ' from this file's exponent.
        If (cmbH2Interval.Items.Count = 0) Or ((cmbH2Interval.Items.Count = 1) And (H2Table.Dist > 0)) Then
          'First definition of interval
          cmbH2Interval.Items.Clear()
          sngValue = 2 ^ H2Table.Dist / 1000
          If calcUnit = "inch" Then sngValue /= 25.4
          cmbH2Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(sngValue, Bfmt), H2Table.Dist))
          cmbH2Interval.SelectedIndex = 0
        ElseIf (H2Table.Dist < mintMeasExpStart) Then
          'Is new comp file with general Bfmt > 1000 or old com file (value 0 to mintMeasExpStart-1)
          intI = H2Table.Dist
          ' Rebuilds the list from Dist up to mintMeasExpEnd, doubling each time; for example,
          ' Dist 3 with an end of 5 gives 0.008, 0.016 and 0.032 with item data 3, 4 and 5.
          sngValue = 2 ^ intI / 1000
          If calcUnit = "inch" Then sngValue /= 25.4
          intOldCount = CShort(cmbH2Interval.Items.Count)  'sngValue is always less than sngValue in list
          intNewCount = CShort(VB6.GetItemData(cmbH2Interval, cmbH2Interval.SelectedIndex))
          cmbH2Interval.Items.Clear()
          Do
            cmbH2Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(sngValue, Bfmt), intI))
            sngValue *= 2
            intI = CShort(intI + 1)
          Loop Until intI > mintMeasExpEnd
        ElseIf H2Table.Dist > mintMeasExpEnd Then
          'Old com file (no values between)
          intI = CShort(VB6.GetItemData(cmbH2Interval, cmbH2Interval.Items.Count - 1))
          ' Extends the list from the last item's exponent up to and including Dist; if Dist is
          ' not above it, nothing is added.
          If H2Table.Dist > intI Then
            intI = CShort(intI + 1)
            sngValue = 2 ^ intI / 1000
            If calcUnit = "inch" Then sngValue /= 25.4
            Do
              cmbH2Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(sngValue, Bfmt), intI))
              sngValue *= 2
              intI = CShort(intI + 1)
            Loop Until H2Table.Dist < intI
          End If
        End If

        'Select correct interval
        For intI = 0 To cmbH2Interval.Items.Count - 1
          ' The entry whose item data equals Dist is selected; if none matches, the selection is
          ' left unchanged.
          If (H2Table.Dist = VB6.GetItemData(cmbH2Interval, intI)) Then
            cmbH2Interval.SelectedIndex = intI
            Exit For
          End If
        Next

        'Read datum
        strString = LineInput(intFH)
        ' Val reads the leading number from column 17 onward, and the value is stored in mm
        ' whatever the file's unit.
        strUnit = Mid(strString, 17)
        If blnUnitIsInch Then
          H2Table.Datum = Val(strUnit) * 25.4
        Else
          H2Table.Datum = Val(strUnit)
        End If
        txtH2Datum.Text = Str(H2Table.Datum)

        ' Clearing all 64 points first means a point never given a value stays 0.
        For intColumn = 0 To 63
          H2Table.Point(intColumn) = 0
        Next intColumn

        'Fill table
        intNewCount = 0
        intColumn = 0
        Do
          strString = LineInput(intFH)
          ' A "-" in column 29 marks a point with no value; it is counted and filled in once the
          ' next valued point is read, unless no valued point precedes it.
          strUnit = Mid(strString, 29, 1)
          If strUnit = "-" Then
            intNewCount = CShort(intNewCount + 1)
          Else
            strUnit = Mid(strString, 17)
            If blnUnitIsInch Then
              H2Table.Point(intColumn) = Val(strUnit) * 25.4
            Else
              H2Table.Point(intColumn) = Val(strUnit)
            End If
            If intNewCount Then
              If intColumn > intNewCount Then
                sngSpace = (H2Table.Point(intColumn) - H2Table.Point(intColumn - intNewCount - 1)) / (intNewCount + 1)
                For intI = 1 To intNewCount
                  H2Table.Point(intColumn - intI) = H2Table.Point(intColumn) - intI * sngSpace
                Next
              End If
              intNewCount = 0
            End If
          End If
          intColumn = CShort(intColumn + 1)
        Loop Until intColumn > 63

        ' Only dashes after the last valued line are left in intNewCount, so Count is 64 minus the
        ' trailing gap; four trailing dashes give 60.
        H2Table.Count = CShort(64 - intNewCount)
        mblnOldCompFileLoaded = True

        ReadH2CompFile = True

      Case Else
        'No H2 Comp file
        MsgBox(IniLanguage.GetMessage("Model not recognized!"), MsgBoxStyle.Critical)
    End Select

ExitTheFun:
    FileClose(intFH)

    ' Every False outcome clears the table, including a refused model change and an unrecognised
    ' model.
    If ReadH2CompFile = False Then ClearH2Table()
    Cursor = Cursors.Default
    Exit Function

ShowError:
    ' Error 32755 is treated as success here, so the table is kept as filled so far.
    If Err.Number = 32755 Then
      ReadH2CompFile = True
      Resume ExitTheFun
    End If
    ShowError()
    Resume ExitTheFun

  End Function

  ''' <summary>
  ''' Same flow as ReadH2CompFile, but for 200 points, with the interval read as a value rather than
  ''' an exponent and the point fields at different columns.
  ''' </summary>
  Private Function ReadH2CompFileNew(ByRef strCompFileName As String, ByRef blnMachineIsInch As Boolean) As Boolean

    Dim blnUnitIsInch As Boolean
    Dim sngSpace, sngValue As Double
    Dim strUnit As String
    Dim intRow, intI As Short
    Dim intColumn, intOldCount, intNewCount As Short
    Dim strString As String

    On Error GoTo ShowError
    Cursor = Cursors.WaitCursor

    'Open old compensation file
    Dim intFH As Short
    intFH = CShort(FreeFile())
    FileOpen(intFH, strCompFileName, OpenMode.Input)

    'Read unit (INCH/MM)
    strString = LineInput(intFH)
    strString = LineInput(intFH)
    strString = Trim(strString)
    strUnit = Microsoft.VisualBasic.Left(strString, 8)
    Select Case strUnit
      Case "ND-221 B", "ND-231 B", "ND-281 B"
        If Microsoft.VisualBasic.Left(cmbH2Model.Text, 8) <> strUnit Then
          If MsgBox(IniLanguage.GetMessage("Model not compatible with current setting. Do you want to change model Setting accordingly?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
            GoTo ExitTheFun
          Else
            cmbH2Model.Text = strUnit
          End If

        End If
        strUnit = Mid(strString, 15, 2)
        If strUnit = "IN" Then
          blnUnitIsInch = True
          blnMachineIsInch = True
        Else 'strUnit = "MM"
          blnUnitIsInch = False
          blnMachineIsInch = False
        End If

        'Read multiplying interval factor
        strString = LineInput(intFH)
        ' Thirteen characters from column 17 hold the interval, and the text box shows it in the
        ' file's own unit before the conversion.
        strUnit = Mid(strString, 17, 13)
        H2Table.interval = Val(strUnit)
        txtH2Interval.Text = VB6.Format(H2Table.interval, Bfmt)
        ' The table keeps the interval in mm, as the datum and points.
        If blnUnitIsInch Then H2Table.interval = H2Table.interval * 25.4
        ' The exponent list belongs to the 64-point models, at the even indices.
        If cmbH2Model.SelectedIndex Mod 2 = 0 Then
          ' H2Table.Dist is not read in this function, so the exponent list is built from whatever
          ' value it already holds.
          If (cmbH2Interval.Items.Count = 0) Or ((cmbH2Interval.Items.Count = 1) And (H2Table.Dist > 0)) Then
            'First definition of interval
            cmbH2Interval.Items.Clear()
            sngValue = 2 ^ H2Table.Dist / 1000
            If calcUnit = "inch" Then sngValue /= 25.4
            cmbH2Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(sngValue, Bfmt), H2Table.Dist))
            cmbH2Interval.SelectedIndex = 0
          ElseIf (H2Table.Dist < mintMeasExpStart) Then
            'Is new comp file with general Bfmt > 1000 or old com file (value 0 to mintMeasExpStart-1)
            intI = H2Table.Dist
            sngValue = 2 ^ intI / 1000
            If calcUnit = "inch" Then sngValue /= 25.4
            intOldCount = CShort(cmbH2Interval.Items.Count)  'sngValue is always less than sngValue in list
            intNewCount = CShort(VB6.GetItemData(cmbH2Interval, cmbH2Interval.SelectedIndex))
            cmbH2Interval.Items.Clear()
            Do
              cmbH2Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(sngValue, Bfmt), intI))
              sngValue *= 2
              intI = CShort(intI + 1)
            Loop Until intI > mintMeasExpEnd
          ElseIf H2Table.Dist > mintMeasExpEnd Then
            'Old com file (no values between)
            intI = mintMeasExpStart
            If H2Table.Dist > intI Then
              intI = CShort(intI + 1)
              sngValue = 2 ^ intI / 1000
              If calcUnit = "inch" Then sngValue /= 25.4
              Do
                cmbH2Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(sngValue, Bfmt), intI))
                sngValue *= 2
                intI = CShort(intI + 1)
              Loop Until H2Table.Dist <= intI
            End If
          End If

          'Select correct interval
          For intI = 0 To cmbH2Interval.Items.Count - 1
            If (H2Table.Dist = VB6.GetItemData(cmbH2Interval, intI)) Then
              cmbH2Interval.SelectedIndex = intI
              Exit For
            End If
          Next
        End If

        'Read datum
        strString = LineInput(intFH)
        strUnit = Mid(strString, 17)
        If blnUnitIsInch Then
          H2Table.Datum = Val(strUnit) * 25.4
        Else
          H2Table.Datum = Val(strUnit)
        End If
        txtH2Datum.Text = Str(H2Table.Datum)


        ' All 200 points are zeroed so that lines marked "-" with no valued point before them stay
        ' 0.
        For intColumn = 0 To 199
          H2Table.Point(intColumn) = 0
        Next intColumn

        'Fill table
        intNewCount = 0
        intColumn = 0
        Do
          strString = LineInput(intFH)
          ' In this layout, a "-" at column 40 marks a missing value, and the number starts at
          ' column 33.
          strUnit = Mid(strString, 40, 1)
          If strUnit = "-" Then
            intNewCount = CShort(intNewCount + 1)
          Else
            strUnit = Mid(strString, 33)
            If blnUnitIsInch Then
              H2Table.Point(intColumn) = Val(strUnit) * 25.4
            Else
              H2Table.Point(intColumn) = Val(strUnit)
            End If
            If intNewCount Then
              If intColumn > intNewCount Then
                sngSpace = (H2Table.Point(intColumn) - H2Table.Point(intColumn - intNewCount - 1)) / (intNewCount + 1)
                For intI = 1 To intNewCount
                  H2Table.Point(intColumn - intI) = H2Table.Point(intColumn) - intI * sngSpace
                Next
              End If
              intNewCount = 0
            End If
          End If
          intColumn = CShort(intColumn + 1)
        Loop Until intColumn > 199
        ' As in the 64-point reader, Count excludes only the trailing run of dashes; three
        ' trailing dashes give 197.
        H2Table.Count = CShort(200 - intNewCount)
        mblnOldCompFileLoaded = True

        ReadH2CompFileNew = True

      Case Else
        'No H2 Comp file
        MsgBox(IniLanguage.GetMessage("Model not recognized!"), MsgBoxStyle.Critical)
    End Select

ExitTheFun:
    FileClose(intFH)

    ' As in ReadH2CompFile, any False result, including a refused model or an unrecognised model,
    ' clears the table.
    If ReadH2CompFileNew = False Then ClearH2Table()
    Cursor = Cursors.Default
    Exit Function

ShowError:
    If Err.Number = 32755 Then
      ReadH2CompFileNew = True
      Resume ExitTheFun
    End If
    ShowError()
    Resume ExitTheFun

  End Function

End Class
