' Runs the registration form. It gathers the user's name, company, address, dealer and twelve
' license option check boxes. It then either writes a registration text file or opens a
' registration URL built from the same fields. Both actions call ValidateForm first, which marks
' the first missing input with ErrorProvider1 and stops there. The save path copies the fields
' into the shared objRegInfo object and asks it for the file text, while the web path packs the
' options into a bit mask in a query string. Check box and radio handlers keep the price label and
' dealer box in step, and user messages come from the Registration.Registration resources.
Imports Microsoft.VisualBasic.DateAndTime
Imports system.math
Imports System.io
Imports Microsoft.Win32
Imports System.Resources
Imports Registration.clsRegInfo

Partial Public Class frmRegInfo


    Inherits System.Windows.Forms.Form

    Private Sub btnSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveFile.Click
        Dim resManager As ResourceManager = _
                   New ResourceManager("Registration.Registration", _
                   GetType(frmRegInfo).Assembly)

        ' Any runtime error below jumps to Err_filesaveAs. That includes a drive serial that
        ' cannot be converted to Integer, a failed dialog and a failed file write. The handler
        ' shows the error text and number and then resumes at the exit label.
        On Error GoTo Err_filesaveAs

        Dim objDialog As New System.Windows.Forms.SaveFileDialog
        Dim strFileContent As String
        Dim sw As StreamWriter
        Dim message As String

        ' Validation runs before anything is copied into objRegInfo, so a failed check leaves the
        ' object as it was.
        If Not ValidateForm() Then Exit Sub

        objRegInfo.UserName = Trim(txtUserName.Text)
        objRegInfo.CompanyName = Trim(txtCompanyName.Text)
        ' The serial is read back from the text box instead of the value stored at load time, so
        ' an edit in the box replaces it. Text that is not numeric raises an error, which goes to
        ' the handler.
        objRegInfo.DriveSerial = CType(Trim(txtDriveSerial.Text), Integer)

        objRegInfo.StreetAddress = txtStreetAddr.Text
        objRegInfo.City = txtCity.text
        objRegInfo.State = txtState.Text
        objRegInfo.ZipCode = txtZip.Text
        objRegInfo.Country = txtCountry.Text
        objRegInfo.Telephone = txtTelephone.Text
        objRegInfo.Fax = txtFax.Text
        objRegInfo.Email = Trim(txtEmail.Text)
        objRegInfo.VatId = txtVatId.Text

        ' With the dealer option selected, the typed dealer name is stored; otherwise the fixed
        ' value "Web" is used.
        If radDealer.Checked Then
            objRegInfo.Dealer = txtDealer.Text
        Else
            objRegInfo.Dealer = "Web"
        End If


        ' The option string is cleared first, so a second save after a cancelled dialog does not
        ' carry over options from the earlier attempt.
        objRegInfo.LicenseOptionString = ""

        ' Each checked box adds its Tag followed by CRLF, in box order. For example, with boxes 2
        ' and 5 checked the result is Tag2, CRLF, Tag5, CRLF. The first box assigns instead of
        ' appending, which is the same as appending to the empty string.
        If CheckBox1.Checked Then objRegInfo.LicenseOptionString = CheckBox1.Tag & vbCrLf
        If CheckBox2.Checked Then objRegInfo.LicenseOptionString &= CheckBox2.Tag & vbCrLf
        If CheckBox3.Checked Then objRegInfo.LicenseOptionString &= CheckBox3.Tag & vbCrLf
        If CheckBox4.Checked Then objRegInfo.LicenseOptionString &= CheckBox4.Tag & vbCrLf
        If CheckBox5.Checked Then objRegInfo.LicenseOptionString &= CheckBox5.Tag & vbCrLf
        If CheckBox6.Checked Then objRegInfo.LicenseOptionString &= CheckBox6.Tag & vbCrLf

        ' Multi- languages
        If CheckBox7.Checked Then objRegInfo.LicenseOptionString &= CheckBox7.Tag & vbCrLf
        If CheckBox8.Checked Then objRegInfo.LicenseOptionString &= CheckBox8.Tag & vbCrLf
        If CheckBox9.Checked Then objRegInfo.LicenseOptionString &= CheckBox9.Tag & vbCrLf
        If CheckBox10.Checked Then objRegInfo.LicenseOptionString &= CheckBox10.Tag & vbCrLf
        ' add Portuguese
        If CheckBox11.Checked Then objRegInfo.LicenseOptionString &= CheckBox11.Tag & vbCrLf
        If CheckBox12.Checked Then objRegInfo.LicenseOptionString &= CheckBox12.Tag & vbCrLf

        objDialog.Filter = "txt files (*.txt)|*.txt"
        objDialog.Title = "Give the name of the file to be saved"
        ' If the dialog is cancelled, nothing is written and the form stays open. objRegInfo still
        ' holds the values copied above.
        If objDialog.ShowDialog() = DialogResult.OK Then

            ' Passing False for the append flag makes the writer replace an existing file at that
            ' path.
            sw = New StreamWriter(objDialog.FileName, False)
            strFileContent = objRegInfo.GenRegistrationText

            sw.Write(strFileContent)
            sw.Close()
            ' displays the whole file name.
            MsgBox(String.Format(resManager.GetString("strRegSaveFile"), objDialog.FileName), _
                MsgBoxStyle.Information, objRegInfo.AppName)

            Me.Close()
        End If
Exit_filesaveAs:
        Exit Sub

Err_filesaveAs:
        message = "The following Error occurred btnSaveFile_Click (frmRegInfo.vb):" & vbCrLf
        message &= Err.Description & vbCrLf
        message &= "Number: " & Err.Number.ToString & vbCrLf

        ' For test only
        MsgBox(message)
        Resume Exit_filesaveAs

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim resManager As ResourceManager = _
                    New ResourceManager("Registration.Registration", _
                    GetType(frmRegInfo).Assembly)

        ' Closing while the stored user name is exactly "Demo" first shows the localized warning.
        If objRegInfo.UserName = "Demo" Then
            MsgBox(resManager.GetString("strRegWarning"), MsgBoxStyle.Information, objRegInfo.AppName)
        End If
        Me.Close()
    End Sub


    Private Sub btnSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendMail.Click

        Dim resManager As ResourceManager = _
                   New ResourceManager("Registration.Registration", _
                   GetType(frmRegInfo).Assembly)

        ' Errors from here on, such as a failed Process.Start, show the localized email failure
        ' message. Execution then resumes at Exit_Sendmail so the wait cursor is reset.
        On Error GoTo Err_Sendmail

        Dim liOptInt As Integer
        Dim liOptSep As Integer
        Dim lsMail As String
        Dim lsSep As String
        ' The base address of the registration page is read from the RegistUrl application
        ' setting.
        Dim lsRegUrl As String = _
        System.Configuration.ConfigurationSettings.AppSettings("RegistUrl")

        Me.Cursor = Cursors.WaitCursor
        ' A failed check jumps to the exit label instead of using Exit Sub, so the cursor set just
        ' above is restored.
        If Not ValidateForm() Then GoTo Exit_Sendmail

        ' liOptInt collects one bit per check box, and liOptSep doubles after each box. That gives
        ' CheckBox1 the value 1, CheckBox2 the value 2 and so on up to CheckBox12 at 2048. For
        ' example, boxes 1, 3 and 7 checked give 1 + 4 + 64 = 69.
        liOptInt = 0
        liOptSep = 1
        If CheckBox1.Checked Then liOptInt += liOptSep
        liOptSep *= 2

        If CheckBox2.Checked Then liOptInt += liOptSep
        liOptSep *= 2

        If CheckBox3.Checked Then liOptInt += liOptSep
        liOptSep *= 2

        If CheckBox4.Checked Then liOptInt += liOptSep
        liOptSep *= 2

        If CheckBox5.Checked Then liOptInt += liOptSep
        liOptSep *= 2

        If CheckBox6.Checked Then liOptInt += liOptSep
        liOptSep *= 2

        ' multi- language
        If CheckBox7.Checked Then liOptInt += liOptSep
        liOptSep *= 2

        If CheckBox8.Checked Then liOptInt += liOptSep
        liOptSep *= 2

        If CheckBox9.Checked Then liOptInt += liOptSep
        liOptSep *= 2

        If CheckBox10.Checked Then liOptInt += liOptSep
        liOptSep *= 2
        ' add Portuguese
        If CheckBox11.Checked Then liOptInt += liOptSep
        liOptSep *= 2
        If CheckBox12.Checked Then liOptInt += liOptSep

        ' Each user-entered value is trimmed and percent-encoded with Uri.EscapeDataString before
        ' it is appended as a query parameter. The license option mask is sent as a plain decimal
        ' number.
        lsMail = lsRegUrl & "?App=DraveRa&User=" & Uri.EscapeDataString(Me.txtUserName.Text.Trim)
        lsMail &= "&Company=" & Uri.EscapeDataString(Me.txtCompanyName.Text.Trim)
        lsMail &= "&HDSerial=" & Uri.EscapeDataString(Me.txtDriveSerial.Text.Trim)
        lsMail &= "&License=" & liOptInt.ToString
        If Me.radWeb.Checked Then
            lsMail &= "&Dealer=Web"
        Else
            lsMail &= "&Dealer=" & Uri.EscapeDataString(Me.txtDealer.Text.Trim)
        End If

        ' The nine contact fields go into one Contact parameter, separated by "!". They are
        ' escaped one by one, so the separators stay between the encoded parts.
        lsSep = "!"
        lsMail &= _
        "&Contact=" & Uri.EscapeDataString(Me.txtStreetAddr.Text.Trim) & lsSep & _
                Uri.EscapeDataString(Me.txtCity.Text.Trim) & lsSep & _
                Uri.EscapeDataString(Me.txtState.Text.Trim) & lsSep & _
                Uri.EscapeDataString(Me.txtZip.Text.Trim) & lsSep & _
                Uri.EscapeDataString(Me.txtCountry.Text.Trim) & lsSep & _
                Uri.EscapeDataString(Me.txtTelephone.Text.Trim) & lsSep & _
                Uri.EscapeDataString(Me.txtFax.Text.Trim) & lsSep & _
                Uri.EscapeDataString(Me.txtEmail.Text) & lsSep & _
                Uri.EscapeDataString(Me.txtVatId.Text.Trim)

        ' Process.Start hands the URL to the shell, which opens it in the default handler for that
        ' scheme, normally the web browser. The form closes only if this call succeeds.
        System.Diagnostics.Process.Start(lsMail)

        Me.Close()

Exit_Sendmail:
        Me.Cursor = Cursors.Default
        Exit Sub

Err_Sendmail:
        MsgBox(resManager.GetString("strEmailFail"), MsgBoxStyle.Critical, objRegInfo.AppName)
        Resume Exit_Sendmail

    End Sub

    ''' <summary>
    ''' Reads the drive serial from clsRegInfo.GetHardDriveSerial when the form opens, stores it in
    ''' objRegInfo and shows it in the text box. btnSaveFile_Click later parses it back from that
    ''' box.
    ''' </summary>
    Private Sub frmRegInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        objRegInfo.DriveSerial = clsRegInfo.GetHardDriveSerial()
        txtDriveSerial.Text = CType(objRegInfo.DriveSerial, String)
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Flags an empty user name as soon as the box loses focus. It never sets e.Cancel, so focus
    ''' can still move on. ValidateForm repeats this check when a button is pressed.
    ''' </summary>
    Private Sub txtUserName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtUserName.Validating
        Dim resManager As ResourceManager = _
                   New ResourceManager("Registration.Registration", _
                   GetType(frmRegInfo).Assembly)

        If txtUserName.Text = "" Then
            ErrorProvider1.SetError(txtUserName, resManager.GetString("strUserName"))
        Else
            ErrorProvider1.SetError(txtUserName, "")
        End If

    End Sub

    Private Sub txtCompanyName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCompanyName.Validating
        Dim resManager As ResourceManager = _
                   New ResourceManager("Registration.Registration", _
                   GetType(frmRegInfo).Assembly)

        If txtCompanyName.Text = "" Then
            ErrorProvider1.SetError(txtCompanyName, resManager.GetString("strCompanyName"))
        Else
            ErrorProvider1.SetError(txtCompanyName, "")
        End If

    End Sub


    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If txtEmail.Text.IndexOf("@") < 1 Or txtEmail.Text.IndexOf(".") < txtEmail.Text.IndexOf("@") Then
            ErrorProvider1.SetError(txtEmail, "Email address format error!")
        Else
            ErrorProvider1.SetError(txtEmail, "")
        End If
    End Sub

    ''' <summary>
    ''' The total starts at 190 and adds 200 for each checked box. For example, three checked boxes
    ''' give 190 + 600 = 790, shown as "790 €".
    ''' </summary>
    Private Sub SumPrice()
        Dim liPrice As Integer = 190
        If CheckBox1.Checked Then
            liPrice += 200
        End If
        If CheckBox2.Checked Then
            liPrice += 200
        End If
        If CheckBox3.Checked Then
            liPrice += 200
        End If
        If CheckBox4.Checked Then
            liPrice += 200
        End If
        If CheckBox5.Checked Then
            liPrice += 200
        End If
        If CheckBox6.Checked Then
            liPrice += 200
        End If
        If CheckBox7.Checked Then
            liPrice += 200
        End If
        If CheckBox8.Checked Then
            liPrice += 200
        End If
        If CheckBox9.Checked Then
            liPrice += 200
        End If
        If CheckBox10.Checked Then
            liPrice += 200
        End If
        If CheckBox11.Checked Then
            liPrice += 200
        End If
        If CheckBox12.Checked Then
            liPrice += 200
        End If

        lblPriceSum.Text = liPrice.ToString & " €"

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Checking any box clears the "at least one option" error that ValidateForm may have set
        ' on the group. Every change, whether the box is checked or cleared, recomputes the price.
        If CheckBox1.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

    ''' <summary>
    ''' When the web option is selected, the price and VAT labels are enabled and the dealer name
    ''' box is disabled.
    ''' </summary>
    Private Sub radWeb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radWeb.CheckedChanged
        If radWeb.Checked Then
            lblPriceSum.Enabled = True
            lblVATNotIncluded.Enabled = True
            txtDealer.Enabled = False
        Else
            txtDealer.Enabled = False
            lblPriceSum.Enabled = False
            lblVATNotIncluded.Enabled = False
        End If

    End Sub

    Private Sub radDealer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDealer.CheckedChanged
        ' This tests radWeb rather than radDealer. It enables the dealer name box and the price
        ' labels only while the web option is not selected.
        If radWeb.Checked Then
            lblPriceSum.Enabled = False
            lblVATNotIncluded.Enabled = False
            txtDealer.Enabled = False
        Else
            txtDealer.Enabled = True
            lblPriceSum.Enabled = True
            lblVATNotIncluded.Enabled = True
        End If
    End Sub

    Private Function ValidateForm() As Boolean
        Dim resManager As ResourceManager = _
                   New ResourceManager("Registration.Registration", _
                   GetType(frmRegInfo).Assembly)

        ' All four error markers are cleared first, so a marker from an earlier attempt disappears
        ' once that input is fixed.
        ErrorProvider1.SetError(txtUserName, "")
        ErrorProvider1.SetError(txtCompanyName, "")
        ErrorProvider1.SetError(boxLicenseOption, "")
        ErrorProvider1.SetError(txtDealer, "")

        ' The checks run in a fixed order and return at the first failure, so at most one field is
        ' marked per call. Name and company are compared with "" without trimming.
        If txtUserName.Text = "" Then
            ErrorProvider1.SetError(txtUserName, resManager.GetString("strUserName"))
            Return False
        ElseIf txtCompanyName.Text = "" Then
            ErrorProvider1.SetError(txtCompanyName, resManager.GetString("strCompanyName"))
            Return False
        ElseIf Not (CheckBox1.Checked Or CheckBox2.Checked Or CheckBox3.Checked Or _
                CheckBox4.Checked Or CheckBox5.Checked Or CheckBox6.Checked Or _
                CheckBox7.Checked Or CheckBox8.Checked Or CheckBox9.Checked Or _
                CheckBox10.Checked Or CheckBox11.Checked Or CheckBox12.Checked _
                ) Then
            ErrorProvider1.SetError(boxLicenseOption, resManager.GetString("AtLease1Ctrl"))
            Return False
        ElseIf radDealer.Checked And txtDealer.Text = "" Then
            ErrorProvider1.SetError(txtDealer, resManager.GetString("ForgotDealerName"))
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Like the handlers for boxes 1 to 6, this clears the group error when the box is checked and
    ''' refreshes the price total.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

    Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        If CheckBox11.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        If CheckBox12.Checked Then ErrorProvider1.SetError(boxLicenseOption, "")
        SumPrice()
    End Sub

End Class
