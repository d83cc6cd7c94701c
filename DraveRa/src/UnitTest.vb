' Exercises the parameter-line reader, the F15, F10 and F30 parameter and compensation file
' readers, the free-range bookkeeping in UpdateFreeParamArea, and the
' GetParamNumber/GetParamString pair. Each file test joins
' TestContext.CurrentContext.TestDirectory, the data folder and a fixture name. It sizes the
' output array with ReDim before the call, asserts the reader's Boolean result, and then reads
' fields or values back by index. The expected numbers come from the fixture contents, so a
' changed fixture needs matching changes to its asserts. The class has no fields, so no state
' passes between tests.
Imports NUnit.Framework

''' <summary>
''' Tests for the parameter and compensation file readers, the free parameter range bookkeeping, and
''' parameter number parsing and formatting. The file-based tests read fixture files from the data
''' folder beside the test assembly.
''' </summary>
<TestFixture()> _
Public Class UnitTest

    ''' <summary>
    ''' Checks that ReadFanucParameter returns the digits after P for the requested axis number, as
    ''' a string. Axis 7 is absent from the line, and the reader returns Nothing for it rather than
    ''' an empty string.
    ''' </summary>
    <Test()> _
    Sub ReadFanucParameterTest()
        Dim strTest As String
        ' Axis 5 is written "P 51234567", with a space after P, and its assert still expects
        ' "51234567", so the reader must skip a blank between P and the value.
        strTest = "N1004 A1 P11234567 A2 P21234567 A3 P31234567 A4 P41234567 A5 P 51234567 A6 P61234567"
        Assert.IsTrue(ReadFanucParameter(strTest, 1) = "11234567")
        Assert.IsTrue(ReadFanucParameter(strTest, 2) = "21234567")
        Assert.IsTrue(ReadFanucParameter(strTest, 3) = "31234567")
        Assert.IsTrue(ReadFanucParameter(strTest, 4) = "41234567")
        Assert.IsTrue(ReadFanucParameter(strTest, 5) = "51234567")
        Assert.IsTrue(ReadFanucParameter(strTest, 6) = "61234567")
        Assert.IsNull(ReadFanucParameter(strTest, 7))
        ' The same line ending in ";" checks that the terminator is dropped from the last value,
        ' so axis 6 still reads "61234567" with no trailing semicolon.
        strTest = "N1004 A1 P11234567 A2 P21234567 A3 P31234567 A4 P41234567 A5 P 51234567 A6 P61234567" & ";"
        Assert.IsTrue(ReadFanucParameter(strTest, 6) = "61234567")
    End Sub

    <Test()> _
    Sub ReadF16ParameterTest()
    End Sub

    ''' <summary>
    ''' Reads an F15 parameter fixture into seven entries, 0 to 6. Entries 0 to 5 hold values, and
    ''' every numeric field of entry 6 is expected to stay zero. blnPoss12Bit is an output and must
    ''' come back False for this fixture.
    ''' </summary>
    <Test()> _
    Sub ReadF15ParameterTest()
        Dim strFilename As String
        Dim udtParam() As F15Params
        Dim blnPoss12Bit As Boolean
        Dim i As Integer

        strFilename = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "UnitTestF15Parameter.txt")
        ReDim udtParam(6)
        Assert.IsTrue(ReadParameterFileF15(strFilename, udtParam, blnPoss12Bit))
        Assert.IsFalse(blnPoss12Bit)
        ' UBound is 6, so the unit check covers entries 0 to 5 only. Entry 6 is not expected to
        ' carry "mm".
        For i = 0 To UBound(udtParam) - 1
            Assert.IsTrue(udtParam(i).strAxisUnit = "mm")
        Next
        Assert.IsTrue(Math.Abs(udtParam(0).sngMUnit - 0.01) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(1).sngMUnit - 0.0001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(2).sngMUnit - 0.00001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(3).sngMUnit - 0.000001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(4).sngMUnit - 0.001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(5).sngMUnit - 0.001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(6).sngMUnit - 0) < 0.00000001)
        ' The sngDMUnit checks use tighter tolerances than the sngMUnit checks because several
        ' expected values are below 0.001. For example, 0.00000025 is checked to within 1e-10.
        Assert.IsTrue(Math.Abs(udtParam(0).sngDMUnit - 0.02) < 0.000000001)
        Assert.IsTrue(Math.Abs(udtParam(1).sngDMUnit - 0.0001) < 0.0000000001)
        Assert.IsTrue(Math.Abs(udtParam(2).sngDMUnit - 0.000005) < 0.0000000001)
        Assert.IsTrue(Math.Abs(udtParam(3).sngDMUnit - 0.00000025) < 0.0000000001)
        Assert.IsTrue(Math.Abs(udtParam(4).sngDMUnit - 0.000125) < 0.0000000001)
        Assert.IsTrue(Math.Abs(udtParam(5).sngDMUnit - 0.0000625) < 0.0000000001)
        Assert.IsTrue(Math.Abs(udtParam(6).sngDMUnit - 0) < 0.0000000001)
        ' For entries 1 to 3, the reference point equals the stop point (164, 265, 418). Entry 0
        ' has reference 50 inside the range 0 to 74.
        Assert.IsTrue(udtParam(0).shtRefPointNr = 50)
        Assert.IsTrue(udtParam(1).shtRefPointNr = 164)
        Assert.IsTrue(udtParam(2).shtRefPointNr = 265)
        Assert.IsTrue(udtParam(3).shtRefPointNr = 418)
        Assert.IsTrue(udtParam(4).shtRefPointNr = 512)
        Assert.IsTrue(udtParam(5).shtRefPointNr = 0)
        Assert.IsTrue(udtParam(6).shtRefPointNr = 0)
        Assert.IsTrue(udtParam(0).shtStartPointNr = 0)
        Assert.IsTrue(udtParam(1).shtStartPointNr = 128)
        Assert.IsTrue(udtParam(2).shtStartPointNr = 256)
        Assert.IsTrue(udtParam(3).shtStartPointNr = 384)
        Assert.IsTrue(udtParam(4).shtStartPointNr = 513)
        Assert.IsTrue(udtParam(5).shtStartPointNr = 641)
        Assert.IsTrue(udtParam(6).shtStartPointNr = 0)
        Assert.IsTrue(udtParam(0).shtStopPointNr = 74)
        Assert.IsTrue(udtParam(1).shtStopPointNr = 164)
        Assert.IsTrue(udtParam(2).shtStopPointNr = 265)
        Assert.IsTrue(udtParam(3).shtStopPointNr = 418)
        Assert.IsTrue(udtParam(4).shtStopPointNr = 639)
        Assert.IsTrue(udtParam(5).shtStopPointNr = 767)
        Assert.IsTrue(udtParam(6).shtStopPointNr = 0)
        Assert.IsTrue(udtParam(0).shtMagnifier = 1)
        Assert.IsTrue(udtParam(1).shtMagnifier = 2)
        Assert.IsTrue(udtParam(2).shtMagnifier = 3)
        Assert.IsTrue(udtParam(3).shtMagnifier = 4)
        Assert.IsTrue(udtParam(4).shtMagnifier = 5)
        Assert.IsTrue(udtParam(5).shtMagnifier = 6)
        Assert.IsTrue(udtParam(6).shtMagnifier = 0)
        Assert.IsTrue(Math.Abs(udtParam(0).sngInterval - 100) < 0.00001)
        Assert.IsTrue(Math.Abs(udtParam(1).sngInterval - 2) < 0.0000001)
        Assert.IsTrue(Math.Abs(udtParam(2).sngInterval - 0.3) < 0.0000001)
        Assert.IsTrue(Math.Abs(udtParam(3).sngInterval - 0.04) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(4).sngInterval - 50) < 0.00001)
        Assert.IsTrue(Math.Abs(udtParam(5).sngInterval - 60) < 0.00001)
        Assert.IsTrue(Math.Abs(udtParam(6).sngInterval - 0) < 0.000001)
    End Sub

    ''' <summary>
    ''' Sizes the compensation array to 3072 values (0 to 3071) and asserts only that the F15 reader
    ''' reports success. No values are checked.
    ''' </summary>
    <Test()> _
    Sub ReadF15CompensationTest()
        Dim strFilename As String
        Dim shtComp() As Short
        strFilename = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "UnitTestF15Compensation.txt")
        ReDim shtComp(3071)
        Assert.IsTrue(ReadCompensationFileF15(strFilename, shtComp))
    End Sub

    ''' <summary>
    ''' This test has the same shape as the F15 parameter test. The reference, start, stop and
    ''' magnifier expectations match the F15 fixture. The sngMUnit, sngDMUnit and sngInterval values
    ''' differ; for example, entries 1 to 5 have intervals of 20 to 60 here instead of 2, 0.3 and
    ''' 0.04.
    ''' </summary>
    <Test()> _
    Sub ReadF10ParameterTest()
        Dim strFilename As String
        Dim udtParam() As F10Params
        Dim blnPoss12Bit As Boolean
        Dim i As Integer

        strFilename = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "UnitTestF10Parameter.txt")
        ReDim udtParam(6)
        Assert.IsTrue(ReadParameterFileF10(strFilename, udtParam, blnPoss12Bit))
        Assert.IsFalse(blnPoss12Bit)
        ' As in the F15 test, the unit check stops at UBound - 1 = 5, so entry 6 is left out.
        For i = 0 To UBound(udtParam) - 1
            Assert.IsTrue(udtParam(i).strAxisUnit = "mm")
        Next
        Assert.IsTrue(Math.Abs(udtParam(0).sngMUnit - 0.01) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(1).sngMUnit - 0.001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(2).sngMUnit - 0.001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(3).sngMUnit - 0.001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(4).sngMUnit - 0.001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(5).sngMUnit - 0.001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(6).sngMUnit - 0) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(0).sngDMUnit - 0.02) < 0.000000001)
        Assert.IsTrue(Math.Abs(udtParam(1).sngDMUnit - 0.001) < 0.0000000001)
        Assert.IsTrue(Math.Abs(udtParam(2).sngDMUnit - 0.0005) < 0.0000000001)
        Assert.IsTrue(Math.Abs(udtParam(3).sngDMUnit - 0.008) < 0.0000001)
        Assert.IsTrue(Math.Abs(udtParam(4).sngDMUnit - 0.000125) < 0.0000000001)
        Assert.IsTrue(Math.Abs(udtParam(5).sngDMUnit - 0.0000625) < 0.0000000001)
        Assert.IsTrue(Math.Abs(udtParam(6).sngDMUnit - 0) < 0.0000000001)
        Assert.IsTrue(udtParam(0).shtRefPointNr = 50)
        Assert.IsTrue(udtParam(1).shtRefPointNr = 164)
        Assert.IsTrue(udtParam(2).shtRefPointNr = 265)
        Assert.IsTrue(udtParam(3).shtRefPointNr = 418)
        Assert.IsTrue(udtParam(4).shtRefPointNr = 512)
        Assert.IsTrue(udtParam(5).shtRefPointNr = 0)
        Assert.IsTrue(udtParam(6).shtRefPointNr = 0)
        Assert.IsTrue(udtParam(0).shtStartPointNr = 0)
        Assert.IsTrue(udtParam(1).shtStartPointNr = 128)
        Assert.IsTrue(udtParam(2).shtStartPointNr = 256)
        Assert.IsTrue(udtParam(3).shtStartPointNr = 384)
        Assert.IsTrue(udtParam(4).shtStartPointNr = 513)
        Assert.IsTrue(udtParam(5).shtStartPointNr = 641)
        Assert.IsTrue(udtParam(6).shtStartPointNr = 0)
        Assert.IsTrue(udtParam(0).shtStopPointNr = 74)
        Assert.IsTrue(udtParam(1).shtStopPointNr = 164)
        Assert.IsTrue(udtParam(2).shtStopPointNr = 265)
        Assert.IsTrue(udtParam(3).shtStopPointNr = 418)
        Assert.IsTrue(udtParam(4).shtStopPointNr = 639)
        Assert.IsTrue(udtParam(5).shtStopPointNr = 767)
        Assert.IsTrue(udtParam(6).shtStopPointNr = 0)
        Assert.IsTrue(udtParam(0).shtMagnifier = 1)
        Assert.IsTrue(udtParam(1).shtMagnifier = 2)
        Assert.IsTrue(udtParam(2).shtMagnifier = 3)
        Assert.IsTrue(udtParam(3).shtMagnifier = 4)
        Assert.IsTrue(udtParam(4).shtMagnifier = 5)
        Assert.IsTrue(udtParam(5).shtMagnifier = 6)
        Assert.IsTrue(udtParam(6).shtMagnifier = 0)
        Assert.IsTrue(Math.Abs(udtParam(0).sngInterval - 100) < 0.00001)
        Assert.IsTrue(Math.Abs(udtParam(1).sngInterval - 20) < 0.00001)
        Assert.IsTrue(Math.Abs(udtParam(2).sngInterval - 30) < 0.00001)
        Assert.IsTrue(Math.Abs(udtParam(3).sngInterval - 40) < 0.00001)
        Assert.IsTrue(Math.Abs(udtParam(4).sngInterval - 50) < 0.00001)
        Assert.IsTrue(Math.Abs(udtParam(5).sngInterval - 60) < 0.00001)
        Assert.IsTrue(Math.Abs(udtParam(6).sngInterval - 0) < 0.000001)
    End Sub

    ''' <summary>
    ''' The F10 compensation array holds 1024 values (0 to 1023). Only the reader's success is
    ''' asserted.
    ''' </summary>
    <Test()> _
    Sub ReadF10CompensationTest()
        Dim strFilename As String
        Dim shtComp() As Short
        strFilename = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "UnitTestF10Compensation.txt")
        ReDim shtComp(1023)
        Assert.IsTrue(ReadCompensationFileF10(strFilename, shtComp))
    End Sub

    ''' <summary>
    ''' Reads an F30 fixture into 32 entries, 0 to 31. Entries 0, 1, 2 and 31 carry distinct
    ''' settings, and entries 3 to 30 keep mostly default values. Entry 0 is plain, entry 1 is
    ''' bidirectional, entry 2 uses interpolation only, and entry 31 is both bidirectional and
    ''' interpolated.
    ''' </summary>
    <Test()> _
    Sub ReadF30ParameterTest()
        Dim strFilename As String
        Dim udtParam() As F30.F30Params
        Dim blnPoss12Bit As Boolean
        Dim i As Integer

        strFilename = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "UnitTestF30Parameter.txt")
        ReDim udtParam(31)

        Assert.IsTrue(ReadParameterFileF30(strFilename, udtParam, blnPoss12Bit))
        Assert.IsFalse(blnPoss12Bit)
        For i = 0 To UBound(udtParam) - 1
            Assert.IsTrue(udtParam(i).strAxisUnit = "mm")
        Next
        ' blnRefDirPositive is expected True for entries 0 to 30 and False only for the last
        ' entry, 31.
        For i = 0 To 30
            Assert.IsTrue(udtParam(i).blnRefDirPositive)
        Next
        Assert.IsFalse(udtParam(31).blnRefDirPositive)

        Assert.IsTrue(Math.Abs(udtParam(0).sngMUnit - 0.01) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(1).sngMUnit - 0.001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(2).sngMUnit - 0.0001) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(3).sngMUnit - 0.00001) < 0.00000001)
        ' Entries 4 to 30 share sngMUnit 0.001 even though their other fields are mostly zero.
        For i = 4 To 30
            Assert.IsTrue(Math.Abs(udtParam(i).sngMUnit - 0.001) < 0.000001)
        Next
        Assert.IsTrue(Math.Abs(udtParam(31).sngMUnit - 0.000001) < 0.00000001)

        Assert.IsTrue(Math.Abs(udtParam(0).sngDMUnit - 0.02) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(1).sngDMUnit - 0.000025) < 0.0000000001)
        ' The expected value is written as a long decimal, and the assert compares it to the
        ' stored Single within 1e-10.
        Assert.IsTrue(Math.Abs(udtParam(2).sngDMUnit - 0.0000020833333333333334) < 0.0000000001)
        Assert.IsTrue(Math.Abs(udtParam(3).sngDMUnit - 0.00001) < 0.0000001)
        Assert.IsTrue(Math.Abs(udtParam(4).sngDMUnit - 0.025) < 0.00000001)
        Assert.IsTrue(Math.Abs(udtParam(5).sngDMUnit - 0.027) < 0.00000001)
        For i = 6 To 30
            Assert.IsTrue(Math.Abs(udtParam(i).sngDMUnit - 0) < 0.00000001)
        Next
        Assert.IsTrue(Math.Abs(udtParam(31).sngDMUnit - 0.00000002083333333333333) < 0.00000001)

        Assert.IsFalse(udtParam(0).blnBidirection)
        Assert.IsFalse(udtParam(0).blnInterpolation)
        Assert.IsTrue(udtParam(1).blnBidirection)
        Assert.IsFalse(udtParam(1).blnInterpolation)
        Assert.IsFalse(udtParam(2).blnBidirection)
        Assert.IsTrue(udtParam(2).blnInterpolation)
        Assert.IsTrue(udtParam(31).blnBidirection)
        Assert.IsTrue(udtParam(31).blnInterpolation)
        For i = 3 To 30
            Assert.IsFalse(udtParam(i).blnBidirection)
            Assert.IsFalse(udtParam(i).blnInterpolation)
        Next

        ' Entry 31 has reference point 1535, which equals its stop point.
        Assert.IsTrue(udtParam(0).shtRefPointNr = 0)
        Assert.IsTrue(udtParam(1).shtRefPointNr = 150)
        For i = 3 To 30
            Assert.IsTrue(udtParam(i).shtRefPointNr = 0)
        Next
        Assert.IsTrue(udtParam(31).shtRefPointNr = 1535)

        Assert.IsTrue(udtParam(0).shtStartPointNr = 0)
        Assert.IsTrue(udtParam(1).shtStartPointNr = 101)
        For i = 2 To 30
            Assert.IsTrue(udtParam(i).shtStartPointNr = 0)
        Next
        Assert.IsTrue(udtParam(31).shtStartPointNr = 1000)

        Assert.IsTrue(udtParam(0).shtStopPointNr = 100)
        Assert.IsTrue(udtParam(1).shtStopPointNr = 200)
        Assert.IsTrue(udtParam(31).shtStopPointNr = 1535)
        For i = 2 To 30
            Assert.IsTrue(udtParam(i).shtStopPointNr = 0)
        Next

        ' Only the bidirectional entries, 1 and 31, get a nonzero shtStartPointNrNegative: 3000
        ' and 4000.
        Assert.IsTrue(udtParam(1).shtStartPointNrNegative = 3000)
        Assert.IsTrue(udtParam(31).shtStartPointNrNegative = 4000)
        For i = 2 To 30
            Assert.IsTrue(udtParam(i).shtStartPointNrNegative = 0)
        Next
        Assert.IsTrue(udtParam(0).shtStartPointNrNegative = 0)

        ' Entry 0 is not bidirectional, so its range sits in shtCompStart/shtCompStop (0 to 100,
        ' matching its start and stop points). Its positive and negative range fields stay zero.
        Assert.IsTrue(udtParam(0).shtCompStart = 0)
        Assert.IsTrue(udtParam(0).shtCompStop = 100)
        ' For bidirectional entries, the negative range has the same length as the positive one.
        ' Entry 1: 3000 + (200 - 101) = 3099. Entry 31: 4000 + (1535 - 1000) = 4535. Each negative
        ' start equals shtStartPointNrNegative.
        Assert.IsTrue(udtParam(1).shtCompPositiveStart = 101)
        Assert.IsTrue(udtParam(1).shtCompPositiveStop = 200)
        Assert.IsTrue(udtParam(1).shtCompNegativeStart = 3000)
        Assert.IsTrue(udtParam(1).shtCompNegativeStop = 3099)
        Assert.IsTrue(udtParam(31).shtCompPositiveStart = 1000)
        Assert.IsTrue(udtParam(31).shtCompPositiveStop = 1535)
        Assert.IsTrue(udtParam(31).shtCompNegativeStart = 4000)
        Assert.IsTrue(udtParam(31).shtCompNegativeStop = 4535)
        Assert.IsTrue(udtParam(0).shtCompPositiveStart = 0)
        Assert.IsTrue(udtParam(0).shtCompPositiveStop = 0)
        Assert.IsTrue(udtParam(0).shtCompNegativeStart = 0)
        Assert.IsTrue(udtParam(0).shtCompNegativeStop = 0)
        For i = 2 To 30
            Assert.IsTrue(udtParam(i).shtCompPositiveStart = 0)
            Assert.IsTrue(udtParam(i).shtCompPositiveStop = 0)
            Assert.IsTrue(udtParam(i).shtCompNegativeStart = 0)
            Assert.IsTrue(udtParam(i).shtCompNegativeStop = 0)
        Next

        ' Magnifiers of 1, 8, 50 and 100 are expected for entries 0, 1, 2 and 31.
        Assert.IsTrue(udtParam(0).shtMagnifier = 1)
        Assert.IsTrue(udtParam(1).shtMagnifier = 8)
        Assert.IsTrue(udtParam(2).shtMagnifier = 50)
        For i = 3 To 30
            Assert.IsTrue(udtParam(i).shtMagnifier = 0)
        Next
        Assert.IsTrue(udtParam(31).shtMagnifier = 100)

        Assert.IsTrue(Math.Abs(udtParam(0).sngInterval - 10) < 0.00001)
        Assert.IsTrue(Math.Abs(udtParam(1).sngInterval - 100) < 0.00001)
        For i = 2 To 30
            Assert.IsTrue(Math.Abs(udtParam(i).sngInterval - 0) < 0.00001)
        Next
        Assert.IsTrue(Math.Abs(udtParam(31).sngInterval - 150) < 0.000001)
    End Sub

    ''' <summary>
    ''' The F30 compensation reader takes three arrays: a single-direction table of 1536 values,
    ''' plus positive and negative tables of 2560 values each. This fixture fills only the
    ''' single-direction table, checked at both ends: indices 0 to 2, 1534 and 1535.
    ''' </summary>
    <Test()> _
    Sub ReadF30CompTest()
        Dim sht(), shtPos(), shtNeg() As Short
        Dim strFilename As String
        strFilename = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "UnitTestF30Comp.txt")
        ReDim sht(1535)
        ReDim shtPos(2559)
        ReDim shtNeg(2559)

        Assert.IsTrue(ReadCompensationFileF30(strFilename, sht, shtPos, shtNeg))
        Assert.IsTrue(sht(0) = 1)
        Assert.IsTrue(sht(1) = 2)
        Assert.IsTrue(sht(2) = 3)
        Assert.IsTrue(sht(1534) = -7)
        Assert.IsTrue(sht(1535) = 7)
    End Sub

    ''' <summary>
    ''' With a bidirectional fixture, values land in shtPos and shtNeg, and every slot of sht stays
    ''' zero. Each negative value is the sign-flipped positive value at the same index, for example
    ''' shtPos(1534) = -7 and shtNeg(1534) = 7.
    ''' </summary>
    <Test()> _
    Sub ReadF30CompBidirectionTest()
        Dim sht(), shtPos(), shtNeg() As Short
        Dim i As Integer
        Dim strFilename As String
        strFilename = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "UnitTestF30CompBidirection.txt")
        ReDim sht(1535)
        ReDim shtPos(2559)
        ReDim shtNeg(2559)

        Assert.IsTrue(ReadCompensationFileF30(strFilename, sht, shtPos, shtNeg))
        Assert.IsTrue(shtPos(0) = 1)
        Assert.IsTrue(shtPos(1) = 2)
        Assert.IsTrue(shtPos(2) = 3)
        Assert.IsTrue(shtPos(1534) = -7)
        Assert.IsTrue(shtPos(1535) = 7)
        Assert.IsTrue(shtNeg(0) = -1)
        Assert.IsTrue(shtNeg(1) = -2)
        Assert.IsTrue(shtNeg(2) = -3)
        Assert.IsTrue(shtNeg(1534) = 7)
        Assert.IsTrue(shtNeg(1535) = -7)
        ' Indices 3 to 1533 are checked as zero in both directional tables, so the reader writes
        ' only the fixture's listed points.
        For i = 3 To 1533
            Assert.IsTrue(shtPos(i) = 0)
            Assert.IsTrue(shtNeg(i) = 0)
        Next
        For i = 0 To 1535
            Assert.IsTrue(sht(i) = 0)
        Next
    End Sub

    ''' <summary>
    ''' The extended bidirectional fixture reaches index 2559, past the 1535 limit of the
    ''' single-direction table. This shows the directional tables use their full 2560 slots.
    ''' </summary>
    <Test()> _
    Sub ReadF30CompBidirectionExtendedTest()
        Dim sht(), shtPos(), shtNeg() As Short
        Dim i As Integer
        Dim strFilename As String
        strFilename = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "UnitTestF30CompBidirectionEx.txt")
        ReDim sht(1535)
        ReDim shtPos(2559)
        ReDim shtNeg(2559)

        Assert.IsTrue(ReadCompensationFileF30(strFilename, sht, shtPos, shtNeg))
        Assert.IsTrue(shtPos(0) = 1)
        Assert.IsTrue(shtPos(1) = 2)
        Assert.IsTrue(shtPos(2) = 3)
        Assert.IsTrue(shtPos(2558) = -7)
        Assert.IsTrue(shtPos(2559) = 7)
        Assert.IsTrue(shtNeg(0) = -1)
        Assert.IsTrue(shtNeg(1) = -2)
        Assert.IsTrue(shtNeg(2) = -3)
        Assert.IsTrue(shtNeg(2558) = 7)
        Assert.IsTrue(shtNeg(2559) = -7)
        ' Everything between index 3 and 2557 must remain zero in both tables. sht again stays
        ' entirely zero.
        For i = 3 To 2557
            Assert.IsTrue(shtPos(i) = 0)
            Assert.IsTrue(shtNeg(i) = 0)
        Next
        For i = 0 To 1535
            Assert.IsTrue(sht(i) = 0)
        Next
    End Sub

    ''' <summary>
    ''' The SortedList holds free ranges keyed by IndexStart. UpdateFreeParamArea removes a used
    ''' range from them, trimming, splitting or deleting free ranges as needed.
    ''' </summary>
    <Test()> _
    Sub ListUpdateTest()
        Dim objFreeParamArea As FreeParameterArea
        Dim objFreeParamArea2 As FreeParameterArea
        Dim objFreeParamArea3 As FreeParameterArea
        Dim sl As New SortedList

        'Test Case 1: new area equals used area
        sl.Clear()
        objFreeParamArea = New FreeParameterArea(0, 2000)
        ' Keys are IndexStart padded to five digits, so string order matches numeric order. For
        ' example, "00500" sorts before "02000", whereas "500" would sort after "2000".
        ' GetByIndex(0) and GetByIndex(1) rely on this order.
        sl.Add(objFreeParamArea.IndexStart.ToString("00000"), objFreeParamArea)
        UpdateFreeParamArea(sl, 0, 2000)
        Assert.IsTrue(sl.Count = 0)

        'Test Case 2: new area inside used area
        sl.Clear()
        objFreeParamArea = New FreeParameterArea(100, 2000)
        sl.Add(objFreeParamArea.IndexStart.ToString("00000"), objFreeParamArea)
        ' The free range 100 to 2000 lies wholly within the used range 0 to 2000, so the whole
        ' entry is dropped.
        UpdateFreeParamArea(sl, 0, 2000)
        Assert.IsTrue(sl.Count = 0)

        'Test Case 3: new area covers used area
        sl.Clear()
        objFreeParamArea = New FreeParameterArea(0, 2000)
        sl.Add(objFreeParamArea.IndexStart.ToString("00000"), objFreeParamArea)
        UpdateFreeParamArea(sl, 0, 3000)
        Assert.IsTrue(sl.Count = 0)

        'Test Case 4: end of new area is inside the used area
        sl.Clear()
        objFreeParamArea = New FreeParameterArea(0, 2000)
        sl.Add(objFreeParamArea.IndexStart.ToString("00000"), objFreeParamArea)
        ' Taking 1111 to 2000 from 0 to 2000 leaves 0 to 1110. The end is pulled back to one below
        ' the used start.
        UpdateFreeParamArea(sl, 1111, 2000)
        Assert.IsTrue(sl.Count = 1)
        objFreeParamArea = CType(sl.GetByIndex(0), FreeParameterArea)
        Assert.IsTrue(objFreeParamArea.IndexStart = 0)
        Assert.IsTrue(objFreeParamArea.IndexEnd = 1110)

        'Test Case 5: start of new area is inside the used area
        sl.Clear()
        objFreeParamArea = New FreeParameterArea(0, 2000)
        sl.Add(objFreeParamArea.IndexStart.ToString("00000"), objFreeParamArea)
        ' Taking 0 to 110 leaves 111 to 2000. The start moves to one past the used end.
        UpdateFreeParamArea(sl, 0, 110)
        Assert.IsTrue(sl.Count = 1)
        objFreeParamArea = CType(sl.GetByIndex(0), FreeParameterArea)
        Assert.IsTrue(objFreeParamArea.IndexStart = 111)
        Assert.IsTrue(objFreeParamArea.IndexEnd = 2000)

        'Test Case 6: new area inside used area
        sl.Clear()
        objFreeParamArea = New FreeParameterArea(0, 2000)
        sl.Add(objFreeParamArea.IndexStart.ToString("00000"), objFreeParamArea)
        ' A used range strictly inside a free range splits it into two entries. Taking 500 to 1110
        ' from 0 to 2000 gives 0 to 499 and 1111 to 2000, both kept in the list.
        UpdateFreeParamArea(sl, 500, 1110)
        Assert.IsTrue(sl.Count = 2)
        objFreeParamArea = CType(sl.GetByIndex(0), FreeParameterArea)
        Assert.IsTrue(objFreeParamArea.IndexStart = 0)
        Assert.IsTrue(objFreeParamArea.IndexEnd = 499)
        objFreeParamArea = CType(sl.GetByIndex(1), FreeParameterArea)
        Assert.IsTrue(objFreeParamArea.IndexStart = 1111)
        Assert.IsTrue(objFreeParamArea.IndexEnd = 2000)

        'Test Case 7: two used area
        sl.Clear()
        objFreeParamArea2 = New FreeParameterArea(0, 2000)
        objFreeParamArea3 = New FreeParameterArea(4000, 6000)
        sl.Add(objFreeParamArea2.IndexStart.ToString("00000"), objFreeParamArea2)
        sl.Add(objFreeParamArea3.IndexStart.ToString("00000"), objFreeParamArea3)
        ' The used range 500 to 5000 overlaps both free ranges. The first is trimmed to 0 to 499,
        ' and the second becomes 5001 to 6000, so one call updates every overlapping entry.
        UpdateFreeParamArea(sl, 500, 5000)
        Assert.IsTrue(sl.Count = 2)
        objFreeParamArea = CType(sl.GetByIndex(0), FreeParameterArea)
        Assert.IsTrue(objFreeParamArea.IndexStart = 0)
        Assert.IsTrue(objFreeParamArea.IndexEnd = 499)
        objFreeParamArea = CType(sl.GetByIndex(1), FreeParameterArea)
        Assert.IsTrue(objFreeParamArea.IndexStart = 5001)
        Assert.IsTrue(objFreeParamArea.IndexEnd = 6000)
    End Sub

    ''' <summary>
    ''' GetParamNumber returns the number after N and writes the digit count, leading zeros
    ''' included, into its second argument. " N03333 P " gives 3333 and length 5, so a leading blank
    ''' is skipped.
    ''' </summary>
    <Test()> _
    Sub GetParamNumberTest()
        Dim strLine As String
        Dim intParamNr As Integer
        Dim shtNrLen As Short

        strLine = " N03333 P "
        shtNrLen = 0
        intParamNr = GetParamNumber(strLine, shtNrLen)
        Assert.IsTrue(shtNrLen = 5)
        Assert.IsTrue(intParamNr = 3333)

        ' shtNrLen still holds 5 from the previous call and comes back 4, so the count is
        ' overwritten rather than kept.
        strLine = "N1001 P 000"
        intParamNr = GetParamNumber(strLine, shtNrLen)
        Assert.IsTrue(shtNrLen = 4)
        Assert.IsTrue(intParamNr = 1001)

        ' "N0832" gives 832 with length 4: the leading zero counts toward the width but not the
        ' value. The digits stop at the blank before "A1".
        strLine = "N0832 A1 P000"
        intParamNr = GetParamNumber(strLine, shtNrLen)
        Assert.IsTrue(shtNrLen = 4)
        Assert.IsTrue(intParamNr = 832)

    End Sub

    ''' <summary>
    ''' GetParamString builds "N", the number zero-padded to shtNrLen digits, and a trailing blank.
    ''' This is the reverse of GetParamNumber, so a width read from a file can be reused when
    ''' writing it back.
    ''' </summary>
    <Test()> _
    Sub GetParamStringTest()
        Dim intParamNr As Integer
        Dim shtNrLen As Short
        Dim strParam As String

        shtNrLen = 4
        intParamNr = 123
        strParam = GetParamString(intParamNr, shtNrLen)
        Assert.IsTrue(strParam = "N0123 ")

        intParamNr = 234
        ' A width of 0 still yields four digits, "N0234 ", so four is the width used when none is
        ' given.
        strParam = GetParamString(intParamNr, 0)
        Assert.IsTrue(strParam = "N0234 ")

        intParamNr = 583
        ' A width of 5 pads 583 to "00583", matching lines such as "N03333" in the number test.
        shtNrLen = 5
        strParam = GetParamString(intParamNr, shtNrLen)
        Assert.IsTrue(strParam = "N00583 ")
    End Sub

End Class
