Option Strict Off
Option Explicit On
Imports System.Linq

' Calculate and Save through File > Calculate, File > Save and the save prompt of CheckSave.
' data/calc/lin.lst: targets 0 to 40 mm, run 1 forward with an error of 0.0003 mm per mm, run 2 back
' 0.005 mm higher (backlash). With the reference point at 10 mm the error of both runs averaged is
' -0.003, 0, 0.003, 0.006, 0.009 mm at 0, 10, 20, 30, 40: 0.003 mm more every 10 mm.
<TestFixture>
Public Class CalcTests
    Private frm As frmMain
    ' The answers for the next dialogs: a file name for a file dialog, "Yes" or "No" for a question.
    Private ans As Answerer
    Private strDir As String

    <OneTimeSetUp>
    Public Sub Init()
        strDir = IO.Path.Combine(IO.Path.GetTempPath(), "DraveRa.CalcTests")
        If IO.Directory.Exists(strDir) Then IO.Directory.Delete(strDir, True)
        IO.Directory.CreateDirectory(strDir)
        IniFilename = IO.Path.Combine(strDir, "DraveRa.ini")
        frm = frmMain.DefInstance
        ' What frmMain_Load fills in
        If frm.cmbCType.Items.Count = 0 Then frm.cmbCType.Items.AddRange(New Object() {SIEMENS800, SIEMENS840D, FANUC00, FANUC0i, FANUC10, FANUC15, FANUC16, FANUC30, HEIDENHAIN_TNC, HEIDENHAIN_ND200, HEIDENHAIN_ND700, BECKHOFF})
        If frm.cmbH2Model.Items.Count = 0 Then
            For Each strModel As String In New String() {"ND-221 B", "ND-231 B", "ND-281 B"}
                frm.cmbH2Model.Items.Add(strModel & " (xxx-07 " & IniLanguage.GetMessage("lower") & ")")
                frm.cmbH2Model.Items.Add(strModel & " (xxx-08 " & IniLanguage.GetMessage("higher") & ")")
            Next
        End If
        If frm.cmbH7Model.Items.Count = 0 Then
            For Each strModel As String In New String() {"ND-720", "ND-760"}
                frm.cmbH7Model.Items.Add(strModel & " (xxx-07 " & IniLanguage.GetMessage("lower") & ")")
                frm.cmbH7Model.Items.Add(strModel & " (xxx-08 " & IniLanguage.GetMessage("higher") & ")")
            Next
        End If
        TNC.Initialize()
        For i As Short = 0 To 9
            TNCtable(i).Initialize()
        Next
        TNC.Comma = "."
        TNC.CompExtension = ".vnc"
        ans = New Answerer()
    End Sub

    <OneTimeTearDown>
    Public Sub Done()
        ans.Dispose()
        ' No save prompt is left for the tests after these
        frm.txtComp.Text = ""
    End Sub

    Private Function DataFile(ByVal strName As String) As String
        Return IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "calc", strName)
    End Function

    ' Chooses the type, loads lin.lst with the reference point at strRef and the inputs below, lets
    ' setInput change them and calculates by File > Calculate.
    Private Function Calc(ByVal strType As String, ByVal strRef As String, Optional ByVal setInput As Action = Nothing) As String
        SelectMeasUnit(UNIT_MM)
        frm.cmbCType.SelectedIndex = frm.cmbCType.FindStringExact(strType)
        Assert.IsTrue(frm.ReadMFile(MeasureFileType.List, DataFile("lin.lst")))
        frm.txtRefPointValue.Text = strRef
        frm.txtIntervalFanuc.Text = "10" : frm.txtUnitFanuc.Text = "0.001" : frm.txtDUnitFanuc.Text = "1" : frm.txtMagFanuc.Text = "1"
        frm.txtOffSetFanuc.Text = "100" : frm.txtOffsetFanucNegative.Text = "3100" : frm.cmbRefDir.SelectedIndex = 0
        frm.txtCompResol.Text = "0.001" : frm.txtCompAccr.Text = "1" : frm.txtAxNum.Text = "1" : frm.txtCompParam1.Text = "0"
        Ctl("txtAxName840D").Text = "X" : Ctl("txtEncoder840D").Text = "0" : Ctl("txtInterval840D").Text = "10" : Ctl("txtAccuracy840D").Text = "0.001"
        frm.cmbBeckhoffAxis.SelectedIndex = 0 : frm.txtBeckhoffAxisName.Text = "X"
        frm.txtHHdatum.Text = "-" & strRef
        frm.cmbH2Model.SelectedIndex = 0 : frm.cmbH7Model.SelectedIndex = 0
        If setInput IsNot Nothing Then setInput()
        ans.Shown.Clear()
        frm.mnuFileCalc.PerformClick()
        Return frm.txtComp.Text
    End Function

    Private Function Ctl(ByVal strName As String) As Control
        Return frm.Controls.Find(strName, True)(0)
    End Function

    ' Each line must be in the text (trailing blanks left out); the table can then be saved.
    Private Sub AssertLines(ByVal strText As String, ByVal ParamArray astrLine() As String)
        Dim astrText() As String = strText.Split(New String() {vbCrLf}, StringSplitOptions.None).Select(Function(s) s.TrimEnd()).ToArray()
        For Each strLine As String In astrLine
            CollectionAssert.Contains(astrText, strLine)
        Next
        Assert.IsTrue(frm.mnuFileSave.Enabled)
    End Sub

    <Test>
    Public Sub CalcSiemens800()
        ' Accuracy 1 x 0.001: the interval is the longest over which the error changes by 0.001,
        ' 0.001 / 0.0003 = 3.333 mm, cut to increments (3332: the errors are read as Single). From
        ' the reference 3 points back, 9 on: each a step of +0.001 (code 11), the first 00. With 2D
        ' compensation the backward run gives a second table after the first.
        AssertLines(Calc(SIEMENS800, "10", Sub() frm.chk2DMeasure.Checked = True), "%TEA1", "N3160=1", "N3200=5", "N3240=3332", "N3280=1", "N6000=11111100", "N6001=11111100", "N6002=11111111", "N6003=00001111", "N6004=11111100", "N6007=00001111", "M02")
        Assert.AreEqual("2x 3-9", frm.lblCompPointCnt.Text)
        Assert.AreEqual("-0.0050", frm.lblBacklash.Text)
    End Sub

    <Test>
    Public Sub CalcSiemens840D()
        AssertLines(Calc(SIEMENS840D, "10"), "%_N_EECDAT_EEC_INI", "$AA_ENC_COMP_STEP[0,X]=10.000", "$AA_ENC_COMP_MIN[0,X]=0.000", "$AA_ENC_COMP_MAX[0,X]=40.000", "$AA_ENC_COMP_IS_MODULO[0,X]=0", "$AA_ENC_COMP[0,0,X]=-0.003", "$AA_ENC_COMP[0,1,X]=0.000", "$AA_ENC_COMP[0,4,X]=0.009", "M17")
        Assert.AreEqual("-0.0050", frm.lblBacklash.Text)
    End Sub

    <Test>
    Public Sub CalcFanuc00()
        ' Interval 10 mm in 0.001 increments, reference point 1, then -3 increments per interval
        AssertLines(Calc(FANUC00, "10"), "%", "N0712 P10000", "N1000 P 1", "N1001 P 0", "N1002 P-3", "N1005 P-3")
        StringAssert.Contains("N0011#0 is 0 and N0011#1 is 0", String.Join("|", ans.Shown))
    End Sub

    <Test>
    Public Sub CalcFanuc0i()
        ' Backlash 0.005 mm is 5 increments. Reference 100 + 1, points 100 to 104.
        AssertLines(Calc(FANUC0i, "10", Sub() frm.chkBacklash.Checked = True), "N1851 P1 R5", "N1852 P1 R5", "N3620 P1 R101", "N3621 P1 R100", "N3622 P1 R104", "N3623 P1 R1", "N3624 P1 R10000", "N10100 R0", "N10101 R-3", "N10104 R-3")
    End Sub

    <Test>
    Public Sub CalcFanuc10()
        AssertLines(Calc(FANUC10, "10"), "N5420 A1 P 101", "N5421 A1 P 100", "N5422 A1 P 104", "N5423 A1 P 1", "N5424 A1 P 10000", "N10100 P 0", "N10101 P-3", "N10104 P-3")
    End Sub

    <Test>
    Public Sub CalcFanuc15()
        ' Magnification 3: one increment is 0.003 mm. Axis 2, area from 200.
        AssertLines(Calc(FANUC15, "10", Sub()
                                              frm.txtMagFanuc.Text = "3" : frm.txtOffSetFanuc.Text = "200" : frm.cmbFanucAx.SelectedIndex = 1
                                          End Sub), "N5420 A2 P 201", "N5421 A2 P 200", "N5422 A2 P 204", "N5423 A2 P 3", "N5424 A2 P 10000", "N10200 P 0", "N10201 P-1", "N10204 P-1")
    End Sub

    <Test>
    Public Sub CalcFanuc16()
        AssertLines(Calc(FANUC16, "10"), "N03605 A1 P 00000000", "N03620 A1 P 101", "N03621 A1 P 100", "N03622 A1 P 104", "N03623 A1 P 1", "N03624 A1 P 10000", "N10100 P 0", "N10101 P-3", "N10104 P-3")
    End Sub

    ' The reference at the first target is sample 0, and adding the old table (reference 10,
    ' interval 100) pairs the points at the same distance from the reference: new corrections
    ' -1 -2 0 1 0 plus old 2 0 -1 1 0 after its reference. The old negative table starts at 3626
    ' (3020), which is index 20 of F16CompNegative.
    <TestCase(False)>
    <TestCase(True)>
    Public Sub CalcFanuc16ReferenceAtFirstPointAddsOldTable(ByVal blnNegative As Boolean)
        Dim sngTarget() As Single = {0, 0, 100, 200, 300, 400, 500}
        Dim sngError() As Single = {0, 0, 0.001, 0.003, 0.003, 0.002, 0.002}
        Dim shtAct, shtCount, shtRef, shtMax As Short
        Dim shtValue() As Short = Nothing
        Dim shtOld() As Short = If(blnNegative, F16CompNegative, F16Comp)
        Array.Copy(New Short() {0, 2, 0, -1, 1, 0}, 0, shtOld, If(blnNegative, 20, 10), 6)
        F16Par(0) = New F16Params With {.shtStartPointNr = 10, .shtStopPointNr = 15, .shtRefPointNr = 10, .sngInterval = 100, .shtMagnifier = 1, .sngDMUnit = 0.001, .shtStartPointNrNegative = 3020}

        Assert.IsTrue(CalcCompParamF16(1, 100, 10, 1, 0.001, 1, sngTarget, sngError, True, shtOld, shtAct, shtCount, shtValue, shtRef, shtMax, 1, New F16Params(6) {}, If(blnNegative, CompensationType.Negative, CompensationType.Average)))
        Assert.AreEqual(0, shtRef)
        Assert.AreEqual(New Short() {0, 1, -2, -1, 2, 0}, shtValue)
        F16Par(0) = Nothing
        Array.Clear(shtOld, 0, shtOld.Length)
    End Sub

    <Test>
    Public Sub CalcFanuc30BothDirections()
        ' Each direction zero at the reference; the backlash 0.005 mm is -5 increments in 3627.
        AssertLines(Calc(FANUC30, "10", Sub() frm.chkBothDirection.Checked = True), "N03605Q1A1P10000000", "N03620Q1A1P101", "N03621Q1A1P100", "N03622Q1A1P104", "N03624Q1A1M10.0", "N03626Q1A1P3100", "N03627Q1A1P-5", "N20100Q0P0", "N20101Q0P-3", "N20104Q0P-3", "N23100Q0P0", "N23101Q0P-3", "N23104Q0P-3")
    End Sub

    <Test>
    Public Sub CalcHeidenhainTNC()
        ' Datum -10 from the reference, interval 2^11 x 0.0001 = 0.2048 mm, up to 40 mm: 197 points,
        ' errors from the first point: 0.0003 x 0.2048 = 0.0001 and 0.012 at the end.
        AssertLines(Calc(HEIDENHAIN_TNC, "10"), "BEGIN 1COMP   .COM DATUM:-10 DIST:11", "NR                1=F()", "0     -10         +0", "1     -9.7952     +0.0001", "196   +30.1408    +0.0120", "[END]")
        AssertLines(frm.txtConfig.Text, "BEGIN COMP    .CMA ACT:0", "NR    1", "0     1COMP", "[END]")
        Assert.AreEqual("197", frm.lblParamsCnt.Text)
    End Sub

    <Test>
    Public Sub CalcHeidenhainND2xx()
        ' Spacing 2^10 / 1000 = 1.024 mm from the datum 0: 41 points up to 40 mm, 0.0003 mm per mm
        AssertLines(Calc(HEIDENHAIN_ND200, "0"), "*", "ND-221 B      MM", "SPACING       =     10", "DATUM         =   +    0.0000", "COMP. NR. 00  =   +    0.0000", "COMP. NR. 10  =   +    0.0031", "COMP. NR. 40  =   +    0.0120", "COMP. NR. 41  =    ----------", "COMP. NR. 63  =    ----------")
        Assert.AreEqual("41", frm.lblParamsCnt.Text)
    End Sub

    <Test>
    Public Sub CalcHeidenhainND2xx08()
        ' A typed interval of 2 mm; each row gives its position
        AssertLines(Calc(HEIDENHAIN_ND200, "0", Sub()
                                                     frm.cmbH2Model.SelectedIndex = 1 : frm.txtH2Interval.Text = "2"
                                                 End Sub), "SPACING       =   +    2.0000", "COMP. NR. 005 =   +   10.0000 =   +    0.0030", "COMP. NR. 020 =   +   40.0000 =   +    0.0120", "COMP. NR. 021 =   +   42.0000 =    ----------", "COMP. NR. 199 =   +  398.0000 =    ----------")
    End Sub

    <Test>
    Public Sub CalcHeidenhainND7xx()
        AssertLines(Calc(HEIDENHAIN_ND700, "0"), "ND-720        MM", "AXIS X        =      0", "SPACING X     =     10", "DATUM X       =   +    0.0000", "X    NR. 10   =   +    0.0031", "X    NR. 40   =   +    0.0120", "X    NR. 41   =    ----------")
    End Sub

    ' A one-way old table, 0.002 mm everywhere, is added whole to either kind of calculation.
    <TestCase(False)>
    <TestCase(True)>
    Public Sub CalcBeckhoffAddsOneWayOldTable(ByVal blnBidirectional As Boolean)
        Dim strFile As String = IO.Path.Combine(strDir, "old.lis")
        Dim lastRow = Function(strText As String, strColumn As String) CInt(strText.Split(New String() {vbCrLf}, StringSplitOptions.None).First(Function(s) s.StartsWith("kw.ssfk.table[4]." & strColumn)).Substring(40))
        IO.File.WriteAllText(strFile, "kw.ssfk.interval                        100000" & vbCrLf & "kw.ssfk.kw_startpos                     -100000" & vbCrLf & "kw.ssfk.kw_nr_max                       5" & vbCrLf & "kw.ssfk.bilateral                       0" & vbCrLf & String.Concat(Enumerable.Range(0, 5).Select(Function(i) "kw.ssfk.table[" & i & "].pos                    20" & vbCrLf)))
        Dim strNew As String = Calc(BECKHOFF, "10", Sub() frm.chkBeckhoffBidirectional.Checked = blnBidirectional)
        Dim strSum As String = Calc(BECKHOFF, "10", Sub()
                                                       ans.Add(strFile)
                                                       frm.mnuFileComp.PerformClick()
                                                       frm.chkBeckhoffBidirectional.Checked = blnBidirectional
                                                   End Sub)
        frm.chkBeckhoffAccumulative.Checked = False
        gblnMachineParameterRead = False
        Assert.AreEqual(lastRow(strNew, "pos") + 20, lastRow(strSum, "pos"))
        If blnBidirectional Then Assert.AreEqual(lastRow(strNew, "neg") + 20, lastRow(strSum, "neg"))
    End Sub

    <Test>
    Public Sub CalcBeckhoffBothDirections()
        ' Positions from the reference in 0.0001 mm, corrections the negative error of each direction
        AssertLines(Calc(BECKHOFF, "10", Sub() frm.chkBeckhoffBidirectional.Checked = True), "kopf.log_achs_nr                        1", "kw.ssfk.kw_startpos                     -100000", "kw.ssfk.kw_nr_max                       5", "kw.ssfk.bilateral                       1", "kw.ssfk.table[4].setpoint               300000", "kw.ssfk.table[0].pos                    0", "kw.ssfk.table[4].pos                    -120", "kw.ssfk.table[0].neg                    -50", "kw.ssfk.table[4].neg                    -170")
    End Sub

    ' 40 mm at 0.3125 mm is 128 intervals, 129 points: one more than the 128 slots of an axis.
    <Test>
    Public Sub CalcFanuc00PastSlotsIsRefused()
        Assert.AreEqual("", Calc(FANUC00, "10", Sub()
                                                     frm.txtIntervalFanuc.Text = "0.3125" : frm.txtUnitFanuc.Text = "0.0001"
                                                 End Sub))
        CollectionAssert.Contains(ans.Shown, "Maximum number of compensation points for current axis exceeded 128.")
    End Sub

    ' A resolution typed with a point is read as such where the decimal separator is a comma.
    <Test>
    Public Sub CalcSiemens800ResolutionWithPointInCommaCulture()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            AssertLines(Calc(SIEMENS800, "10"), "N3240=3332", "N3280=1")
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ' TNC numbers: a value that runs to the end of the text is read whole, and a fraction that
    ' rounds to a whole unit is carried.
    <Test>
    Public Sub TncNumbers()
        Assert.AreEqual(0.001, CvTNC("+0,0010"), 0.0000001)
        Assert.AreEqual(12, CvTNC("12"), 0.0000001)
        Assert.AreEqual("+3", strTNC(2.99996, 4))
        Assert.AreEqual("-3", strTNC(-2.99996, 4))
    End Sub

    <Test>
    Public Sub ZeroIntervalIsRefused()
        Assert.AreEqual("", Calc(FANUC16, "10", Sub() frm.txtIntervalFanuc.Text = "0"))
        CollectionAssert.Contains(ans.Shown, "Value not in valid area!")
        Assert.IsFalse(frm.mnuFileSave.Enabled)
    End Sub

    <Test>
    Public Sub SaveCompensationFile()
        Dim strFile As String = IO.Path.Combine(strDir, "f0i.txt")
        Calc(FANUC0i, "10")
        ans.Add(strFile)
        frm.mnuFileSave.PerformClick()
        Assert.AreEqual(frm.txtComp.Text & vbCrLf, IO.File.ReadAllText(strFile))
        ' The folder is kept for the next save, Windows style
        Assert.AreEqual(strDir.Replace("/", "\") & "\", getIni(FANUC0i, "InitDir", "", IniFilename))
    End Sub

    <Test>
    Public Sub SaveFanuc16Parameters()
        Dim strFile As String = IO.Path.Combine(strDir, "f16.txt")
        Dim strPar As String = IO.Path.Combine(strDir, "f16par.txt")
        ' File > Read Parameters, no compensation file, then the area from 100 with reference 101
        Calc(FANUC16, "10", Sub()
                                ans.Add(DataFile("f16par.txt"), "No")
                                frm.mParameters.PerformClick()
                                frm.txtOffSetFanuc.Text = "100" : frm.txtMagFanuc.Text = "1" : frm.txtDUnitFanuc.Text = "1"
                            End Sub)
        ans.Add(strFile, "Yes", strPar)
        frm.mnuFileSave.PerformClick()
        Assert.IsTrue(IO.File.Exists(strFile))
        Dim strText As String = IO.File.ReadAllText(strPar)
        StringAssert.Contains("N1004 A1 P00000000", strText)
        StringAssert.Contains("N3620 A1 P 101A2 P 0", strText)
        StringAssert.Contains("N3621 A1 P 100A2", strText)
        StringAssert.Contains("N3622 A1 P 104A2", strText)
        StringAssert.Contains("N3624 A1 P 10000A2 P 0", strText)
    End Sub

    <Test>
    Public Sub SaveTncOnPrompt()
        Calc(HEIDENHAIN_TNC, "10")
        Dim strComp As String = frm.txtComp.Text
        ' Changing the reference point asks to save the table first
        ans.Add("Yes", IO.Path.Combine(strDir, "1comp.com"))
        frm.txtRefPointValue.Text = "0"
        Assert.AreEqual(strComp & vbCrLf, IO.File.ReadAllText(IO.Path.Combine(strDir, "1comp.com")))
        StringAssert.StartsWith("BEGIN COMP    .CMA ACT:0" & vbCrLf & "NR    1" & vbCrLf & "0     1COMP", IO.File.ReadAllText(IO.Path.Combine(strDir, "comp.cma")))
        Assert.AreEqual("1comp.com", TNC.TableFile(TNC.CurrConfig, 1))
    End Sub

    <Test>
    Public Sub SaveND2xxParameters()
        Dim strComp As String = IO.Path.Combine(strDir, "nd.txt")
        Dim strPar As String = IO.Path.Combine(strDir, "ndpar.txt")
        Calc(HEIDENHAIN_ND200, "0", Sub()
                                        ans.Add(DataFile("ndpar.txt"))
                                        frm.mParameters.PerformClick()
                                    End Sub)
        ans.Add(strComp, "Yes", strPar)
        frm.mnuFileSave.PerformClick()
        ' Multi-point compensation on, the backlash as shown replaces the old one
        Assert.AreEqual(New String() {"*", "ND-221 B", "P01       INCH =      0", "P40       COMP. =   COMP. MULTI =      2", "P42      BKLASH =   -    0.0050", "*"}, IO.File.ReadAllLines(strPar))
        ' The table reads back by File > Read Compensation
        ans.Add(strComp)
        frm.mnuFileComp.PerformClick()
        Assert.AreEqual(41, H2Table.Count)
        Assert.AreEqual(0.012, H2Table.Point(40), 0.00001)
    End Sub
End Class
