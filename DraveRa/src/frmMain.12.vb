' Checks the header lines of a compensation file, resets the two table-based compensation sets and
' their parameter arrays, and handles switching the "use parameters" check boxes. Those switches
' prompt through CheckSave first, then clear the shared tables, gstrNDParam and txtComp. They also
' re-enable the unit-conversion menus when machine parameters had been read, and then drop that
' flag. The form also rebuilds the controller list from the license option bits, validates the
' offset, interval, magnification and unit fields before they are used, and shows computed
' results. Module flags such as mblnDirty, mblnSetBack and gblnMachineParameterRead are shared
' between these handlers.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when execution reaches the end of the checks; every early exit and every
    ''' I/O error leaves the default False. The first line must be "*" after trimming. For type 0,
    ''' the second line's first 8 characters must equal those of cmbH2Model. Every following line up
    ''' to the next "*" or end of file must then start with "P". For type 1, the controller entry
    ''' and model must match, and the fifth line must start with one of the listed labels. Any other
    ''' type value passes on the header alone.
    ''' </summary>
    Private Function mfH2IsValidFileFormat(ByRef strFileName As String, ByRef intFileType As Short) As Boolean
        On Error GoTo H2Err
        Dim intFileNumber As Short
        Dim strLine As String
        Dim strTmpLine As String
        ' FreeFile supplies an unused file number, so the handle never collides with other open VB
        ' files; H2Exit closes it on every path.
        intFileNumber = FreeFile()
        FileOpen(intFileNumber, strFileName, OpenMode.Input)
        strLine = LineInput(intFileNumber)
        strLine = Trim(strLine)
        If strLine <> "*" Then
            MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
            GoTo H2Exit
        End If

        Select Case intFileType
            Case 0 'ND 1200
                ' Only the first 8 characters are compared, so model names that differ after the
                ' eighth character are accepted as the same model.
                strLine = LineInput(intFileNumber) 'Read machine type in file
                strLine = Trim(strLine)
                strTmpLine = Strings.Left(strLine, 8)
                If strTmpLine <> Strings.Left(cmbH2Model.Text, 8) Then
                    MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
                    GoTo H2Exit
                End If

                While Not EOF(intFileNumber)
                    strLine = LineInput(intFileNumber)
                    strLine = Trim(strLine)
                    ' A second "*" ends the point section; lines after it are not inspected.
                    If strLine = "*" Then Exit While
                    strTmpLine = Strings.Left(strLine, 1)
                    If strTmpLine <> "P" Then
                        MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
                        GoTo H2Exit
                    End If
                End While

            Case 1 'ND2xxB
                strLine = LineInput(intFileNumber) 'Read machine type in file
                strLine = Trim(strLine)
                strTmpLine = Strings.Left(strLine, 8)
                ' Both tests are evaluated with Or, so either a different controller selection or
                ' a different model prefix rejects the file.
                If cmbCType.Text <> "Heidenhain ND 2xx B" Or strTmpLine <> Strings.Left(cmbH2Model.Text, 8) Then
                    MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
                    GoTo H2Exit
                End If
                ' The second, third and fourth lines are read and discarded; only the fifth line
                ' carries the label checked below.
                strLine = LineInput(intFileNumber)
                strLine = LineInput(intFileNumber)
                strLine = LineInput(intFileNumber)
                strLine = Trim(strLine)
                ' The label is the first 5 characters, trimmed, so shorter labels still match. For
                ' example "KOR. 12" gives "KOR. ", which trims to "KOR.", while "KORR.12" gives
                ' "KORR.".
                strTmpLine = Strings.Left(strLine, 5)
                strTmpLine = Trim(strTmpLine)

                If strTmpLine <> "COMP." And strTmpLine <> "KOR." And strTmpLine <> "KORJ." _
                    And strTmpLine <> "CORR." And strTmpLine <> "NUM.C" And strTmpLine <> "KORR." And strTmpLine <> "COR." Then
                    MsgBox(IniLanguage.GetMessage("Wrong file format!"), MsgBoxStyle.Critical)
                    GoTo H2Exit
                End If
        End Select

        mfH2IsValidFileFormat = True

H2Exit:
        FileClose(intFileNumber)
        Exit Function

' Any runtime error, including reading past the end of a short file, is reported and then routed
' to H2Exit so the file is still closed and the result stays False.
H2Err:
        ShowError()
        Resume H2Exit
    End Function

    ''' <summary>
    ''' Offers to save only when edits are pending and there is text to save. The dirty flag is
    ''' cleared whatever the answer, and txtComp is emptied on every call, so callers can assume a
    ''' blank text box afterwards.
    ''' </summary>
    Private Sub CheckSave()
        If mblnDirty And txtComp.Text <> "" Then
            If MsgBox(IniLanguage.GetMessage("Do you want to save the compensation file before continue?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                SaveComp()
            End If
            mblnDirty = False
        End If
        txtComp.Text = ""
    End Sub

    ''' <summary>
    ''' Resets the whole table, axis included, and clears its file label and the shown text; the
    ''' point array is cleared at indices 0 to 199.
    ''' </summary>
    Private Sub ClearH7CompFile()
        H7Table.Axis = 0
        H7Table.Count = 0
        H7Table.Datum = 0.0#
        H7Table.interval = 0.0#
        H7Table.Dist = 0
        Dim i As Short
        For i = 0 To 199
            H7Table.Point(i) = 0.0#
        Next i
        lblH7CompFile.Text = ""
        txtComp.Text = ""
    End Sub

    ''' <summary>
    ''' Parameter slots are cleared from index 1 to 300; index 0 is not touched here.
    ''' </summary>
    Private Sub ClearH7ParamFile()
        lblH7ParamFile.Text = ""
        Dim i As Short
        For i = 1 To 300
            gstrNDParam(i) = ""
        Next i
    End Sub

    ''' <summary>
    ''' Same reset as the other table, except that no axis field is reset here.
    ''' </summary>
    Private Sub ClearH2CompFile()
        H2Table.Count = 0
        H2Table.Datum = 0.0#
        H2Table.interval = 0.0#
        H2Table.Dist = 0
        Dim i As Short
        For i = 0 To 199
            H2Table.Point(i) = 0.0#
        Next i
        lblH2CompFile.Text = ""
        txtComp.Text = ""
    End Sub

    ''' <summary>
    ''' Shares gstrNDParam with ClearH7ParamFile, so clearing either parameter file empties the same
    ''' array.
    ''' </summary>
    Private Sub ClearH2ParamFile()
        lblH2ParamFile.Text = ""

        Dim i As Short
        For i = 1 To 300
            gstrNDParam(i) = ""
        Next i
    End Sub

    Private Sub frmResults_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles frmResults.Enter
    End Sub

    Private Sub _lblUnitmm_7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _lblUnitmm_7.Click

    End Sub

    Private Sub _lblUnitmm_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _lblUnitmm_2.Click

    End Sub

    Private Sub _lblUnitmm_16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _lblUnitmm_16.Click

    End Sub

    Private Sub _lblUnitmm_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _lblUnitmm_3.Click

    End Sub

    Private Sub frmLicense_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub txtEnc840D_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEncoder840D.TextChanged

    End Sub

    Private Sub txtCompInt840D_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInterval840D.TextChanged

    End Sub

    Private Sub txtCompResol840D_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccuracy840D.TextChanged

    End Sub

    Private Sub chkUseParF16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseParFanuc.CheckedChanged

    End Sub

    Private Sub txtH2Datum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtH2Datum.TextChanged

    End Sub

    Private Sub txtH7Interval_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtH7Interval.TextChanged

    End Sub

    Private Sub lblH7CompFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblH7CompFile.Click

    End Sub

    Private Sub lblH7ParamFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblH7ParamFile.Click

    End Sub


    Private Sub txtH2Interval_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtH2Interval.TextChanged

    End Sub

    Private Sub chkUseParH7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseParH7.CheckedChanged

    End Sub

    Private Sub chkUseParH2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseParH2.CheckStateChanged
        If IsInitializing Then Exit Sub
    End Sub

    Private Sub chkUseParH2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseParH2.Click

    End Sub

    ''' <summary>
    ''' When unsaved text exists, the check state is inverted here before the save prompt runs. The
    ''' handler then always prompts, clears both this controller's parameter and compensation data,
    ''' and drops the machine-parameter flag so the next scan starts without read parameters.
    ''' </summary>
    Private Sub chkUseParH2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkUseParH2.MouseDown
        ' Click event is similar to the MouseDown event for CheckBoxes. 
        ' When toggled by the mouse, the box will be changed and painted 
        ' with the correct value before entering the Click event handler. 
        If mblnDirty And txtComp.Text <> "" Then
            If chkUseParH2.CheckState = System.Windows.Forms.CheckState.Checked Then
                chkUseParH2.CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                chkUseParH2.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        End If
        CheckSave()

        ClearH2ParamFile()
        ClearH2CompFile()

        ' When parameters had been read, the conversion menu for the unit already selected is
        ' disabled and the other is enabled, so only a real unit change is offered.
        If gblnMachineParameterRead Then
            If mSelectmm.Checked = True Then
                mTomm.Enabled = False
            Else : mTomm.Enabled = True
            End If
            If mSelectInch.Checked = True Then
                mToInch.Enabled = False
            Else
                mToInch.Enabled = True
            End If
        End If

        gblnMachineParameterRead = False ''Added Nov03,2005 for the H2, H7 compensation scan problem in the Test Mode
    End Sub

    ''' <summary>
    ''' Mirrors chkUseParH2_MouseDown but clears the other table and its parameter file.
    ''' </summary>
    Private Sub chkUseParH7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkUseParH7.MouseDown
        ' Click event is similar to the MouseDown event for CheckBoxes. 
        ' When toggled by the mouse, the box will be changed and painted 
        ' with the correct value before entering the Click event handler. 

        If mblnDirty And txtComp.Text <> "" Then
            If chkUseParH7.CheckState = System.Windows.Forms.CheckState.Checked Then
                chkUseParH7.CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                chkUseParH7.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        End If
        CheckSave()

        ClearH7ParamFile()
        ClearH7CompFile()
        If gblnMachineParameterRead Then
            If mSelectmm.Checked = True Then
                mTomm.Enabled = False
            Else : mTomm.Enabled = True
            End If
            If mSelectInch.Checked = True Then
                mToInch.Enabled = False
            Else
                mToInch.Enabled = True
            End If
        End If

        gblnMachineParameterRead = False  ''Added Nov03,2005 for the H2, H7 compensation scan problem in the Test Mode
    End Sub

    ''' <summary>
    ''' Keyboard counterpart of the mouse handler; only the space bar toggles a check box, so all
    ''' other keys leave the data untouched.
    ''' </summary>
    Private Sub chkUseParH2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkUseParH2.KeyDown
        If e.KeyCode <> System.Windows.Forms.Keys.Space Then
            Exit Sub
        End If
        If mblnDirty And txtComp.Text <> "" Then
            If chkUseParH2.CheckState = System.Windows.Forms.CheckState.Checked Then
                chkUseParH2.CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                chkUseParH2.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        End If
        CheckSave()

        ClearH2ParamFile()
        ClearH2CompFile()
        If gblnMachineParameterRead Then
            If mSelectmm.Checked = True Then
                mTomm.Enabled = False
            Else : mTomm.Enabled = True
            End If
            If mSelectInch.Checked = True Then
                mToInch.Enabled = False
            Else
                mToInch.Enabled = True
            End If
        End If

        gblnMachineParameterRead = False ''Added Nov03,2005 for the H2, H7 compensation scan problem in the Test Mode
    End Sub
    ''' <summary>
    ''' Space-bar counterpart of chkUseParH7_MouseDown, with the same save prompt, clearing and flag
    ''' reset.
    ''' </summary>
    Private Sub chkUseParH7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkUseParH7.KeyDown
        If e.KeyCode <> System.Windows.Forms.Keys.Space Then
            Exit Sub
        End If

        If mblnDirty And txtComp.Text <> "" Then
            If chkUseParH7.CheckState = System.Windows.Forms.CheckState.Checked Then
                chkUseParH7.CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                chkUseParH7.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        End If
        CheckSave()

        ClearH7ParamFile()
        ClearH7CompFile()

        If gblnMachineParameterRead Then
            If mSelectmm.Checked = True Then
                mTomm.Enabled = False
            Else : mTomm.Enabled = True
            End If
            If mSelectInch.Checked = True Then
                mToInch.Enabled = False
            Else
                mToInch.Enabled = True
            End If
        End If

        gblnMachineParameterRead = False ''Added Nov03,2005 for the H2, H7 compensation scan problem in the Test Mode
    End Sub
    Private Sub mnuRegInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegInfo.Click
        Dim f As New Registration.frmRegInfo("DraveRa ", "register@vendor.example", mstrLanguage)
        ' An unregistered copy is shown with the user name "Demo". The test compares against the
        ' localized text, so it depends on the current language file.
        If License = IniLanguage.GetMessage("Not registered") Then f.objRegInfo.UserName = "Demo"
        f.ShowDialog()
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        Dim f As New Registration.frmRegKey("DraveRa ", mstrRegInfoKeyName, mstrLanguage)
        If License = IniLanguage.GetMessage("Not registered") Then f.objRegInfo.UserName = "Demo"
        f.ShowDialog()
        ' Nothing changes unless the dialog closes with OK and the key is compatible with this
        ' program.
        If f.DialogResult <> DialogResult.OK Then Exit Sub
        If f.objRegInfo.IsCompatible() Then
            lblLicenseTo.Text = f.objRegInfo.UserName & ", " & f.objRegInfo.CompanyName
            'new: changes controller type items
            Dim intLic As Integer
            Dim intOptionFlag As Integer
            Dim strControllerType As String = "Settings"
            Dim strCtrlName As String = "Controller"
            Dim strOptionValue As String = ""
            Dim intIndex As Integer
            ' Reads the controller last saved in the ini file so that it can be selected again
            ' after the list is rebuilt.
            strOptionValue = getIni(strControllerType, strCtrlName, "Siemens 800", IniFilename)

            cmbCType.Items.Clear()
            ' Each controller entry is added only if its bit is set in LicenseOption. For example,
            ' an option value of 3 (bits 1 and 2) yields just the first two entries. A value of 0
            ' yields an empty list.
            intLic = f.objRegInfo.LicenseOption
            If f.objRegInfo.UserName <> "Demo" Then
                intOptionFlag = 1
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Siemens 800")
                intOptionFlag = 2
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Siemens 840D")
                intOptionFlag = 256
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Fanuc 0/00")
                intOptionFlag = 2048
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Fanuc 0i")
                intOptionFlag = 128
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Fanuc 10/11/12/100/110/120")
                intOptionFlag = 64
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Fanuc 15")
                intOptionFlag = 4
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Fanuc 16/18/160/180")
                intOptionFlag = 512
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Fanuc 30/31/32/300/310/320")
                intOptionFlag = 8
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Heidenhain TNC 426/430, iTNC530")
                intOptionFlag = 16
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Heidenhain ND 2xx B")
                intOptionFlag = 32
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Heidenhain ND 7xx")
                intOptionFlag = &H400
                If (intLic And intOptionFlag) <> 0 Then cmbCType.Items.Add("Beckhoff TwinCAT CNC")
            Else
                cmbCType.Items.Add("Siemens 800")
                cmbCType.Items.Add("Siemens 840D")
                cmbCType.Items.Add("Fanuc 0/00")
                cmbCType.Items.Add("Fanuc 0i")
                cmbCType.Items.Add("Fanuc 10/11/12/100/110/120")
                cmbCType.Items.Add("Fanuc 15")
                cmbCType.Items.Add("Fanuc 16/18/160/180")
                cmbCType.Items.Add("Fanuc 30/31/32/300/310/320")
                cmbCType.Items.Add("Heidenhain TNC 426/430, iTNC530")
                cmbCType.Items.Add("Heidenhain ND 2xx B")
                cmbCType.Items.Add("Heidenhain ND 7xx")
                cmbCType.Items.Add("Beckhoff TwinCAT CNC")
            End If

            intIndex = cmbCType.FindStringExact(strOptionValue)

            ' If the saved controller is not in the rebuilt list, the first entry is selected.
            ' When the list is empty, nothing is selected.
            If intIndex = -1 Then
                If cmbCType.Items.Count > 0 Then
                    cmbCType.SelectedIndex = 0
                End If
            Else
                cmbCType.SelectedIndex = intIndex
            End If


        End If
    End Sub

    Private Sub frmController_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles frmController.Enter

    End Sub
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Shows the help for this form and marks the key handled so it is not processed further.
        If e.KeyCode = 112 Then
            mobjHelp.ShowHelp(Me)
            e.Handled = True
        End If
    End Sub
    'results
    Public Sub DisplayResult(ByVal intMeasureCount As Integer, ByVal sngCompInterval As Single, ByVal shtActPar As Short, ByVal sngMaxError As Single, ByVal sngMinError As Single, ByVal intParamCount As Integer, ByVal sngBacklash As Single)

        lblMPoits.Text = CStr(intMeasureCount)

        lblMaxError.Text = VB6.Format(sngMaxError, Sfmt)
        lblMinError.Text = VB6.Format(sngMinError, Sfmt)
        If (sngCompInterval <> 0) Then  ''sample: scan only computed at the new input points
            lblCompInt.Text = VB6.Format(sngCompInterval, Bfmt)
        Else
            lblCompInt.Text = String.Empty
        End If
        lblCompPointCnt.Text = CStr(shtActPar)
        lblParamsCnt.Text = CStr(intParamCount)
        lblItem(10).Enabled = False 'Cannot edit parameters
        lblItem(13).Enabled = True 'Can see number of parameters
        lblMaxChange.Enabled = False
        lblParamsCnt.Enabled = True
        If Not gblnForwardOnly Then 'Hide backlash if forward only
            lblBacklash.Text = VB6.Format(-sngBacklash, Bfmt & "0")
        End If
    End Sub

    ''' <summary>
    ''' Returns False (the default) after showing a message and focusing the offending field at the
    ''' first failed check; True only if every check passes. The final check requires the interval
    ''' to be a whole multiple of the unit.
    ''' </summary>
    Private Function ValidateFanucInput() As Boolean
        'check for empty textboxes and values in fanuc comp tab
        Dim dbValueCheck As Double
        If Not IsNumeric(cmbFanucAx.Text) Then
            MsgBox(IniLanguage.GetMessage("Check input values!"))
            cmbFanucAx.Focus()
            Exit Function
        End If
        If Not IsNumeric(txtOffSetFanuc.Text) Then
            MsgBox(IniLanguage.GetMessage("Check input values!"))
            txtOffSetFanuc.Focus()
            Exit Function
        End If
        If Not IsNumeric(txtOffsetFanucNegative.Text) Then
            MsgBox(IniLanguage.GetMessage("Check input values!"))
            txtOffsetFanucNegative.Focus()
            Exit Function
        End If

        Dim shtFanucOffsetPositive As Short                  'U11 from string to short for comparison
        Dim shtFanucOffsetNegative As Short                                                  'U11
        ' TryParse rejects values outside the Short range, so later CShort calls on these fields
        ' do not overflow.
        If Not Short.TryParse(txtOffSetFanuc.Text, shtFanucOffsetPositive) Then
            MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
            txtOffSetFanuc.Focus()
            Exit Function
        End If
        If Not Short.TryParse(txtOffsetFanucNegative.Text, shtFanucOffsetNegative) Then
            MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
            txtOffsetFanucNegative.Focus()
            Exit Function
        End If
        If cmbCType.Text = "Fanuc 30/31/32/300/310/320" Then 'if Fanuc F30
            Dim shtMaxRange As Short
            If chkBothDirection.Checked Then    'if 2 directions, must be two valid ranges (default and extended)
                Dim strSection As String = "Fanuc 30/31/32/300/310/320"
                Dim StrKey As String = "ExtendedBidirection"
                Dim strDefault As String = "False"
                Dim blnExtened As Boolean = Convert.ToBoolean(getIni(strSection, StrKey, strDefault, IniFilename))
                ' In two-direction mode each offset must lie in 0..max or 3000..3000+max. max is
                ' 2559 when the ini flag is set, otherwise 1535. With 1535, 1600 fails, 3100
                ' passes and 4600 fails (above 4535).
                If blnExtened Then shtMaxRange = 2559 Else shtMaxRange = 1535
                If (shtFanucOffsetPositive < 0 Or shtFanucOffsetPositive > shtMaxRange) And (shtFanucOffsetPositive < 3000 Or shtFanucOffsetPositive > 3000 + shtMaxRange) Then              'U11
                    MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
                    txtOffSetFanuc.Focus()
                    Exit Function
                End If

                If (shtFanucOffsetNegative < 0 Or shtFanucOffsetNegative > shtMaxRange) And (shtFanucOffsetNegative < 3000 Or shtFanucOffsetNegative > 3000 + shtMaxRange) Then
                    MsgBox(IniLanguage.GetMessage("Value not in valid area!")) 'U11
                    txtOffsetFanucNegative.Focus()
                    Exit Function
                End If
            Else 'single direction? default max range
                ' In single-direction mode only the positive offset is checked, and only against
                ' 0..1535.
                shtMaxRange = 1535
                If shtFanucOffsetPositive < 0 Or shtFanucOffsetPositive > shtMaxRange Then
                    MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
                    txtOffSetFanuc.Focus()
                    Exit Function
                End If
            End If

        Else 'different max range for other fanuc types
            ' For every other controller type the start offset must lie in 0..1023.
            If CShort(txtOffSetFanuc.Text) < 0 Or CShort(txtOffSetFanuc.Text) > 1023 Then
                MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
                txtOffSetFanuc.Focus()
                Exit Function
            End If
        End If

        If Not IsNumeric(txtIntervalFanuc.Text) Then
            MsgBox(IniLanguage.GetMessage("Check input values!"))
            txtIntervalFanuc.Focus()
            Exit Function
        End If
        If String2Double(txtIntervalFanuc.Text) < 0.01 Or String2Double(txtIntervalFanuc.Text) > 1000 Then
            MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
            txtIntervalFanuc.Focus()
            Exit Function
        End If
        If Not IsNumeric(txtMagFanuc.Text) Then
            MsgBox(IniLanguage.GetMessage("Check input values!"))
            txtMagFanuc.Focus()
            Exit Function
        End If
        If CShort(txtMagFanuc.Text) < 1 Or CShort(txtMagFanuc.Text) > 100 Then
            MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
            txtMagFanuc.Focus()
            Exit Function
        End If

        If Not IsNumeric(txtUnitFanuc.Text) Then
            MsgBox(IniLanguage.GetMessage("Check input values!"))
            txtUnitFanuc.Focus()
            Exit Function
        End If
        ' Only these four exact increments are accepted, compared as doubles after String2Double.
        If String2Double(txtUnitFanuc.Text) <> 0.00001 And String2Double(txtUnitFanuc.Text) <> 0.0001 _
           And String2Double(txtUnitFanuc.Text) <> 0.001 And String2Double(txtUnitFanuc.Text) <> 0.01 Then
            MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
            txtUnitFanuc.Focus()
            Exit Function
        End If

        If Not IsNumeric(txtDUnitFanuc.Text) Then
            MsgBox(IniLanguage.GetMessage("Check input values!"))
            txtDUnitFanuc.Focus()
            Exit Function
        End If
        If String2Double(txtDUnitFanuc.Text) <= 0 Or String2Double(txtDUnitFanuc.Text) > 10 Then
            MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
            txtDUnitFanuc.Focus()
            Exit Function
        End If

        ' Interval divided by unit must be an integer within 0.00001. For example, 2.5 / 0.001 =
        ' 2500 passes, while 0.0015 / 0.001 = 1.5 is rejected.
        dbValueCheck = String2Double(txtIntervalFanuc.Text) / String2Double(txtUnitFanuc.Text)
        If Math.Abs(dbValueCheck - String2Double(CStr(Convert.ToInt32(dbValueCheck)))) > 0.00001 Then
            MsgBox(IniLanguage.GetMessage("Compensation interval must be equally devided by increment"))
            Exit Function
        End If

        Return True
    End Function

    ''' <summary>
    ''' Shows the negative-direction offset and reference-direction fields only in two-direction
    ''' mode, and relabels the first offset as the plus direction.
    ''' </summary>
    Private Sub chkBothDirection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBothDirection.CheckedChanged
        If chkBothDirection.Checked Then 'indicated if parameters defined in two directions
            lblOffsetNegative.Visible = True
            txtOffsetFanucNegative.Visible = True
            lblRefDir.Visible = True
            cmbRefDir.Visible = True
            _lblItem_17.Text = IniLanguage.GetMessage("Parameter area start (+ direction)")
        Else
            lblOffsetNegative.Visible = False
            txtOffsetFanucNegative.Visible = False
            lblRefDir.Visible = False
            cmbRefDir.Visible = False
            _lblItem_17.Text = IniLanguage.GetMessage("Parameter area start")
        End If
    End Sub

    ''' <summary>
    ''' Keeps the second offset 3000 away from the first when the axis is not set up as
    ''' bidirectional from read machine parameters. For example, typing 120 sets 3120, and typing
    ''' 3120 sets 120. Text that does not parse as a Short leaves the second field unchanged.
    ''' </summary>
    Private Sub txtOffSetFanuc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOffSetFanuc.TextChanged
        If cmbCType.Text = "Fanuc 30/31/32/300/310/320" Then 'if Fanuc F30
            ' The axis combo value is 1-based, so 1 is subtracted to index F30Par.
            If Not gblnMachineParameterRead OrElse (gblnMachineParameterRead AndAlso Not F30Par(Convert.ToInt16(cmbFanucAx.Text) - 1).blnBidirection) Then 'non-bidirectional compensation vs setting machine par.
                Dim shtOffset As Short
                If Short.TryParse(txtOffSetFanuc.Text, shtOffset) Then
                    If shtOffset >= 3000 Then
                        txtOffsetFanucNegative.Text = (shtOffset - 3000).ToString
                    Else
                        txtOffsetFanucNegative.Text = (3000 + shtOffset).ToString
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prompts to save first, then sets the axis name for the first three entries (X, Y, Z); any
    ''' other index keeps the current name.
    ''' </summary>
    Private Sub cmbBeckhoffAxis_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbBeckhoffAxis.SelectedIndexChanged
        If IsInitializing Then Exit Sub
        CheckSave()
        ''name change with the axis change
        If cmbBeckhoffAxis.SelectedIndex = 0 Then
            txtBeckhoffAxisName.Text = "X"
        ElseIf cmbBeckhoffAxis.SelectedIndex = 1 Then
            txtBeckhoffAxisName.Text = "Y"
        ElseIf cmbBeckhoffAxis.SelectedIndex = 2 Then
            txtBeckhoffAxisName.Text = "Z"
        End If
    End Sub

    Private Sub Label9_Click(sender As System.Object, e As System.EventArgs) Handles lblBeckhoffModuloLength.Click
    End Sub
    ''' <summary>
    ''' When the modulo setting is changed against the old compensation, the user must confirm.
    ''' Answering No reverts the box. Reverting raises this event again, and mblnSetBack makes that
    ''' one nested call exit without prompting again.
    ''' </summary>
    Private Sub chkBeckhoffModulo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkBeckhoffModulo.CheckedChanged
        ''Compatibility with the old compensation
        ''Case1: the old compenstaion is without modulo, the new one is with it; Case2: vice versa
        If mblnSetBack Then
            mblnSetBack = False
            Exit Sub
        End If
        ' The comparison with the old compensation runs only while the accumulative box is
        ' enabled.
        If chkBeckhoffAccumulative.Enabled = True Then
            If chkBeckhoffModulo.Checked = True And BeckhoffOldCompensation.blnModulo = False Then
                ' No is the default button, so pressing Enter keeps the old modulo setting.
                Dim Result As DialogResult = MessageBox.Show(IniLanguage.GetMessage("The old compensation is not a modulo compensation. Are you sure to make modulo compensation?"), "DraveRa", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                If Result = DialogResult.No Then
                    mblnSetBack = True
                    chkBeckhoffModulo.Checked = False
                    Exit Sub
                End If
            ElseIf chkBeckhoffModulo.Checked = False And BeckhoffOldCompensation.blnModulo = True Then
                Dim Result As DialogResult = MessageBox.Show(IniLanguage.GetMessage("The old compensation is a modulo compensation. Are you sure to remove modulo compensation?"), "DraveRa", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                If Result = DialogResult.No Then
                    mblnSetBack = True
                    chkBeckhoffModulo.Checked = True
                    Exit Sub
                End If

            End If
        End If
        ''Lable change with the change of check box
        If chkBeckhoffModulo.Checked Then
            lblBeckhoffModuloLength.Visible = True
            txtBeckhoffModuloLength.Visible = True
            _lblUnitmmBeckhoffModulo.Visible = True
        Else
            lblBeckhoffModuloLength.Visible = False
            txtBeckhoffModuloLength.Visible = False
            _lblUnitmmBeckhoffModulo.Visible = False
        End If

    End Sub

End Class
