Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Linq

' Read machine parameters and old compensation tables: File > Read Parameters (ReadFile)
' and File > Read Compensation (mnuFileComp_Click) per controller type, with the windows they open
' answered by a timer. Files: data/param and the UnitTest fixtures in data.
<TestFixture>
Public Class ParameterTests

    Private frm As frmMain
    Private ans As Answerer

    ' What frmMain_Load prepares for the frames used here.
    <OneTimeSetUp>
    Public Sub InitForm()
        Dim i As Short
        IniFilename = IO.Path.Combine(IO.Path.GetTempPath(), "DraveRa.ParameterTests.ini")
        IO.File.WriteAllText(IniFilename, "")
        frm = frmMain.DefInstance
        TNC.Initialize()
        For i = 0 To 9
            TNCtable(i).Initialize()
        Next
        frm.cmbH2Model.Items.Clear()
        frm.cmbH7Model.Items.Clear()
        For Each strModel As String In New String() {"ND-221 B", "ND-231 B", "ND-281 B", "ND-720", "ND-760"}
            Dim cmb As ComboBox = If(strModel.Length = 8, frm.cmbH2Model, frm.cmbH7Model)
            cmb.Items.Add(strModel & " (xxx-07 lower)")
            cmb.Items.Add(strModel & " (xxx-08 higher)")
        Next
    End Sub

    ' Parameters are read before any measurement; the unit is mm.
    <SetUp>
    Public Sub Init()
        ' frmHHset takes the next answer as its button; with no answer left a dialog is cancelled.
        ans = New Answerer(Function(frmOpen As Form)
                               If Not TypeOf frmOpen Is frmHHset Then Return False
                               If ans.NextAnswer() = "OK" Then frmHHset.DefInstance.cmdOK.PerformClick() Else frmHHset.DefInstance.cmdCancel.PerformClick()
                               Return True
                           End Function)
        iRun = Nothing
        gblnMeasurementRead = False
        SelectMeasUnit(UNIT_MM)
    End Sub

    <TearDown>
    Public Sub Done()
        ans.Dispose()
    End Sub

    Private Function DataFile(ByVal strName As String) As String
        If strName.StartsWith("UnitTest") Then Return IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", strName)
        Return IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "param", strName)
    End Function

    ' data/meas/meas.lst: targets 0 to 40 mm, spacing exponents 10 to 12 for the ND models
    Private Function MeasFile() As String
        Return IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "meas", "meas.lst")
    End Function

    ' Choosing the type again clears what an earlier read left.
    Private Sub ChooseType(ByVal strType As String)
        If Not frm.cmbCType.Items.Contains(strType) Then frm.cmbCType.Items.Add(strType)
        frm.cmbCType.SelectedIndex = -1
        frm.cmbCType.SelectedItem = strType
    End Sub

    ' File > Read Parameters, then the messages it showed.
    Private Function ReadWith(ByVal ParamArray strAnswers() As String) As List(Of String)
        ans.Shown.Clear()
        ans.Add(strAnswers)
        frm.ReadFile()
        Return New List(Of String)(ans.Shown)
    End Function

    ' File > Read Compensation Table
    Private Function ReadCompWith(ByVal ParamArray strAnswers() As String) As List(Of String)
        ans.Shown.Clear()
        ans.Add(strAnswers)
        frm.mnuFileComp_Click(frm.mnuFileComp, EventArgs.Empty)
        Return New List(Of String)(ans.Shown)
    End Function

    ' Parameters and the compensation file; then the frame shows the chosen axis.
    ' strFrame: start|interval|magnification|increment|detection unit in increments
    <TestCase("Fanuc 0/00", "f00_param.txt", "f00_comp.txt", 0, "0|10|2|0.001|0.5")>
    <TestCase("Fanuc 0i", "f0i_param.txt", "f0i_comp.txt", 1, "150|0.5|2|0.0001|0.5")>
    <TestCase("Fanuc 10/11/12/100/110/120", "UnitTestF10Parameter.txt", "UnitTestF10Compensation.txt", 3, "384|40|4|0.001|8")>
    <TestCase("Fanuc 15", "UnitTestF15Parameter.txt", "UnitTestF15Compensation.txt", 2, "256|0.3|3|0.00001|0.5")>
    <TestCase("Fanuc 16/18/160/180", "f16_param.txt", "f16_comp.txt", 1, "101|5|2|0.001|2")>
    <TestCase("Fanuc 30/31/32/300/310/320", "UnitTestF30Parameter.txt", "UnitTestF30CompBidirection.txt", 1, "101|100|8|0.001|0.025")>
    Public Sub FanucFillsFrame(ByVal strType As String, ByVal strParam As String, ByVal strComp As String, ByVal intAxis As Integer, ByVal strFrame As String)
        Dim strExp() As String = strFrame.Split("|"c)

        ChooseType(strType)
        ReadWith(DataFile(strParam), "Yes", DataFile(strComp))
        frm.cmbFanucAx.SelectedIndex = intAxis

        Assert.IsTrue(gblnMachineParameterRead)
        Assert.IsTrue(frm.chkUseParFanuc.Checked)
        Assert.IsFalse(frm.mTomm.Enabled Or frm.mToInch.Enabled)
        If strType = "Fanuc 0/00" Then
            Assert.AreEqual(strExp(2), frm.cmbF00Magnification.Text)
        Else
            Assert.AreEqual(strExp(0), frm.txtOffSetFanuc.Text)
            Assert.AreEqual(strExp(2), frm.txtMagFanuc.Text)
        End If
        Assert.AreEqual(CDbl(strExp(1)), String2Double(frm.txtIntervalFanuc.Text), 0.000001)
        Assert.AreEqual(CDbl(strExp(3)), String2Double(frm.txtUnitFanuc.Text), 0.0000001)
        Assert.AreEqual(CDbl(strExp(4)), String2Double(frm.txtDUnitFanuc.Text), 0.000001)
        ' One value of the old table, at the index its engine reads it from
        Select Case strType
            Case "Fanuc 0/00" : Assert.AreEqual(2, F00Comp(129)) ' N2001: axis 2 starts at 129
            Case "Fanuc 0i" : Assert.AreEqual(2, F0iComp(150))
            Case "Fanuc 10/11/12/100/110/120" : Assert.AreEqual(-1, F10Comp(2))
            Case "Fanuc 15" : Assert.AreEqual(2, F15Comp(3))
            Case "Fanuc 16/18/160/180" : Assert.AreEqual(-2, F16CompPositive(102)) ' N20102
            Case Else : Assert.AreEqual(-2, F30CompNegative(1))
        End Select
        ' Both directions as read for axis 2 of Fanuc 16 and 30
        If strType.StartsWith("Fanuc 16") Or strType.StartsWith("Fanuc 30") Then
            Assert.IsTrue(frm.chkBothDirection.Checked)
            Assert.AreEqual("3000", frm.txtOffsetFanucNegative.Text)
            Assert.AreEqual(If(strType.StartsWith("Fanuc 16"), 1, 0), frm.cmbRefDir.SelectedIndex)
        End If
        If strType.StartsWith("Fanuc 16") Then Assert.AreEqual(1, F16Par(1).shtReverseRefComp)
    End Sub

    <Test>
    Public Sub CancelledCompensationDialogStillShowsParameters()
        ChooseType("Fanuc 10/11/12/100/110/120")
        frm.txtIntervalFanuc.Text = "10"

        ReadWith(DataFile("UnitTestF10Parameter.txt"), "Yes", "Cancel")

        Assert.IsTrue(gblnMachineParameterRead)
        Assert.AreEqual(100, String2Double(frm.txtIntervalFanuc.Text), 0.00001)
        Assert.IsFalse(frm.chkUseParFanuc.Checked)
    End Sub

    <Test>
    Public Sub HeidenhainNd2xx()
        ChooseType("Heidenhain ND 2xx B")
        frm.cmbH2Model.SelectedIndex = 4 ' ND-281 B, 64 points
        Assert.AreEqual("(64", frm.lblPoints200.Text)

        CollectionAssert.IsEmpty(ReadWith(DataFile("nd281_param.txt")))
        Assert.AreEqual("nd281_param.txt", frm.lblH2ParamFile.Text)
        Assert.AreEqual("ND-281 B", gstrNDParam(3))
        Assert.IsTrue(gblnMachineParameterRead)
        Assert.IsFalse(gblnMachineIsInch)

        ' A cancelled dialog leaves the parameters as they were
        CollectionAssert.IsEmpty(ReadWith("Cancel"))
        Assert.AreEqual("nd281_param.txt", frm.lblH2ParamFile.Text)
        Assert.AreEqual("ND-281 B", gstrNDParam(3))

        CollectionAssert.IsEmpty(ReadCompWith(DataFile("nd281_comp64.txt")))
        Assert.AreEqual("nd281_comp64.txt", frm.lblH2CompFile.Text)
        Assert.AreEqual(10, H2Table.Dist)
        Assert.AreEqual(10, VB6.GetItemData(frm.cmbH2Interval, frm.cmbH2Interval.SelectedIndex))
        Assert.AreEqual(-5, H2Table.Datum, 0.000001)
        Assert.AreEqual(5, H2Table.Count)
        ' Point 3 has no value in the file: halfway between its neighbours
        Assert.AreEqual(0.007, H2Table.Point(3), 0.000001)

        frm.cmbH2Model.SelectedIndex = 5 ' ND-281 B, 200 points
        Assert.AreEqual("(200", frm.lblPoints200.Text)
        Assert.AreEqual("", frm.lblH2ParamFile.Text)
        CollectionAssert.IsEmpty(ReadCompWith(DataFile("nd281_comp200.txt")))
        Assert.AreEqual(2.5, String2Double(frm.txtH2Interval.Text), 0.000001)
        Assert.AreEqual(5, H2Table.Count)
        Assert.AreEqual(0.01, H2Table.Point(4), 0.000001)
    End Sub

    <Test>
    Public Sub HeidenhainNd7xx()
        ChooseType("Heidenhain ND 7xx")
        frm.cmbH7Model.SelectedIndex = 3 ' ND-760, 200 points
        Assert.AreEqual("(200", frm.lblPoints700.Text)

        CollectionAssert.IsEmpty(ReadWith(DataFile("nd760_param.txt")))
        Assert.AreEqual("nd760_param.txt", frm.lblH7ParamFile.Text)
        Assert.AreEqual("ND-760", gstrNDParam(3))

        CollectionAssert.IsEmpty(ReadCompWith(DataFile("nd760_comp200.txt")))
        Assert.AreEqual("nd760_comp200.txt", frm.lblH7CompFile.Text)
        Assert.AreEqual(2.5, String2Double(frm.txtH7Interval.Text), 0.000001)
        Assert.AreEqual(-5, H7Table.Datum, 0.000001)
        Assert.AreEqual(5, H7Table.Count)
        Assert.AreEqual(0.007, H7Table.Point(3), 0.000001)

        frm.cmbH7Model.SelectedIndex = 2 ' ND-760, 64 points
        CollectionAssert.IsEmpty(ReadCompWith(DataFile("nd760_comp64.txt")))
        Assert.AreEqual(10, VB6.GetItemData(frm.cmbH7Interval, frm.cmbH7Interval.SelectedIndex))
        Assert.AreEqual(0.01, H7Table.Point(4), 0.000001)
    End Sub

    ' A table whose first point has no value: it stays 0, and the rest is read.
    <TestCase("Heidenhain ND 2xx B", 4, "nd281_comp64.txt")>
    <TestCase("Heidenhain ND 7xx", 2, "nd760_comp64.txt")>
    Public Sub HeidenhainNdFirstPointMissing(ByVal strType As String, ByVal intModel As Integer, ByVal strFile As String)
        Dim strCopy As String = IO.Path.Combine(IO.Path.GetTempPath(), strFile)
        Dim astrLines() As String = IO.File.ReadAllLines(DataFile(strFile))
        Dim i As Integer = Array.FindIndex(astrLines, Function(s) s.Contains("NR. 00"))
        astrLines(i) = astrLines(i).Substring(0, astrLines(i).IndexOf("=")) & astrLines(i + 3).Substring(astrLines(i + 3).IndexOf("="))
        IO.File.WriteAllLines(strCopy, astrLines)
        ChooseType(strType)
        If strType = "Heidenhain ND 7xx" Then frm.cmbH7Model.SelectedIndex = intModel Else frm.cmbH2Model.SelectedIndex = intModel

        CollectionAssert.IsEmpty(ReadCompWith(strCopy))
        Dim dblPoints() As Double = If(strType = "Heidenhain ND 7xx", H7Table.Point, H2Table.Point)
        Assert.AreEqual(0, dblPoints(0), 0.000001)
        Assert.AreEqual(0.002, dblPoints(1), 0.000001)
        Assert.AreEqual(0.007, dblPoints(3), 0.000001)
    End Sub

    ' An ND 7xx 64-point table whose spacing exponent (14) lies past the list for the measurement
    ' (10 to 12): the list goes on up to it, each exponent once, and it is selected, whether the
    ' table is read after the measurement or before it.
    <TestCase(True)>
    <TestCase(False)>
    Public Sub HeidenhainNd7xxSpacingPastList(ByVal blnMeasurementFirst As Boolean)
        Dim strCopy As String = IO.Path.Combine(IO.Path.GetTempPath(), "nd760_comp64.txt")
        IO.File.WriteAllText(strCopy, IO.File.ReadAllText(DataFile("nd760_comp64.txt")).Replace("=     10", "=     14"))
        ChooseType("Heidenhain ND 7xx")
        frm.cmbH7Model.SelectedIndex = 2 ' ND-760, 64 points
        Dim cmb As ComboBox = frm.cmbH7Interval
        cmb.Items.Clear()

        If blnMeasurementFirst Then Assert.IsTrue(frm.ReadMFile(MeasureFileType.List, MeasFile()))
        CollectionAssert.IsEmpty(ReadCompWith(strCopy))
        If Not blnMeasurementFirst Then Assert.IsTrue(frm.ReadMFile(MeasureFileType.List, MeasFile()))

        Assert.AreEqual(New Integer() {10, 11, 12, 13, 14}, Enumerable.Range(0, cmb.Items.Count).Select(Function(i) VB6.GetItemData(cmb, i)).ToArray())
        Assert.AreEqual(14, VB6.GetItemData(cmb, cmb.SelectedIndex))
    End Sub

    ' A 200-point table has no spacing exponent: it puts none in the list of the 64-point models.
    <Test>
    Public Sub HeidenhainNd2xx200KeepsSpacingList()
        ChooseType("Heidenhain ND 2xx B")
        frm.cmbH2Model.SelectedIndex = 5 ' ND-281 B, 200 points
        H2Table.Dist = 0 ' as before any 64-point table
        frm.cmbH2Interval.Items.Clear()

        CollectionAssert.IsEmpty(ReadCompWith(DataFile("nd281_comp200.txt")))
        Assert.AreEqual(0, frm.cmbH2Interval.Items.Count)
    End Sub

    ' A 200-point table written in inch: the table holds the interval in mm.
    <TestCase("Heidenhain ND 2xx B", 5, "nd281_comp200.txt")>
    <TestCase("Heidenhain ND 7xx", 3, "nd760_comp200.txt")>
    Public Sub HeidenhainNd200InInch(ByVal strType As String, ByVal intModel As Integer, ByVal strFile As String)
        Dim strCopy As String = IO.Path.Combine(IO.Path.GetTempPath(), strFile)
        IO.File.WriteAllText(strCopy, IO.File.ReadAllText(DataFile(strFile)).Replace("      MM", "      IN"))
        ChooseType(strType)
        If strType = "Heidenhain ND 7xx" Then frm.cmbH7Model.SelectedIndex = intModel Else frm.cmbH2Model.SelectedIndex = intModel

        CollectionAssert.IsEmpty(ReadCompWith(strCopy))
        Assert.IsTrue(gblnMachineIsInch)
        Assert.AreEqual(2.5 * 25.4, If(strType = "Heidenhain ND 7xx", H7Table.interval, H2Table.interval), 0.000001)
    End Sub

    ' Clearing the reference point and leaving the box seeds no datum; a number does.
    <Test>
    Public Sub HeidenhainTncReferenceSeedsDatum()
        Dim leave As Reflection.MethodInfo = GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ChooseType("Heidenhain TNC 426/430, iTNC530")
        frm.cmbHHtnc.SelectedIndex = 8 ' table 9, empty
        frm.txtHHdatum.Text = "-5"

        frm.txtRefPointValue.Text = ""
        leave.Invoke(frm.txtRefPointValue, {EventArgs.Empty})
        Assert.AreEqual("-5", frm.txtHHdatum.Text)
        frm.txtRefPointValue.Text = "12.5"
        leave.Invoke(frm.txtRefPointValue, {EventArgs.Empty})
        Assert.AreEqual(-12.5, String2Double(frm.txtHHdatum.Text), 0.000001)
    End Sub

    <Test>
    Public Sub HeidenhainTnc()
        ChooseType("Heidenhain TNC 426/430, iTNC530")

        ' The file, then set 0 in frmHHset
        Assert.AreEqual(1, ReadWith(DataFile("tnc.snc"), "OK").Count)

        Assert.AreEqual("tnc.cma", frm.txtHHconfigfile.Text)
        Assert.AreEqual("xcomp.vnc", TNC.TableFile(0, 1))
        Assert.AreEqual(3, TNCtable(1).Count)
        Assert.AreEqual(10, TNCtable(1).Dist)
        Assert.AreEqual(0.0025, TNCtable(1).Point(1, 2), 0.000001)
        Assert.AreEqual(0.0005, TNCtable(1).Point(2, 1), 0.000001)
        Assert.IsTrue(frm.chkUseParHH.Checked)
        Assert.AreEqual("xcomp.com", frm.txtHHcompfile.Text)
        Assert.AreEqual(-5, String2Double(frm.txtHHdatum.Text), 0.000001)
    End Sub

    <Test>
    Public Sub Siemens840D()
        Dim udtOld As Siemens840.S840DOldCompRead
        ChooseType("Siemens 840D")

        ans.Add({DataFile("s840d_comp.txt")})
        frm.ReadFile840D(udtOld)

        Assert.IsTrue(gblnMachineParameterRead)
        Assert.AreEqual("AX1", frm.Controls.Find("txtAxName840D", True)(0).Text)
        Assert.IsTrue(frm.chkAccumulative840D.Checked)
        Assert.IsFalse(frm.chkModulo840D.Checked)
        Assert.AreEqual(10, udtOld.sngInterval, 0.000001)
        Assert.AreEqual(0.003, udtOld.sngComp(3), 0.000001)
    End Sub

    <Test>
    Public Sub BeckhoffTwinCat()
        Dim udtOld As BeckhoffModule.BeckhoffOldCompRead
        ChooseType("Beckhoff TwinCAT CNC")

        ans.Add({DataFile("beckhoff.lis")})
        frm.ReadFileBeckhoff(udtOld)

        Assert.IsTrue(gblnMachineParameterRead)
        Assert.AreEqual(1, frm.cmbBeckhoffAxis.SelectedIndex)
        Assert.AreEqual("Y", frm.txtBeckhoffAxisName.Text)
        Assert.IsTrue(frm.chkBeckhoffBidirectional.Checked)
        Assert.IsTrue(frm.chkBeckhoffAccumulative.Checked)
        Assert.AreEqual(20, udtOld.sngTarget(2), 0.000001)
        Assert.AreEqual(-0.002, udtOld.sngCompNegative(3), 0.000001)
    End Sub

    ' A file of another controller type: a message, and nothing counts as read.
    <TestCase("Fanuc 0/00", "nd281_param.txt")>
    <TestCase("Fanuc 0i", "nd281_param.txt")>
    <TestCase("Fanuc 10/11/12/100/110/120", "nd281_param.txt")>
    <TestCase("Fanuc 15", "nd281_param.txt")>
    <TestCase("Fanuc 16/18/160/180", "nd281_param.txt")>
    <TestCase("Fanuc 30/31/32/300/310/320", "nd281_param.txt")>
    <TestCase("Heidenhain ND 2xx B", "f16_param.txt")>
    <TestCase("Heidenhain ND 7xx", "nd281_param.txt")>
    Public Sub FileOfOtherTypeIsRefused(ByVal strType As String, ByVal strFile As String)
        ChooseType(strType)
        If strType.StartsWith("Heidenhain ND 2") Then frm.cmbH2Model.SelectedIndex = 4

        Assert.Greater(ReadWith(DataFile(strFile)).Count, 0)
        Assert.IsFalse(gblnMachineParameterRead)
    End Sub

End Class
