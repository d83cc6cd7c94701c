Option Strict Off
Option Explicit On

' Start, controller type choice and exit, through frmMain's own Load, type switch
' and Closed handlers. The registration option dialog of a trial start is answered with "send
' registration info", whose form is then closed, as a user would.
<TestFixture>
Public Class StartTests

    Private mfrm As frmMain
    Private mstrStartType As String

    Private Function AnswerRegistration(ByVal f As Form) As Boolean
        If TypeOf f Is Registration.frmRegOption Then
            DirectCast(f.Controls.Find("radSendRegInfo", True)(0), RadioButton).Checked = True
            DirectCast(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
            Return True
        End If
        Return False
    End Function

    <OneTimeSetUp>
    Public Sub Start()
        Dim strIni As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "DraveRa.ini")
        IO.File.WriteAllText(strIni, "[Settings]" & vbCrLf & "Language=" & IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "language.eng") & vbCrLf & "Controller=Fanuc 15" & vbCrLf)
        ' The registration form opened from the option dialog is closed.
        Using New Answerer(AddressOf AnswerRegistration)
            mfrm = frmMain.DefInstance
            mfrm.Show()
        End Using
        mstrStartType = mfrm.cmbCType.Text
    End Sub

    ' A start that does not pass the licence check ends the program, the main window unopened:
    ' a trial run out, a date key without its date (the trial is not started again), and an
    ' error before the check (a language file naming no culture). The program runs by itself, with
    ' the test's registry; xdotool answers it: "Register later", then OK, as a user would.
    <TestCase("2000-01-01", "", "en-US")>
    <TestCase("", "false", "en-US")>
    <TestCase("", "", "xx_XX")>
    Public Sub FailedLicenceCheckEndsProgram(ByVal strDate As String, ByVal strValid As String, ByVal strCulture As String)
        Dim strDir As String = TestContext.CurrentContext.TestDirectory
        Dim strSettings As String = IO.File.ReadAllText(IniFilename)
        Dim i As Integer
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\QCInitial")
            If strDate = "" Then key.DeleteValue("InstallDate", False) Else key.SetValue("InstallDate", strDate)
            If strValid = "" Then key.DeleteValue("Valid", False) Else key.SetValue("Valid", strValid)
        End Using
        IO.File.WriteAllText(IO.Path.Combine(strDir, "language.tst"), "[Setup]" & vbCrLf & "Title=Test" & vbCrLf & "[Message]" & vbCrLf & "en-US=" & strCulture & vbCrLf)
        IO.File.WriteAllText(IO.Path.Combine(strDir, "DraveRa.ini"), "[Settings]" & vbCrLf & "Language=" & IO.Path.Combine(strDir, "language.tst") & vbCrLf)

        Using prc As Process = Process.Start(New ProcessStartInfo("mono", "DraveRa.exe") With {.WorkingDirectory = strDir, .UseShellExecute = False})
            For i = 1 To 60
                If prc.WaitForExit(500) Then Exit For
                Process.Start("sh", "-c ""for n in 'Register later' OK Cancel; do for w in $(xdotool search --onlyvisible --name \""^$n\$\""); do xdotool mousemove --window $w 6 6 click 1; done; done""").WaitForExit()
            Next i
            If Not prc.HasExited Then prc.Kill()
            IO.File.WriteAllText(IniFilename, strSettings)
            Assert.Less(i, 61, "the program went on")
        End Using
    End Sub

    <Test>
    Public Sub StartShowsMainWindowWithSettingsAndLicence()
        Assert.IsTrue(mfrm.Visible)
        Assert.AreEqual("Not registered", mfrm.lblLicenseTo.Text)
        Assert.AreEqual(12, mfrm.cmbCType.Items.Count)
        Assert.AreEqual("Fanuc 15", mstrStartType)
        Assert.IsFalse(frmSplash.DefInstance.Visible)
    End Sub

    <TestCase("Siemens 800", "frm8xx")>
    <TestCase("Siemens 840D", "frm840D")>
    <TestCase("Fanuc 0/00", "frmF16C")>
    <TestCase("Heidenhain TNC 426/430, iTNC530", "frmHHtnc")>
    <TestCase("Heidenhain ND 2xx B", "frmH200")>
    <TestCase("Heidenhain ND 7xx", "frmH700")>
    <TestCase("Beckhoff TwinCAT CNC", "frmBeckhoff")>
    Public Sub TypeShowsItsFrameOnly(ByVal strType As String, ByVal strFrame As String)
        Dim astrFrames() As String = {"frm8xx", "frm840D", "frmF16C", "frmHHtnc", "frmH200", "frmH700", "frmBeckhoff"}

        mfrm.cmbCType.SelectedIndex = mfrm.cmbCType.FindStringExact(strType)
        For Each strName As String In astrFrames
            Assert.AreEqual(strName = strFrame, mfrm.Controls.Find(strName, True)(0).Visible, strName)
        Next
        Assert.AreEqual(strType <> "Siemens 800", mfrm.mParameters.Enabled)
    End Sub

    ' Each Fanuc model offers its own axes and magnification input.
    <TestCase("Fanuc 0/00", 4)>
    <TestCase("Fanuc 30/31/32/300/310/320", 32)>
    Public Sub FanucTypeFillsAxes(ByVal strType As String, ByVal intAxes As Integer)
        mfrm.cmbCType.SelectedIndex = mfrm.cmbCType.FindStringExact(strType)
        Assert.AreEqual(intAxes, mfrm.cmbFanucAx.Items.Count)
        Assert.AreEqual("1", mfrm.cmbFanucAx.Text)
        Assert.AreEqual(strType = "Fanuc 0/00", mfrm.cmbF00Magnification.Visible)
        Assert.AreEqual(strType <> "Fanuc 0/00", mfrm.txtMagFanuc.Visible)
    End Sub

    ' Closing with an unsaved table asks to save it; when the save dialog is cancelled, the
    ' window stays open with the table.
    <Test>
    Public Sub YCloseWithSaveCancelledKeepsTable()
        Dim fldDirty As Reflection.FieldInfo = GetType(frmMain).GetField("mblnDirty", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        mfrm.txtComp.Text = "N1 P0"
        fldDirty.SetValue(mfrm, True)
        Using ans As New Answerer()
            ans.Add("Yes", "Cancel")
            mfrm.Close()
        End Using
        fldDirty.SetValue(mfrm, False)
        Assert.IsTrue(mfrm.Visible)
        Assert.AreEqual("N1 P0", mfrm.txtComp.Text)
    End Sub

    ' Runs last (NUnit orders by name within the fixture): closing writes the type and model.
    <Test>
    Public Sub ZExitWritesControllerAndModel()
        mfrm.cmbCType.SelectedIndex = mfrm.cmbCType.FindStringExact("Heidenhain ND 7xx")
        mfrm.cmbH7Model.SelectedIndex = 2
        mfrm.Close()
        Assert.AreEqual("Heidenhain ND 7xx", GENERAL.getIni("Settings", "Controller", "", IniFilename))
        Assert.AreEqual("2", GENERAL.getIni("Settings", "Model", "", IniFilename))
        Assert.AreEqual("mm", GENERAL.getIni("Settings", "Unit", "", IniFilename))
    End Sub
End Class
