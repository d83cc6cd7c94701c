Option Strict Off
Option Explicit On
Imports System.Linq

' Start (J1), controller type choice (J2) and exit (J14), through frmMain's own Load, type switch
' and Closed handlers. The registration option dialog of a trial start is answered with "send
' registration info", whose form is then closed, as a user would.
<TestFixture>
Public Class StartTests

    Private mfrm As frmMain
    Private mstrStartType As String
    Private WithEvents mTimer As New Timer With {.Interval = 200}

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If TypeOf f Is Registration.frmRegInfo Then
                f.Close()
            ElseIf TypeOf f Is Registration.frmRegOption AndAlso f.Visible Then
                DirectCast(f.Controls.Find("radSendRegInfo", True)(0), RadioButton).Checked = True
                ' The click opens a modal form: it runs after this tick, so that the timer goes on
                f.BeginInvoke(New MethodInvoker(AddressOf DirectCast(f.Controls.Find("btnOK", True)(0), Button).PerformClick))
            End If
        Next
    End Sub

    <OneTimeSetUp>
    Public Sub Start()
        Dim strIni As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "DraveRa.ini")
        IO.File.WriteAllText(strIni, "[Settings]" & vbCrLf & "Language=" & IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "language.eng") & vbCrLf & "Controller=Fanuc 15" & vbCrLf)
        mTimer.Start()
        mfrm = frmMain.DefInstance
        mfrm.Show()
        mTimer.Stop()
        mstrStartType = mfrm.cmbCType.Text
    End Sub

    <Test>
    Public Sub StartShowsMainWindowWithSettingsAndLicence()
        Assert.IsTrue(mfrm.Visible)
        Assert.AreEqual("Not registered", mfrm.lblLicenseTo.Text)
        Assert.AreEqual(12, mfrm.cmbCType.Items.Count)
        Assert.AreEqual("Fanuc 15", mstrStartType)
        Assert.AreEqual(9, mfrm.tlbMain.Buttons.Count)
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
    <TestCase("Fanuc 16/18/160/180", 7)>
    <TestCase("Fanuc 30/31/32/300/310/320", 32)>
    Public Sub FanucTypeFillsAxes(ByVal strType As String, ByVal intAxes As Integer)
        mfrm.cmbCType.SelectedIndex = mfrm.cmbCType.FindStringExact(strType)
        Assert.AreEqual(intAxes, mfrm.cmbFanucAx.Items.Count)
        Assert.AreEqual("1", mfrm.cmbFanucAx.Text)
        Assert.AreEqual(strType = "Fanuc 0/00", mfrm.cmbF00Magnification.Visible)
        Assert.AreEqual(strType <> "Fanuc 0/00", mfrm.txtMagFanuc.Visible)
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
