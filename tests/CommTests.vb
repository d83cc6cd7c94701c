Option Strict Off
Option Explicit On

' Communication: Communication > Send / Receive and the automatic ND 2xx B / ND 7xx
' transfers, from the menu handlers, against the device stand-in stubs/NDPeer/ndpeer.sh that socat
' puts on the other end of a pty; COM1 is that pty (MSCOMM_COM1). A timer answers the dialogs as a
' user would: the file dialog gets mstrFile, the port settings OK, message boxes are noted and closed.
<TestFixture>
Public Class CommTests

    Private mstrDir As String
    Private mprcPeer As Process
    Private mstrFile As String
    Private mintRecType As Short
    Private mdatEnd As Date
    ' Whether the port settings dialog let parity (and the other line settings) be changed.
    Private mblnFree As Boolean
    Private ReadOnly mlstShown As New List(Of String)

    <OneTimeSetUp>
    Public Sub Init()
        ' One folder (and pty) per run, so that runs side by side do not share a port. It is left in
        ' place: Mono's file dialog starts the next time in the folder it last showed.
        mstrDir = IO.Path.Combine(IO.Path.GetTempPath(), "DraveRa.CommTests." & Process.GetCurrentProcess().Id)
        IO.Directory.CreateDirectory(mstrDir)
        IniFilename = IO.Path.Combine(mstrDir, "DraveRa.ini")
        ' The settings the program ships with (ACK TimeOut, each type's Footer), none added here.
        IO.File.Copy(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", "..", "DraveRa", "src", "DraveRa.ini"), IniFilename, True)
        Environment.SetEnvironmentVariable("MSCOMM_COM1", IO.Path.Combine(mstrDir, "ttyA"))
    End Sub

    <SetUp>
    Public Sub Clear()
        mlstShown.Clear()
    End Sub

    <TearDown>
    Public Sub StopPeer()
        If mprcPeer IsNot Nothing AndAlso Not mprcPeer.HasExited Then mprcPeer.Kill()
        If mprcPeer IsNot Nothing Then mprcPeer.WaitForExit()
        mprcPeer = Nothing
    End Sub

    ' socat makes the pty that stands for COM1 and runs the peer on its other end.
    Private Sub StartPeer(ByVal strArgs As String, Optional ByVal strPtyOpts As String = "")
        Dim strPeer As String = IO.Path.GetFullPath(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", "..", "stubs", "NDPeer", "ndpeer.sh"))
        Dim strLink As String = IO.Path.Combine(mstrDir, "ttyA")
        Dim i As Integer
        mprcPeer = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & strLink & strPtyOpts & " EXEC:""" & strPeer & " " & strArgs & """") With {.UseShellExecute = False})
        For i = 1 To 50
            If IO.File.Exists(strLink) Then Exit For
            Threading.Thread.Sleep(50)
        Next i
    End Sub

    ' What frmMain_Load and the user's choice would set, as far as the transfer needs it.
    Private Sub ChooseType(ByVal strType As String)
        Dim frm As frmMain = frmMain.DefInstance
        If Not frm.cmbCType.Items.Contains(strType) Then frm.cmbCType.Items.Add(strType)
        frm.cmbCType.SelectedItem = strType
    End Sub

    Private Sub ChooseModel(ByVal cmb As ComboBox, ByVal strModel As String)
        If cmb.FindString(strModel) < 0 Then cmb.Items.Add(strModel)
        cmb.SelectedIndex = cmb.FindString(strModel)
    End Sub

    Private Function Unit(ByVal strName As String) As String
        Return IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "comm", strName)
    End Function

    ' A fresh folder for the unit, with the files of data/comm/<strFrom>.
    Private Function UnitDir(ByVal strFrom As String) As String
        Dim strUnit As String = IO.Path.Combine(mstrDir, "unit")
        Dim strFile As String
        If IO.Directory.Exists(strUnit) Then IO.Directory.Delete(strUnit, True)
        IO.Directory.CreateDirectory(strUnit)
        If strFrom <> "" Then
            For Each strFile In IO.Directory.GetFiles(Unit(strFrom))
                IO.File.Copy(strFile, IO.Path.Combine(strUnit, IO.Path.GetFileName(strFile)))
            Next
        End If
        Return strUnit
    End Function

    ' Runs the action with the dialogs answered (the file dialog takes mstrFile); after 30 s every
    ' dialog is closed, so that a transfer that hangs fails instead of blocking the run.
    Private Sub Drive(ByVal act As Action)
        ' The file dialog starts in the file's folder (else where Mono's dialog was last).
        frmMain.DefInstance.CMDialog1.InitDir = IO.Path.GetDirectoryName(mstrFile)
        mdatEnd = Now.AddSeconds(30)
        Using ans As New Answerer(AddressOf AnswerForm)
            ans.Add(mstrFile)
            act()
            mlstShown.AddRange(ans.Shown)
        End Using
        Assert.Less(Now, mdatEnd, "transfer did not end")
    End Sub

    ' The port settings and the transfer type as a user chooses them; the wait windows stay open.
    Private Function AnswerForm(ByVal frm As Form) As Boolean
        If Now > mdatEnd Then
            If TypeOf frm Is frmWait Then CancelIT = True
            If TypeOf frm Is frmSendWait Then CancelAutoSend = True
            frm.Close()
        ElseIf TypeOf frm Is frmComm Then
            mblnFree = DirectCast(frm, frmComm).optParity(2).Enabled
            DirectCast(frm, frmComm).optBaudrate(6).Checked = True
            DirectCast(frm, frmComm).cmdOK.PerformClick()
        ElseIf TypeOf frm Is frmAutoRecType Then
            DirectCast(frm, frmAutoRecType).optAutoTrans(mintRecType).Checked = True
            DirectCast(frm, frmAutoRecType).cmdOK.PerformClick()
        Else
            Return TypeOf frm Is frmWait OrElse TypeOf frm Is frmSendWait
        End If
        Return True
    End Function

    ' Communication > Send: the file goes out as it is, with the port settings chosen in frmComm,
    ' which are then kept in the type's section of the .ini.
    <Test>
    Public Sub SendArrivesByteForByte()
        Dim frm As frmMain = frmMain.DefInstance
        ChooseType("Fanuc 0i")
        mstrFile = Unit("comp.txt")
        StartPeer("nd " & UnitDir(""))
        Drive(Sub() frm.mSend_Click(frm.mSend, EventArgs.Empty))
        Threading.Thread.Sleep(500)

        Assert.AreEqual(New String() {"The file has been sent successfully."}, mlstShown.ToArray())
        Assert.AreEqual(IO.File.ReadAllBytes(mstrFile), IO.File.ReadAllBytes(IO.Path.Combine(mstrDir, "unit", "received.txt")))
        ' Free for this type, also after an ND transfer (which locks all but baud rate and port).
        Assert.IsTrue(mblnFree)
        Assert.AreEqual("9600", getIni("Fanuc 0i", "Baudrate", "", IniFilename))
        Assert.AreEqual("S", getIni("Fanuc 0i", "Parity", "", IniFilename))
        Assert.AreEqual("1", getIni("Fanuc 0i", "Port", "", IniFilename))
    End Sub

    ' Communication > Receive: what the unit sends up to its footer is saved where the user chose.
    <Test>
    Public Sub ReceiveSavesFile()
        Dim frm As frmMain = frmMain.DefInstance
        ChooseType("Fanuc 0i")
        mstrFile = IO.Path.Combine(mstrDir, "got.txt")
        ' The unit's output key is pressed once the port is open.
        StartPeer("send " & Unit("comp.txt"), ",wait-slave")
        Drive(Sub() frm.mReceive_Click(frm.mReceive, EventArgs.Empty))

        Assert.AreEqual(New String() {"File received and saved"}, mlstShown.ToArray())
        Assert.AreEqual(IO.File.ReadAllBytes(Unit("comp.txt")), IO.File.ReadAllBytes(mstrFile))
    End Sub

    ' ND 2xx B: the X compensation table, item 2 of the unit's menu, is fetched and saved.
    <Test>
    Public Sub AutoReceiveH2()
        Dim frm As frmMain = frmMain.DefInstance
        ChooseType("Heidenhain ND 2xx B")
        ChooseModel(frm.cmbH2Model, "ND-221 B")
        mintRecType = AutoTransType.RecXComp
        mstrFile = IO.Path.Combine(mstrDir, "x.txt")
        StartPeer("nd " & UnitDir("nd2"))
        Drive(Sub() frm.mnuReceiveAuto_Click(frm.mnuReceiveAuto, EventArgs.Empty))

        Assert.AreEqual(New String() {"Please confirm that the display unit has been properly connected and switched on.", "File received and saved"}, mlstShown.ToArray())
        Assert.AreEqual(IO.File.ReadAllBytes(Unit(IO.Path.Combine("nd2", "2.txt"))), IO.File.ReadAllBytes(mstrFile))
        Assert.IsFalse(mblnFree)
        Assert.AreEqual("9600,E,7,2", frm.Comm1.Settings)
    End Sub

    ' ND 7xx: the X table is recognised from its 7th line, checked and sent after the commands.
    <Test>
    Public Sub AutoSendH7()
        Dim frm As frmMain = frmMain.DefInstance
        ChooseType("Heidenhain ND 7xx")
        ChooseModel(frm.cmbH7Model, "ND-720")
        mstrFile = Unit("nd7x.txt")
        StartPeer("nd " & UnitDir(""))
        Drive(Sub() frm.mnuSendAuto_Click(frm.mnuSendAuto, EventArgs.Empty))
        Threading.Thread.Sleep(500)

        Assert.AreEqual(New String() {"Please confirm that the display unit has been properly connected and switched on.", "Sending file completed."}, mlstShown.ToArray())
        Assert.AreEqual(IO.File.ReadAllBytes(mstrFile), IO.File.ReadAllBytes(IO.Path.Combine(mstrDir, "unit", "received.txt")))
    End Sub

    ' A unit that does not answer: the first acknowledgement wait ends after TimeOut with its
    ' message, and nothing is sent.
    <Test>
    Public Sub AutoSendH2NoAnswerTimesOut()
        Dim frm As frmMain = frmMain.DefInstance
        ChooseType("Heidenhain ND 2xx B")
        ChooseModel(frm.cmbH2Model, "ND-221 B")
        mstrFile = Unit(IO.Path.Combine("nd2", "2.txt"))
        StartPeer("send /dev/null")
        Drive(Sub() frm.mnuSendAuto_Click(frm.mnuSendAuto, EventArgs.Empty))

        Assert.AreEqual(New String() {"Please confirm that the display unit has been properly connected and switched on.", "Timeout in communication"}, mlstShown.ToArray())
    End Sub

End Class
