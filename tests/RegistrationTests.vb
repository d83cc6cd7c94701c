Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Resources
Imports Microsoft.Win32
Imports Registration

' Registration and trial licence (also the licence check of the start): the trial data clsRegInfo keeps
' under HKCU\<key>, the request text and frmRegInfo's checks.
' Every key is made under a test name of its own and deleted afterwards; the program's keys are
' never touched. No path here reaches a MsgBox or a modal dialog.
<TestFixture>
Public Class RegistrationTests

    Private Const TestRoot As String = "SOFTWARE\DraveRa.Tests"
    Private mstrKey As String

    <SetUp>
    Public Sub Init()
        mstrKey = TestRoot & "\" & Guid.NewGuid().ToString("N")
    End Sub

    <TearDown>
    Public Sub Done()
        Registry.CurrentUser.DeleteSubKeyTree(TestRoot, False)
    End Sub

    ' frmMain_Load on the first start: nothing stored, so a demo copy without install date; the
    ' date it writes is what a later start reads.
    <Test>
    Public Sub FirstStartIsDemoAndWritesTheInstallDate()
        Dim reg As New clsRegInfo
        Assert.IsTrue(reg.ReadRegInfoRegistry(mstrKey))
        Assert.AreEqual("Demo", reg.UserName)
        Assert.IsFalse(reg.IsDateRegExist(mstrKey))
        Assert.IsFalse(reg.ReadDateRegistry(mstrKey))
        reg.InstallDate = Today
        Assert.IsTrue(reg.WriteDateRegistry(mstrKey))

        Dim later As New clsRegInfo
        Assert.IsTrue(later.IsDateRegExist(mstrKey))
        Assert.IsTrue(later.ReadDateRegistry(mstrKey))
        Assert.AreEqual(Today, later.InstallDate)
        Assert.AreNotEqual("false", later.Valid)
    End Sub

    ' Once marked invalid, every later start takes the "expired" branch, whatever the date says.
    <Test>
    Public Sub WriteUserInvalidExpiresLaterStarts()
        Dim reg As New clsRegInfo
        reg.InstallDate = Today
        reg.WriteDateRegistry(mstrKey)
        Assert.IsTrue(reg.WriteUserInvalid(mstrKey))

        Dim later As New clsRegInfo
        Assert.IsTrue(later.ReadDateRegistry(mstrKey))
        Assert.AreEqual("false", later.Valid)
        Assert.AreEqual(Today, later.InstallDate)

        ' With the date removed the key still counts, so no new trial starts.
        Registry.CurrentUser.OpenSubKey(mstrKey, True).DeleteValue("InstallDate")
        Assert.IsTrue(later.IsDateRegExist(mstrKey))
        Assert.IsFalse(later.ReadDateRegistry(mstrKey))
    End Sub

    <Test>
    Public Sub RegistrationTextHoldsTheEnteredFields()
        Dim reg As New clsRegInfo
        Dim values() As String = {"DraveRa 3.1", "register@vendor.example", "Ann User", "Acme", "1 Main St", _
            "Springfield", "IL", "62701", "USA", "+1 555 0100", "+1 555 0101", "ann@acme.example", "DE123", "Dealer X"}
        reg.AppName = values(0) : reg.RegEmail = values(1) : reg.UserName = values(2)
        reg.CompanyName = values(3) : reg.StreetAddress = values(4) : reg.City = values(5)
        reg.State = values(6) : reg.ZipCode = values(7) : reg.Country = values(8)
        reg.Telephone = values(9) : reg.Fax = values(10) : reg.Email = values(11)
        reg.VatId = values(12) : reg.Dealer = values(13)
        reg.DriveSerial = -123456789
        reg.LicenseOptionString = "Fanuc 0i" & vbCrLf & "Beckhoff" & vbCrLf

        Dim text As String = reg.GenRegistrationText()
        For Each v As String In values
            StringAssert.Contains(v, text)
        Next
        StringAssert.Contains("-123456789", text)
        StringAssert.EndsWith("Fanuc 0i" & vbCrLf & "Beckhoff" & vbCrLf, text)
    End Sub

    ' Send stops at the first missing entry and marks it with the Registration message; the form
    ' stays open and nothing is sent (the last step would start the browser, so it is left out).
    <Test>
    Public Sub RegInfoFormRefusesMissingEntries()
        Dim res As New ResourceManager("Registration.Registration", GetType(clsRegInfo).Assembly)
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        Try
            Using frm As New frmRegInfo("DraveRa ", "register@vendor.example", "en-US")
                frm.Show()
                Dim errors As ErrorProvider = GetType(frmRegInfo).GetProperty("ErrorProvider1", _
                    BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm, Nothing)
                Dim send As Button = Box(frm, "btnSendMail")

                send.PerformClick()
                Assert.AreEqual(res.GetString("strUserName"), errors.GetError(Box(frm, "txtUserName")))
                Box(frm, "txtUserName").Text = "Ann User"
                send.PerformClick()
                Assert.AreEqual("", errors.GetError(Box(frm, "txtUserName")))
                Assert.AreEqual(res.GetString("strCompanyName"), errors.GetError(Box(frm, "txtCompanyName")))
                Box(frm, "txtCompanyName").Text = "Acme"
                send.PerformClick()
                Assert.AreEqual(res.GetString("AtLease1Ctrl"), errors.GetError(Box(frm, "boxLicenseOption")))
                DirectCast(Box(frm, "CheckBox1"), CheckBox).Checked = True
                DirectCast(Box(frm, "radDealer"), RadioButton).Checked = True
                send.PerformClick()
                Assert.AreEqual("", errors.GetError(Box(frm, "boxLicenseOption")))
                Assert.AreEqual(res.GetString("ForgotDealerName"), errors.GetError(Box(frm, "txtDealer")))
                Assert.IsTrue(frm.Visible)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentUICulture = culture
        End Try
    End Sub

    Private Shared Function Box(ByVal frm As Form, ByVal name As String) As Control
        Return frm.Controls.Find(name, True)(0)
    End Function
End Class
