' Loads old axis compensation files for two controller types into the form and checks
' modulo-related input. ReadFileBeckhoff and ReadFile840D each ask for a file through CMDialog1,
' store its folder in the INI file, fill the passed compensation object through a reader function,
' and then set the modulo, accumulative and axis controls from it. The modulo lengths derived
' there are kept in msngModuloLengthBeckhoffKeep and msngModuloLength840DKeep. The LostFocus
' handlers use these kept values to restore or confirm edits. The validation functions compare the
' entered modulo length with the interval and with the span of fTargetValue.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Globalization

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Beckhoff old compensation"
    ' Define object for reading of old compensation file

    '  Read values from a compensation file
    ' ====================================
    Public Sub ReadFileBeckhoff(ByRef BeckhoffOldCompensation As BeckhoffModule.BeckhoffOldCompRead)
        ' The ByRef object is reset with Clear before reading and again when the reader reports
        ' failure; this method sets gblnMachineParameterRead only when the read succeeds.
        Dim strFilePath As String
        Dim intPosition As Integer
        Dim strFileName As String
        Try
            Cursor = Cursors.Default

            CMDialog1.DialogTitle = IniLanguage.GetMessage("Select Beckhoff compensation file to open")
            CMDialog1.FileName = ""
            ' With CancelError set, cancelling the dialog raises an exception instead of returning
            ' an empty name, and the Catch block recognises it through the HelpLink text and stays
            ' silent.
            CMDialog1.CancelError = True
            CMDialog1.Flags = &H1004
            CMDialog1.DefaultExt = "*.lis"
            CMDialog1.Filter = IniLanguage.GetMessage("Beckhoff compensation file") & " (*.lis)|*.lis|" & IniLanguage.GetMessage("Other") & " (*.*)|*.*"
            CMDialog1.FilterIndex = 1

            ' Each controller type keeps its own last folder in a separate INI section, starting
            ' at C:\ when none is stored yet.
            CMDialog1.InitDir = getIni("Beckhoff", "InitDir", "C:\", IniFilename)
            CMDialog1.ShowOpen()

            strFileName = CMDialog1.FileName
            Cursor = Cursors.WaitCursor
            ' The folder kept for the next dialog is everything up to and including the last
            ' backslash, e.g. C:\Data\axis1.lis gives C:\Data\. Without a backslash the position
            ' is -1 and an empty folder is stored.
            intPosition = CMDialog1.FileName.LastIndexOfAny("\")
            strFilePath = CMDialog1.FileName.Substring(0, intPosition + 1)
            WriteIni("Beckhoff", "InitDir", strFilePath, IniFilename)

            ' This command reads the complete file
            ' ===========================================================================
            BeckhoffOldCompensation.Clear()

            If ReadCompensationFileBeckhoff(strFileName, BeckhoffOldCompensation) = True Then
                MsgBox(IniLanguage.GetMessage("Compensation file read successfully."))
                ' Define some check boxes with default values.
                ' ============================================
                chkBeckhoffAccumulative.Enabled = True
                chkBeckhoffAccumulative.Checked = True

                If BeckhoffOldCompensation.blnModulo = True Then
                    'obtain the modulo length
                    chkBeckhoffModulo.Checked = True
                    ' The span runs from the target at index 1 to the last target, so index 0 of
                    ' sngTarget is not included; for targets 0 to 360 the box shows 360.0000. The
                    ' same difference is kept unformatted for the LostFocus comparison.
                    txtBeckhoffModuloLength.Text = (BeckhoffOldCompensation.sngTarget(BeckhoffOldCompensation.sngTarget.Length - 1) - BeckhoffOldCompensation.sngTarget(1)).ToString("####0.0000", CultureInfo.InvariantCulture)
                    msngModuloLengthBeckhoffKeep = BeckhoffOldCompensation.sngTarget(BeckhoffOldCompensation.sngTarget.Length - 1) - BeckhoffOldCompensation.sngTarget(1)
                Else
                    chkBeckhoffModulo.Checked = False
                    txtBeckhoffModuloLength.Text = "0"
                    msngModuloLengthBeckhoffKeep = 0
                End If

                If BeckhoffOldCompensation.blnBidirection = True Then
                    chkBeckhoffBidirectional.Checked = True
                Else
                    chkBeckhoffBidirectional.Checked = False
                End If
                gblnMachineParameterRead = True
            Else
                MsgBox(IniLanguage.GetMessage("Error in compensation parameter file reading."))
                BeckhoffOldCompensation.Clear()
            End If

            ' Fill combobox
            ' =============
            cmbBeckhoffAxis.SelectedIndex = -1
            ' Resetting to -1 first makes the next assignment a real change even when the same
            ' index was already selected, so selection-change handling runs again. Axis numbers
            ' are 1-based, hence the minus one.
            cmbBeckhoffAxis.SelectedIndex = BeckhoffOldCompensation.shtAxisNumber - 1

            ' This runs after success and failure alike, so after a failed read the box shows
            ' whatever the cleared object holds.
            txtBeckhoffAxisName.Text = BeckhoffOldCompensation.strAxisName

            Exit Sub

        Catch ex As Exception
            ' Exceptions whose HelpLink mentions 32755 are swallowed. Every other exception,
            ' including one without a HelpLink, is shown in full.
            If ex.HelpLink Is Nothing Then
                MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Error") ' "#32755 Canceln wurde vom Benutzer gewählt"
            Else
                If ex.HelpLink.IndexOf("32755") = -1 Then
                    MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Error")
                End If
            End If
            Exit Sub
        Finally
            ' Runs on every exit path, including both Exit Sub statements, so the wait cursor set
            ' after the dialog does not stay on.
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region "Siemens 840D old compensation"

    '  Read values from a compensation file
    ' ====================================
    Public Sub ReadFile840D(ByRef S840DOldCompensation As Siemens840.S840DOldCompRead)
        ' Same flow as ReadFileBeckhoff, but here the modulo length comes from the file's sngMax
        ' minus sngMin and the encoder index is displayed as well.
        Dim strFilePath As String
        Dim intPosition As Integer
        Dim strFileName As String
        Try
            Cursor = Cursors.Default

            CMDialog1.DialogTitle = IniLanguage.GetMessage("Select Siemens 840D compensation file to open")
            CMDialog1.FileName = ""
            CMDialog1.CancelError = True
            CMDialog1.Flags = &H1004
            CMDialog1.DefaultExt = "*.txt"
            CMDialog1.Filter = IniLanguage.GetMessage("Beckhoff compensation file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("Other") & " (*.*)|*.*"
            CMDialog1.FilterIndex = 1

            CMDialog1.InitDir = getIni("Siemens 840D", "InitDir", "C:\", IniFilename)
            CMDialog1.ShowOpen()

            strFileName = CMDialog1.FileName
            Cursor = Cursors.WaitCursor
            intPosition = CMDialog1.FileName.LastIndexOfAny("\")
            strFilePath = CMDialog1.FileName.Substring(0, intPosition + 1)
            WriteIni("Siemens 840D", "InitDir", strFilePath, IniFilename)

            ' This command reads the complete file
            ' ===========================================================================

            S840DOldCompensation.Clear()

            If ReadCompensationFile840D(strFileName, S840DOldCompensation) = True Then
                MsgBox(IniLanguage.GetMessage("Compensation file read successfully."))

                ' Setting chkModulo840D.Checked raises chkModulo840D_CheckedChanged, which shows
                ' or hides the modulo length controls.
                If S840DOldCompensation.blnModulo = True Then
                    'obtain the modulo length
                    chkModulo840D.Checked = True
                    'END obtain the modulo length
                    txtModuloLength840D.Text = (S840DOldCompensation.sngMax - S840DOldCompensation.sngMin).ToString("####0.0###", CultureInfo.InvariantCulture)
                    ' e.g. sngMin 0 and sngMax 360 give 360. The format "####0.0###" prints at
                    ' least one and at most four decimals, here "360.0".
                    msngModuloLength840DKeep = (S840DOldCompensation.sngMax - S840DOldCompensation.sngMin)
                Else
                    chkModulo840D.Checked = False
                    txtModuloLength840D.Text = "0"
                    msngModuloLength840DKeep = 0
                End If
                ' Define some check boxes with default values.
                ' ============================================
                chkAccumulative840D.Enabled = True
                chkAccumulative840D.Checked = True
                gblnMachineParameterRead = True
            Else
                MsgBox(IniLanguage.GetMessage("Error in compensation parameter file reading."))
                S840DOldCompensation.Clear()
            End If

            txtAxName840D.Text = S840DOldCompensation.strAxisName
            txtEncoder840D.Text = S840DOldCompensation.shtEncoderIndex.ToString(CultureInfo.InvariantCulture)

            Exit Sub

        Catch ex As Exception
            If ex.HelpLink Is Nothing Then
                MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Error") ' "#32755 Canceln wurde vom Benutzer gewählt"
            Else
                If ex.HelpLink.IndexOf("32755") = -1 Then
                    MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Error")
                End If
            End If
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub chkModulo840D_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkModulo840D.CheckedChanged
        ' Reverting Checked below raises this event again, and the flag makes that nested call
        ' return at once. This way the user is not asked twice and the control visibility keeps
        ' its previous state.
        If mblnSetBack = True Then
            mblnSetBack = False
            Exit Sub
        End If

        ' The prompts apply only while chkAccumulative840D is enabled, which ReadFile840D does
        ' after a successful read. They warn when the checkbox disagrees with the old file's
        ' modulo flag, with No as the default answer.
        If chkAccumulative840D.Enabled = True Then
            ' read compensation file
            If chkModulo840D.Checked = True And S840DOldCompensation.blnModulo = False Then
                If MessageBox.Show(IniLanguage.GetMessage("The old compensation is not a modulo compensation. Are you sure to make modulo compensation?"), "DraveRa", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    mblnSetBack = True
                    chkModulo840D.Checked = False
                    Exit Sub
                End If
            ElseIf chkModulo840D.Checked = False And S840DOldCompensation.blnModulo = True Then
                If MessageBox.Show(IniLanguage.GetMessage("The old compensation is a modulo compensation. Are you sure to remove modulo compensation?"), "DraveRa", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    mblnSetBack = True
                    chkModulo840D.Checked = True
                    Exit Sub
                End If
            End If
        End If

        If chkModulo840D.Checked Then
            lblModuloLength840D.Visible = True
            txtModuloLength840D.Visible = True
            _lblUnitmm840DModulo.Visible = True
        Else
            lblModuloLength840D.Visible = False
            txtModuloLength840D.Visible = False
            _lblUnitmm840DModulo.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' On the first failing check this focuses the offending text box and returns False. The Exit
    ''' Function paths in the modulo checks also yield False, the Boolean default.
    ''' </summary>
    Private Function Validate840DInput() As Boolean
        Dim i As Integer
        Dim sngMaxTarget, sngMinTarget, sngTargetLength As Single
        Dim vntRatio As Object

        If Len(txtAxName840D.Text) = 0 Then
            MsgBox(IniLanguage.GetMessage("Check input values!"))
            txtAxName840D.Focus()
            Return False
        End If
        If Not IsNumeric(txtInterval840D.Text) Then
            MsgBox(IniLanguage.GetMessage("Check input values!"))
            txtInterval840D.Focus()
            Return False
        End If
        ' The interval must lie between 0.01 and 9999 inclusive.
        If String2Double(txtInterval840D.Text) < 0.01 Or String2Double(txtInterval840D.Text) > 9999 Then
            MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
            txtInterval840D.Focus()
            Return False
        End If
        If Not IsNumeric(txtAccuracy840D.Text) Then
            MsgBox(IniLanguage.GetMessage("Check input values!"))
            txtAccuracy840D.Focus()
            Return False
        End If
        ' The accuracy must equal one of the eight powers of ten from 1 down to 0.0000001; e.g.
        ' 0.001 passes, while 0.002 fails.
        If String2Double(txtAccuracy840D.Text) <> 1 And String2Double(txtAccuracy840D.Text) <> 1 / 10 And String2Double(txtAccuracy840D.Text) <> 1 / 100 And String2Double(txtAccuracy840D.Text) <> 1 / 1000 And String2Double(txtAccuracy840D.Text) <> 1 / 10000 And String2Double(txtAccuracy840D.Text) <> 1 / 100000 And String2Double(txtAccuracy840D.Text) <> 1 / 1000000 And String2Double(txtAccuracy840D.Text) <> 1 / 10000000 Then
            MsgBox(IniLanguage.GetMessage("Value not in valid area!"))
            txtAccuracy840D.Focus()
            Return False
        End If
        If chkModulo840D.Checked Then
            If Not IsNumeric(txtModuloLength840D.Text) Then
                MessageBox.Show(IniLanguage.GetMessage("Modulo length must be a number. Please check your input values!"), "DraveRa", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtModuloLength840D.Focus()
                Exit Function
            End If
            If String2Double(txtModuloLength840D.Text) <= 0 Then
                MsgBox(IniLanguage.GetMessage("Modulo length must be positive. Please check your input values!"))
                txtModuloLength840D.Focus()
                Exit Function
            End If
            ' e.g. 360 / 0.5 = 720 passes, while 360 / 0.7 ≈ 514.29 is 0.29 away from a whole
            ' number, far above the 0.001 tolerance, and is rejected.
            vntRatio = String2Double(txtModuloLength840D.Text) / String2Double(txtInterval840D.Text)
            ' Round returns the nearest whole number for ratios of any size.
            If Abs(vntRatio - Round(CDbl(vntRatio))) > 0.001 Then
                MessageBox.Show(IniLanguage.GetMessage("Modulo length must be an integer times of interval. Please check your input values!"), "DraveRa", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtInterval840D.Focus()
                Return False
            End If
            ' The scan starts at index 1, and min and max start at opposite extremes so the first
            ' element replaces both. If no element lies beyond index 0, the span stays hugely
            ' negative and every modulo length fails the next check.
            sngMinTarget = Single.MaxValue
            sngMaxTarget = Single.MinValue
            For i = 1 To fTargetValue.Length - 1
                If fTargetValue(i) > sngMaxTarget Then sngMaxTarget = fTargetValue(i)
                If fTargetValue(i) < sngMinTarget Then sngMinTarget = fTargetValue(i)
            Next i

            sngTargetLength = sngMaxTarget - sngMinTarget
            ' The modulo length may exceed the measured span by at most 0.0001; e.g. targets from
            ' 0 to 350 reject a modulo length of 360.
            If String2Double(txtModuloLength840D.Text) - sngTargetLength > 0.0001 Then
                MessageBox.Show(IniLanguage.GetMessage("Modulo length should not be larger than measurement length. Please check your input values!"), "DraveRa", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtModuloLength840D.Focus()
                Return False
            End If
        End If
        Return True

    End Function

    ''' <summary>
    ''' Checks user edits against msngModuloLength840DKeep, the value from the file or the last
    ''' accepted one. Non-numeric text is replaced by the kept value, while a non-positive number
    ''' stays in the box and is only refocused.
    ''' </summary>
    Private Sub txtModuloLength840D_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModuloLength840D.LostFocus
        If Not IsNumeric(txtModuloLength840D.Text) Then
            MessageBox.Show(IniLanguage.GetMessage("Modulo length must be a number. Please check your input values!"), "DraveRa", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtModuloLength840D.Text = msngModuloLength840DKeep.ToString("####0.0###", CultureInfo.InvariantCulture)
            txtModuloLength840D.Focus()
            Exit Sub
        End If
        If String2Double(txtModuloLength840D.Text) <= 0 Then
            MsgBox(IniLanguage.GetMessage("Modulo length must be positive. Please check your input values!"))
            txtModuloLength840D.Focus()
            Exit Sub
        End If

        ' Asks only when accumulating onto an enabled old compensation and the new length differs
        ' by more than 0.0001. e.g. kept 360 and typed 180 prompts: Yes keeps 180, No puts back
        ' "360.0".
        If chkAccumulative840D.Checked And chkAccumulative840D.Enabled And Abs(msngModuloLength840DKeep - String2Double(txtModuloLength840D.Text)) > 0.0001 Then
            If MessageBox.Show(IniLanguage.GetMessage("You are changing the modulo length so that it will be different from the old modulo length, are you sure?"), "DraveRa", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                msngModuloLength840DKeep = String2Double(txtModuloLength840D.Text)
            Else
                txtModuloLength840D.Text = (msngModuloLength840DKeep.ToString("####0.0###", CultureInfo.InvariantCulture))
                txtModuloLength840D.Focus()
            End If
        End If
        ' Every path that reaches here updates the kept value, so without a prompt it simply
        ' follows the text; after No it re-reads the restored text.
        msngModuloLength840DKeep = String2Double(txtModuloLength840D.Text)
    End Sub

    ''' <summary>
    ''' Same checks as the 840D box, except that a non-positive entry is also replaced by the kept
    ''' value, and focus is set before the text is restored.
    ''' </summary>
    Private Sub txtBeckhoffModuloLength_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBeckhoffModuloLength.LostFocus
        If Not IsNumeric(txtBeckhoffModuloLength.Text) Then
            MessageBox.Show(IniLanguage.GetMessage("Modulo length must be a number!"), "DraveRa", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtBeckhoffModuloLength.Focus()
            txtBeckhoffModuloLength.Text = (msngModuloLengthBeckhoffKeep.ToString("####0.0###", CultureInfo.InvariantCulture))
            Exit Sub
        End If
        If String2Double(txtBeckhoffModuloLength.Text) <= 0 Then
            MsgBox(IniLanguage.GetMessage("Modulo length must be positive!"))
            txtBeckhoffModuloLength.Focus()
            txtBeckhoffModuloLength.Text = (msngModuloLengthBeckhoffKeep.ToString("####0.0###", CultureInfo.InvariantCulture))
            Exit Sub
        End If
        If chkBeckhoffAccumulative.Checked And chkBeckhoffAccumulative.Enabled And Abs(msngModuloLengthBeckhoffKeep - String2Double(txtBeckhoffModuloLength.Text)) > 0.0001 Then
            If MessageBox.Show(IniLanguage.GetMessage("You are changing the modulo length so that it will be different from the old modulo length, are you sure?"), "DraveRa", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                msngModuloLengthBeckhoffKeep = String2Double(txtBeckhoffModuloLength.Text)
            Else
                txtBeckhoffModuloLength.Text = (msngModuloLengthBeckhoffKeep.ToString("####0.0###", CultureInfo.InvariantCulture))
                txtBeckhoffModuloLength.Focus()
            End If
        End If
        msngModuloLengthBeckhoffKeep = String2Double(txtBeckhoffModuloLength.Text)
    End Sub

    ''' <summary>
    ''' Returns Object: the two Exit Function paths yield Nothing, the span check returns False, and
    ''' success returns True. Only the modulo length is checked, and only while chkBeckhoffModulo is
    ''' ticked.
    ''' </summary>
    Private Function ValidateBeckhoffInput() As Object
        Dim i As Integer
        Dim sngMaxTarget, sngMinTarget, sngTargetLength As Single

        If chkBeckhoffModulo.Checked Then
            If Not IsNumeric(txtBeckhoffModuloLength.Text) Then
                MessageBox.Show(IniLanguage.GetMessage("Modulo length must be a number!"), "DraveRa", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtBeckhoffModuloLength.Focus()
                Exit Function
            End If
            If String2Double(txtBeckhoffModuloLength.Text) <= 0 Then
                MsgBox(IniLanguage.GetMessage("Modulo length must be positive!"))
                txtBeckhoffModuloLength.Focus()
                Exit Function
            End If
            sngMinTarget = Single.MaxValue
            sngMaxTarget = Single.MinValue
            ' Span of fTargetValue from index 1, as in Validate840DInput, and the modulo length
            ' may exceed it by no more than 0.0001.
            For i = 1 To fTargetValue.Length - 1
                If fTargetValue(i) > sngMaxTarget Then sngMaxTarget = fTargetValue(i)
                If fTargetValue(i) < sngMinTarget Then sngMinTarget = fTargetValue(i)
            Next i

            sngTargetLength = sngMaxTarget - sngMinTarget
            If String2Double(txtBeckhoffModuloLength.Text) - sngTargetLength > 0.0001 Then
                MessageBox.Show(IniLanguage.GetMessage("Modulo length should not be larger than measurement length. Please check your input values!"), "DraveRa", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtBeckhoffModuloLength.Focus()
                Return False
            End If
        End If
        Return True

    End Function

#End Region

End Class
