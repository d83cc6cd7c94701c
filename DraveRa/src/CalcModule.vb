' Holds the shared state for compensation work: controller name constants, unit labels,
' per-controller parameter tables, measured position and error arrays, serial-port settings and
' format strings. It also turns measured error data into Siemens 800 compensation parameters.
' AskBox and chkDecimalSep are small helpers. CompPar800 reads fM1/fE1 (and fM2/fE2 when i2DComp
' is nonzero), iRefPoint and the tolerance and resolution fields of frmMain. It derives a
' compensation interval, interpolates errors at that interval on both sides of the reference
' point, packs them into two-bit step codes and writes the parameter block and summary labels to
' frmMain. The measured arrays must be filled before CompPar800 runs; it treats them as 1-based
' with ascending positions.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32.Registry
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Module CalcModule

    ''' <summary>
    ''' Controller display names; SIEMENS800 also serves as the ini section name that CompPar800
    ''' reads its header and footer from.
    ''' </summary>
    Public Const SIEMENS800 As String = "Siemens 800"
    Public Const SIEMENS840D As String = "Siemens 840D"
    Public Const FANUC16 As String = "Fanuc 16/18/160/180"
    Public Const HEIDENHAIN_TNC As String = "Heidenhain TNC 426/430, iTNC530"
    Public Const HEIDENHAIN_ND200 As String = "Heidenhain ND 2xx B"
    Public Const HEIDENHAIN_ND700 As String = "Heidenhain ND 7xx"
    Public Const FANUC15 As String = "Fanuc 15"
    Public Const FANUC10 As String = "Fanuc 10/11/12/100/110/120"
    Public Const FANUC00 As String = "Fanuc 0/00"
    Public Const FANUC0i As String = "Fanuc 0i"
    Public Const FANUC30 As String = "Fanuc 30/31/32/300/310/320"
    Public Const BECKHOFF As String = "Beckhoff TwinCAT CNC"
    
    Public Const UNIT_MM As String = "mm"
    Public Const UNIT_INCH As String = "inch"
    Public Const UNIT_YM As String = "µm"
    Public Const UNIT_MI As String = "inch/1M"


    ''' <summary>
    ''' Indices 0 to 301, so 302 entries.
    ''' </summary>
    Public gstrNDParam(301) As String 'N.D. params X to Z1

    Public F30Par(31) As F30.F30Params
    Public F00Par(3) As F00Params
    Public F10Par(6) As F10Params
    Public F15Par(6) As F15Params

    Public intReadAxis As Short
    Public maxRun As Short
    Public maxPos As Short
    Public iRun() As Short
    Public iPos() As Short

    Public TNC As TNCtype
    Public H7Table As H7TableType
    Public H2Table As H2TableType
    Public TNCtable(10) As TNCtabletype

    'Tables for compensation values
    Public F15Comp(3071) As Short
    Public F10Comp(1023) As Short
    Public F00Comp(512) As Short
    ''' <summary>
    ''' Target and error value pairs held as Double; the Siemens routine below reads the Single
    ''' arrays fM1/fE1 and fM2/fE2 instead.
    ''' </summary>
    Public fTargetValue() As Double 'Target values
    Public fErrorValue() As Double 'Error values

    'Measured points for siemens comp
    Public fM1() As Single
    Public fE1() As Single
    Public fM2() As Single
    Public fE2() As Single
    Public gsngBacklash As Single
    Public iRefPoint As Short
    Public maxError As Single
    Public minError As Single

    Public sDecimal As String 'decimal separator
    Public cFlag As Short        'show message flag
    Public cBaud As String
    Public cDataBit As String
    Public cStopBit As String
    Public cParity As String
    Public cFlow As Short
    Public cPort As Short
    Public i2DComp As Short
    Public gblnMeasurementIsInch As Boolean 'Indicates measurement in inches
    Public gblnMachineIsInch As Boolean 'Machine supports inch
    Public gblnMeasurementRead As Boolean 'Indicates measurement data has been read
    Public gblnMachineParameterRead As Boolean 'Indicates machine parameter have been read
    Public gblnForwardOnly As Boolean 'Forward only measuring towards decreasing error values

    Public License As String 'License key
    Public IniFilename As String

    Public Bfmt As String 'format string for backlash
    Public calcUnit As String
    Public Sfmt As String 'format string for error value

	''' <summary>
	''' Maps message numbers 1001 and 1002 to a translated OK/Cancel question; any other number
	''' shows a generic text. The Boolean result is stored in a Short, so OK gives -1 and Cancel
	''' gives 0.
	''' </summary>
	Public Function AskBox(ByRef msgNumber As Object) As Short

		Dim msg As String
		Dim Response As Short

		Select Case msgNumber
			Case 1001
				msg = IniLanguage.GetMessage("Measuring units are not recognized") & ", " & IniLanguage.GetMessage("continue anyway?")
			Case 1002
				msg = IniLanguage.GetMessage("Error value units are not recognized") & ", " & IniLanguage.GetMessage("continue anyway?")
			Case Else
				msg = IniLanguage.GetMessage("Unknown message ?")
		End Select
		Response = MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question)
		If Response = MsgBoxResult.Ok Then
			AskBox = True
		Else
			AskBox = False
		End If

	End Function

	''' <summary>
	''' Only the first wrong separator is replaced, so "1.234.5" with sDecimal "," becomes
	''' "1,234.5". When sDecimal is neither "," nor "." the text is returned unchanged. Because sNum
	''' is ByRef, the caller's string is changed too.
	''' </summary>
	Public Function chkDecimalSep(ByRef sNum As String) As String

		' Ensure correct decimal separator
		If sDecimal = "," Then
			If InStr(sNum, ".") Then 'change to comma
				Mid(sNum, InStr(sNum, "."), 1) = ","
			End If
		ElseIf sDecimal = "." Then
			If InStr(sNum, ",") Then 'change to dot
				Mid(sNum, InStr(sNum, ","), 1) = "."
			End If
		End If

		chkDecimalSep = sNum

	End Function

	''' <summary>
	''' Each compensation point may move the correction by at most one tolerance step w. The
	''' interval is therefore chosen from the steepest measured slope, so that one interval never
	''' needs more than one step.
	''' </summary>
	Public Sub CompPar800()

		Dim w, e1, e2, intervalStep, s As Single
		Dim f1 As Short
		Dim FValue(0) As Single
		Dim DValue(0) As Single
		Dim FValue2(0) As Single
		Dim DValue2(0) As Single
		Dim k1(0) As String
		Dim d1(0) As String
		Dim k2(0) As String
		Dim d2(0) As String
		Dim m, mi, e3, compValue As Single
		Dim Header, Footer As String
		Dim vValue, vIndex As Short
		Dim Siemens_vValue As Short

		' Missing ini keys come back as "error" and are replaced by the built-in header and footer
		' below.
		Header = GENERAL.getIni(SIEMENS800, "Header", "error", IniFilename)
		Footer = GENERAL.getIni(SIEMENS800, "Footer", "error", IniFilename)

		If Header = "error" Then Header = "%TEA1"
		If Footer = "error" Then Footer = "M02"

		' Tolerance w is the accuracy count times the resolution, e.g. 1 x 0.001 = 0.001.
		w = CShort(frmMain.DefInstance.txtCompAccr.Text) * String2Double(frmMain.DefInstance.txtCompResol.Text) 'tolerance
		e1 = 0.5
		' mi is the number of resolution counts per unit, rounded: a resolution of 0.001 gives
		' 1000.
		mi = Int(1 / String2Double(frmMain.DefInstance.txtCompResol.Text) + 0.5)

		'min. point distance Siemens: 
		For f1 = 2 To UBound(fM1)
			' s is the steepest absolute error change per unit of travel between neighbouring
			' points. It starts at 0, and index 0 of the arrays is not used.
			e2 = Math.Abs((fE1(f1 - 1) - fE1(f1)) / (fM1(f1 - 1) - fM1(f1)))
			If e2 > s Then s = e2
		Next
		If Not i2DComp = 0 Then
			For f1 = 2 To UBound(fM2)
				e2 = Math.Abs((fE2(f1 - 1) - fE2(f1)) / (fM2(f1 - 1) - fM2(f1)))
				If e2 > s Then s = e2
			Next
		End If

		'max. interval to tolerance & 0.5um
		intervalStep = Int(mi * w / s) / mi
		' Example: w=0.001, mi=1000, s=0.00002 gives Int(1000*0.001/0.00002)/1000 = 50. That is
		' 50000 counts, so the interval is capped to 32000/1000 = 32.
		If intervalStep * mi > 32000 Then intervalStep = 32000 / mi 'TNC accepts values up to 32000
	  

		'max travel
		If Int(fM1(UBound(fM1)) / intervalStep / 4) > 2000 Then
			' Four points share one 8-character parameter, so more than 2000 parameters for the
			' positive travel aborts with message 125 and no output.
			vValue = 125
			ShowMsg(vValue)
			Exit Sub
		End If
		' Positive side: step from the reference position. At each step the error is linearly
		' interpolated between the first measured point beyond it and the point before it. A step
		' that lands exactly on the last point adds no value. FValue(0) stays 0 as the reference
		' point.
		vIndex = 0
		m = fM1(iRefPoint)
		Do Until m >= fM1(UBound(fM1))
			m = m + intervalStep
			For f1 = iRefPoint + 1 To UBound(fM1)
				If fM1(f1) > m Then
					vIndex = vIndex + 1
					ReDim Preserve FValue(vIndex)
					FValue(vIndex) = (m - fM1(f1 - 1)) / (fM1(f1) - fM1(f1 - 1)) * (fE1(f1) - fE1(f1 - 1)) + fE1(f1 - 1)
					Exit For
				End If
			Next
		Loop
		' Negative side, mirrored: stepping down from the reference until at or below the first
		' measured point, interpolating into DValue from index 1.
		vIndex = 0
		m = fM1(iRefPoint)
		Do Until m <= fM1(1)
			m = m - intervalStep
			For f1 = iRefPoint - 1 To 1 Step -1
				If fM1(f1) < m Then
					vIndex = vIndex + 1
					ReDim Preserve DValue(vIndex)
					DValue(vIndex) = (fM1(f1 + 1) - m) / (fM1(f1 + 1) - fM1(f1)) * (fE1(f1) - fE1(f1 + 1)) + fE1(f1 + 1)
					Exit For
				End If
			Next
		Loop

		'second table
		If i2DComp Then
			' Second axis table, built the same way from fM2/fE2 with the same iRefPoint index.
			vIndex = 0
			m = fM2(iRefPoint)
			Do Until m >= fM2(UBound(fM2))
				m = m + intervalStep
				For f1 = iRefPoint + 1 To UBound(fM2)
					If fM2(f1) > m Then
						vIndex = vIndex + 1
						ReDim Preserve FValue2(vIndex)
						FValue2(vIndex) = (m - fM2(f1 - 1)) / (fM2(f1) - fM2(f1 - 1)) * (fE2(f1) - fE2(f1 - 1)) + fE2(f1 - 1)
						Exit For
					End If
				Next
			Loop
			vIndex = 0
			m = fM2(iRefPoint)
			Do Until m <= fM2(1)
				m = m - intervalStep
				For f1 = iRefPoint - 1 To 1 Step -1
					If fM2(f1) < m Then
						vIndex = vIndex + 1
						ReDim Preserve DValue2(vIndex)
						DValue2(vIndex) = (fM2(f1 + 1) - m) / (fM2(f1 + 1) - fM2(f1)) * (fE2(f1) - fE2(f1 + 1)) + fE2(f1 + 1)
						Exit For
					End If
				Next
			Loop
		End If


		'convert to params
		'values
		vIndex = 0
		' compValue tracks the correction already encoded, so each code corrects the remaining
		' difference rather than the raw error.
		compValue = 0
		For vValue = 0 To UBound(FValue)
			' A new 8-character string is started at the first value and whenever the current one
			' already holds four codes; index 0 stays empty.
			If Len(k1(vIndex)) >= 8 Or vIndex = 0 Then
				vIndex = vIndex + 1
				ReDim Preserve k1(vIndex)
			End If
			e3 = FValue(vValue) - compValue
			' Threshold is half a step. For example, with w=0.001 the values 0, 0.0012 and 0.0021
			' give codes 00, 11, 11. Prepending these yields "111100", which the padding below
			' turns into "00111100".
			If e3 >= w * e1 Then
				k1(vIndex) = "11" & k1(vIndex)
				compValue = compValue + w
			ElseIf e3 <= w * e1 * -1 Then
				k1(vIndex) = "10" & k1(vIndex)
				compValue = compValue - w
			Else
				k1(vIndex) = "00" & k1(vIndex)
			End If
		Next
		' Positive-side strings grow to the left, so the last one is padded with zeros on the
		' left.
		If vIndex > 0 Then k1(vIndex) = New String("0"c, 8 - Len(k1(vIndex))) & k1(vIndex)

		'distances
		vIndex = 0
		compValue = 0
		' Starts at 1 because DValue(0) is unused; the reference point is only encoded in the
		' positive table.
		For vValue = 1 To UBound(DValue)
			If Len(d1(vIndex)) >= 8 Or vIndex = 0 Then
				vIndex = vIndex + 1
				ReDim Preserve d1(vIndex)
			End If
			e3 = DValue(vValue) - compValue
			If e3 >= w * e1 Then
				' On the negative side "10" adds a step and "11" subtracts one, the reverse of the
				' positive side, and codes are appended so padding goes on the right.
				d1(vIndex) += "10"
				compValue = compValue + w
			ElseIf e3 <= w * e1 * -1 Then
				d1(vIndex) += "11"
				compValue = compValue - w
			Else
				d1(vIndex) += "00"
			End If
		Next
		If vIndex > 0 Then d1(vIndex) += New String("0"c, 8 - Len(d1(vIndex)))

		If Not i2DComp = 0 Then
			'2nd table
			'values
			vIndex = 0
			compValue = 0
			For vValue = 0 To UBound(FValue2)
				If Len(k2(vIndex)) >= 8 Or vIndex = 0 Then
					vIndex = vIndex + 1
					ReDim Preserve k2(vIndex)
				End If
				e3 = FValue2(vValue) - compValue
				If e3 >= w * e1 Then
					k2(vIndex) = "11" & k2(vIndex)
					compValue = compValue + w
				ElseIf e3 <= w * e1 * -1 Then
					k2(vIndex) = "10" & k2(vIndex)
					compValue = compValue - w
				Else
					k2(vIndex) = "00" & k2(vIndex)
				End If
			Next
			If vIndex > 0 Then k2(vIndex) = New String("0"c, 8 - Len(k2(vIndex))) & k2(vIndex)

			'distances
			vIndex = 0
			compValue = 0
			For vValue = 1 To UBound(DValue2)
				If Len(d2(vIndex)) >= 8 Or vIndex = 0 Then
					vIndex = vIndex + 1
					ReDim Preserve d2(vIndex)
				End If
				e3 = DValue2(vValue) - compValue
				If e3 >= w * e1 Then
					d2(vIndex) += "10"
					compValue = compValue + w
				ElseIf e3 <= w * e1 * -1 Then
					d2(vIndex) += "11"
					compValue = compValue - w
				Else
					d2(vIndex) += "00"
				End If
			Next
			If vIndex > 0 Then d2(vIndex) += New String("0"c, 8 - Len(d2(vIndex)))
		End If

		'tabulate
		frmMain.DefInstance.txtComp.Text = ""
		' The block is the header, four axis parameters offset by the axis number, the packed
		' strings, then the footer.
		frmMain.DefInstance.txtComp.Text = Header

		'axis parameter COMPENS
		frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & 3159 + Val(frmMain.DefInstance.txtAxNum.Text) & "=" & UBound(d1) + Val(frmMain.DefInstance.txtCompParam1.Text)
		If i2DComp Then
			' With two tables this offset points past the first table and the second table's
			' negative strings, where k2 begins; with one table it equals the N3159 value.
			frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & 3199 + Val(frmMain.DefInstance.txtAxNum.Text) & "=" & Val(frmMain.DefInstance.txtCompParam1.Text) + UBound(d1) + UBound(k1) + UBound(d2)
		Else
			frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & 3199 + Val(frmMain.DefInstance.txtAxNum.Text) & "=" & Val(frmMain.DefInstance.txtCompParam1.Text) + UBound(d1)
		End If
		' Interval and tolerance are written in resolution counts, e.g. 32 x 1000 = 32000 and
		' 0.001 x 1000 = 1.
		frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & 3239 + Val(frmMain.DefInstance.txtAxNum.Text) & "=" & Int(intervalStep * mi)
		frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & 3279 + Val(frmMain.DefInstance.txtAxNum.Text) & "=" & w * mi
		' Packed strings are numbered consecutively from 6000 plus the first parameter number.
		vIndex = 6000 + Val(frmMain.DefInstance.txtCompParam1.Text)
		' Negative strings are written in reverse so numbering runs from the most negative
		' position up through the reference and then the positive strings.
		For Siemens_vValue = UBound(d1) To 1 Step -1
			frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & vIndex & "=" & d1(Siemens_vValue)
			vIndex = vIndex + 1
		Next
		For Siemens_vValue = 1 To UBound(k1)
			frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & vIndex & "=" & k1(Siemens_vValue)
			vIndex = vIndex + 1
		Next
		If i2DComp Then
			For Siemens_vValue = UBound(d2) To 1 Step -1
				frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & vIndex & "=" & d2(Siemens_vValue)
				vIndex = vIndex + 1
			Next
			For Siemens_vValue = 1 To UBound(k2)
				frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & "N" & vIndex & "=" & k2(Siemens_vValue)
				vIndex = vIndex + 1
			Next
		End If
		frmMain.DefInstance.txtComp.Text = frmMain.DefInstance.txtComp.Text & vbCrLf & Footer 'M02
		frmMain.DefInstance.lblMaxError.Text = VB6.Format(maxError, Sfmt)
		frmMain.DefInstance.lblMinError.Text = VB6.Format(minError, Sfmt)
		frmMain.DefInstance.lblMaxChange.Text = VB6.Format(s, Sfmt)
		frmMain.DefInstance.lblCompInt.Text = VB6.Format(intervalStep, Bfmt)
		If Not i2DComp = 0 Then
			frmMain.DefInstance.lblMPoits.Text = UBound(fM1) + UBound(fM2)
			' With two tables these counts show only the first table's sizes, prefixed with "2x".
			frmMain.DefInstance.lblCompPointCnt.Text = "2x " & UBound(DValue) & "-" & UBound(FValue)
			frmMain.DefInstance.lblParamsCnt.Text = "2x " & UBound(d1) & "-" & UBound(k1)
		Else
			frmMain.DefInstance.lblMPoits.Text = UBound(fM1)
			frmMain.DefInstance.lblCompPointCnt.Text = UBound(DValue) & "-" & UBound(FValue)
			frmMain.DefInstance.lblParamsCnt.Text = UBound(d1) & "-" & UBound(k1)
		End If
		frmMain.DefInstance.lblItem(10).Enabled = True 'error values
		frmMain.DefInstance.lblItem(13).Enabled = True ' comppoints
		frmMain.DefInstance.lblMaxChange.Enabled = True
		frmMain.DefInstance.lblParamsCnt.Enabled = True

	End Sub

End Module
