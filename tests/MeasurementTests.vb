Option Strict Off
Option Explicit On
Imports System.Linq

' Open measurement and the Units menu, through frmMain.ReadMFile, the part of OpenMFile
' after its two dialogs.
<TestFixture>
Public Class MeasurementTests

    ' Every file in data/meas holds the same measurement: targets 0 to 40 mm in 5 points, run 1
    ' forward, run 2 back. Errors in mm by position.
    Private ReadOnly E1() As Double = {0.0004, 0.0011, 0.0019, 0.0026, 0.0032}
    Private ReadOnly E2() As Double = {0.0006, 0.0013, 0.0021, 0.0028, 0.0034}

    <OneTimeSetUp>
    Public Sub Init()
        IniFilename = IO.Path.Combine(IO.Path.GetTempPath(), "DraveRa.MeasurementTests.ini")
        IO.File.WriteAllText(IniFilename, "")
    End Sub

    Private Function DataFile(ByVal strName As String) As String
        Return IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "meas", strName)
    End Function

    ' The unit before the read is inch: a file that names its unit (all but VML and List) makes it mm.
    <TestCase(CInt(MeasureFileType.Vml), "meas.vml", "inch")>
    <TestCase(CInt(MeasureFileType.List), "meas.lst", "inch")>
    <TestCase(CInt(MeasureFileType.HP5529), "meas_hp5529.txt", "mm")>
    <TestCase(CInt(MeasureFileType.RenishawML10), "meas_ml10.rtl", "mm")>
    <TestCase(CInt(MeasureFileType.Optodyne), "meas_opto.txt", "mm")>
    <TestCase(CInt(MeasureFileType.Jena), "meas_jena.txt", "mm")>
    <TestCase(CInt(MeasureFileType.HP10747A1), "meas_a1.dat", "mm")>
    <TestCase(CInt(MeasureFileType.HP10747A3), "meas_a3.dat", "mm")>
    <TestCase(CInt(MeasureFileType.KeysightE1733A1), "meas_e1733a1.txt", "mm")>
    <TestCase(CInt(MeasureFileType.AsciiE1733A), "meas_e1733a.txt", "mm")>
    <TestCase(CInt(MeasureFileType.API), "meas_api.txt", "mm")>
    <TestCase(CInt(MeasureFileType.RenishawCarto), "meas_carto.txt", "mm")>
    Public Sub ReadsFormat(ByVal intType As Integer, ByVal strFile As String, ByVal strUnit As String)
        Dim frm As frmMain = frmMain.DefInstance
        Dim i, shtRun, shtPos As Short

        SelectMeasUnit(UNIT_INCH)
        Assert.IsTrue(frm.ReadMFile(CType(intType, MeasureFileType), DataFile(strFile)))

        Assert.AreEqual(New Object() {"1", "2"}, frm.lstMSet.CheckedItems.Cast(Of Object).ToArray())
        Assert.AreEqual(2, frm.lstMSet.Items.Count)
        Assert.AreEqual(strFile, frm.lblMFileName.Text)
        Assert.AreEqual("5", frm.lblMPoits.Text)
        Assert.AreEqual(strUnit, calcUnit)
        Assert.AreEqual("(" & strUnit & ")", frm._lblUnitmm_0.Text)
        Assert.AreEqual(strUnit = UNIT_INCH, gblnMeasurementIsInch)
        Assert.IsTrue(gblnMeasurementRead)
        Assert.IsTrue(frm.mnuFileCalc.Enabled)
        Assert.IsFalse(frm.mSelectmm.Enabled)
        ' Converting is offered to the other unit only.
        Assert.AreEqual(strUnit = UNIT_MM, frm.mToInch.Enabled)
        Assert.AreEqual(strUnit = UNIT_INCH, frm.mTomm.Enabled)
        Assert.IsFalse(gblnForwardOnly)
        Assert.Greater(frm.cmbHHinterval.Items.Count, 0)

        ' Both runs in ascending position order, as PrepareData takes them.
        Assert.AreEqual(10, UBound(iRun))
        For i = 1 To 10
            shtRun = (i - 1) \ 5 + 1
            shtPos = (i - 1) Mod 5 + 1
            Assert.AreEqual(shtRun, iRun(i), "run of point " & i)
            Assert.AreEqual(shtPos, iPos(i), "position of point " & i)
            Assert.AreEqual((shtPos - 1) * 10, fTargetValue(i), 0.00001, "target of point " & i)
            Assert.AreEqual(If(shtRun = 1, E1, E2)(shtPos - 1), fErrorValue(i), 0.000005, "error of point " & i)
        Next i
    End Sub

    ' Blank lines after the title and between data rows are passed over; the lines end in CR LF.
    <TestCase(CInt(MeasureFileType.Jena), "meas_jena.txt")>
    <TestCase(CInt(MeasureFileType.HP5529), "meas_hp5529.txt")>
    <TestCase(CInt(MeasureFileType.AsciiE1733A), "meas_e1733a.txt")>
    Public Sub ReadsWithBlankLines(ByVal intType As Integer, ByVal strName As String)
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "DraveRa.blank.txt")
        Dim lstLines As List(Of String) = IO.File.ReadAllLines(DataFile(strName)).ToList()
        lstLines.Insert(lstLines.Count - 2, "")
        lstLines.Insert(1, "")
        IO.File.WriteAllText(strFile, String.Join(vbCrLf, lstLines) & vbCrLf)

        Using New Answerer()
            Assert.IsTrue(frmMain.DefInstance.ReadMFile(CType(intType, MeasureFileType), strFile))
        End Using
        Assert.AreEqual(10, UBound(iRun))
        Assert.AreEqual(E2(4), fErrorValue(10), 0.000005)
    End Sub

    ' A file that names no unit for the errors gives them in the unit of the positions.
    <TestCase(CInt(MeasureFileType.HP5529), "meas_hp5529.txt")>
    <TestCase(CInt(MeasureFileType.AsciiE1733A), "meas_e1733a.txt")>
    Public Sub ReadsErrorsWithoutUnitLine(ByVal intType As Integer, ByVal strName As String)
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "DraveRa.nounit.txt")
        IO.File.WriteAllLines(strFile, IO.File.ReadAllLines(DataFile(strName)).Where(Function(s) Not s.StartsWith("Error")))

        Assert.IsTrue(frmMain.DefInstance.ReadMFile(CType(intType, MeasureFileType), strFile))
        Assert.AreEqual(3.4, fErrorValue(10), 0.000005)
    End Sub

    ' The ND datum, the lowest target, is shown in the unit of the measurement, as the intervals
    ' beside it are, also after a conversion.
    <Test>
    Public Sub DatumInMeasurementUnit()
        Dim frm As frmMain = frmMain.DefInstance
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "DraveRa.datum.lst")
        IO.File.WriteAllLines(strFile, {"10.0004,20.0011,30.0019,40.0026,50.0032", "50.0034,40.0028,30.0021,20.0013,10.0006"})

        SelectMeasUnit(UNIT_INCH)
        Assert.IsTrue(frm.ReadMFile(MeasureFileType.List, strFile))
        Assert.AreEqual(10, String2Double(frm.txtH2Datum.Text), 0.0001)
        Assert.AreEqual(10, String2Double(frm.txtH7Datum.Text), 0.0001)
        frm.mTomm_Click(frm.mTomm, EventArgs.Empty)
        Assert.AreEqual(254, String2Double(frm.txtH7Datum.Text), 0.001)
        frm.mToInch_Click(frm.mToInch, EventArgs.Empty)
        Assert.AreEqual(10, String2Double(frm.txtH7Datum.Text), 0.0001)
    End Sub

    <Test>
    Public Sub WrongFormatEndsInReadersMessage()
        Dim frm As frmMain = frmMain.DefInstance

        Assert.IsTrue(frm.ReadMFile(MeasureFileType.Jena, DataFile("meas_jena.txt")))

        ' A Jena file read as Optodyne: the reader's message box is closed as soon as it shows.
        Using ans As New Answerer()
            Assert.IsFalse(frm.ReadMFile(MeasureFileType.Optodyne, DataFile("meas_jena.txt")))
            Assert.AreEqual(1, ans.Shown.Count)
            StringAssert.Contains("cannot recognize the format of the measurement file", ans.Shown(0))
        End Using
        ' Nothing is left loaded: no sets, no file name, nothing to calculate or convert.
        Assert.IsFalse(gblnMeasurementRead)
        Assert.AreEqual(0, frm.lstMSet.Items.Count)
        Assert.AreEqual("", frm.lblMFileName.Text)
        Assert.IsFalse(frm.mnuFileCalc.Enabled)
        Assert.IsFalse(frm.mTomm.Enabled)
        Assert.IsFalse(frm.mToInch.Enabled)
    End Sub

    <Test>
    Public Sub ConvertsLoadedMeasurement()
        Dim frm As frmMain = frmMain.DefInstance

        Assert.IsTrue(frm.ReadMFile(MeasureFileType.API, DataFile("meas_api.txt")))

        frm.mToInch_Click(frm.mToInch, EventArgs.Empty)
        Assert.AreEqual(40 / 25.4, fTargetValue(5), 0.00001)
        Assert.AreEqual(0.0032 / 25.4, fErrorValue(5), 0.0000001)
        Assert.IsTrue(gblnMeasurementIsInch)
        Assert.AreEqual("(inch)", frm._lblUnitmm_0.Text)
        Assert.AreEqual("inch", getIni("Settings", "Unit", "", IniFilename))
        Assert.IsTrue(frm.mTomm.Enabled)
        Assert.IsFalse(frm.mToInch.Enabled)

        frm.mTomm_Click(frm.mTomm, EventArgs.Empty)
        Assert.AreEqual(40, fTargetValue(5), 0.00001)
        Assert.AreEqual("(mm)", frm._lblUnitmm_0.Text)
        Assert.AreEqual("mm", getIni("Settings", "Unit", "", IniFilename))
        Assert.IsFalse(frm.mTomm.Enabled)
        Assert.IsTrue(frm.mToInch.Enabled)
    End Sub

End Class
