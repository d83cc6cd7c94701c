' Loads machine parameter files, and optionally compensation files, for the controller chosen in
' cmbCType, and checks the Heidenhain datum, interval and reference-point boxes as the user edits
' them. ReadFile is the entry point: it runs CheckSave and then hands off to a per-controller
' reader. The three Fanuc readers share one sequence: an open dialog, a parser that fills a global
' parameter array, an offer to read a compensation file, then a refresh of the axis combo and the
' unit menus. Results go into shared globals such as gblnMachineParameterRead and
' gblnMachineIsInch, which are then passed to CheckUnit with the measurement unit. The box
' handlers trim bad keystrokes, warn about intervals the table cannot span, and use
' refPointChanged so that reference-point work runs only after an edit.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Reads a Fanuc 10/11/12/100/110/120 parameter file into F10Par and then, if the user agrees,
	''' a compensation file into F10Comp. Both dialogs raise an error on Cancel, so the L1 handler
	''' decides where control goes.
	''' </summary>
	Public Sub ReadFileF10()
		Dim title As String
		Dim filename As String
		Dim ans As Short
		Dim mess As String
		Dim I As Integer
		Dim dir As String
		Dim sch As String
		' All failures, including a dialog Cancel, jump to L1. Every path ends at L0, which
		' restores the cursor.
		On Error GoTo L1
		title = IniLanguage.GetMessage("Select Fanuc 10/11/12/100/110/120 parameter file to open")
		CMDialog1.DialogTitle = title
		CMDialog1.FileName = ""
		CMDialog1.CancelError = True
		CMDialog1.Flags = MSComDlgLib.FileOpenConstants.cdlOFNHideReadOnly + MSComDlgLib.FileOpenConstants.cdlOFNFileMustExist
		CMDialog1.DefaultExt = "*.*"
		CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("Other") & " (*.*)|*.*"
		CMDialog1.FilterIndex = 2
		' The last folder used is kept per controller in the INI section named after it, with
		' "C:\" as the first default.
		dir = getIni("Fanuc 10/11/12/100/110/120", "InitDir", "C:\", IniFilename)
		CMDialog1.InitDir = dir
		CMDialog1.ShowOpen()
		I = CMDialog1.FileName.LastIndexOfAny("\")
		sch = CMDialog1.FileName.Substring(0, I + 1)
		WriteIni("Fanuc 10/11/12/100/110/120", "InitDir", sch, IniFilename)
		filename = CMDialog1.FileName
		' The wait cursor stays on during parsing. The failure branch leaves it set until L0
		' resets it.
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' gblnMachineIsInch is handed to the parser together with the array, and CheckUnit later
		' reads it.
		If ReadParameterFileF10(filename, F10Par, gblnMachineIsInch) = False Then
			' no data
			Call MsgBox(IniLanguage.GetMessage("No parameter data found"), MsgBoxStyle.OkOnly, Nothing)
			' With no data, the axis combo and unit menus are skipped and the method goes straight
			' to L0.
			gblnMachineParameterRead = False
		Else
			gblnMachineParameterRead = True
			Me.Cursor = System.Windows.Forms.Cursors.Default
			mess = IniLanguage.GetMessage("Parameters read. Do you want to read a compensation file?")
			Me.Cursor = System.Windows.Forms.Cursors.Default
			ans = MsgBox(mess, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
			If ans = MsgBoxResult.Yes Then
				title = IniLanguage.GetMessage("Select Fanuc 10/11/12/100/110/120 compensation file to open")
				CMDialog1.DialogTitle = title
				CMDialog1.FileName = ""
				CMDialog1.CancelError = True
				CMDialog1.Flags = MSComDlgLib.FileOpenConstants.cdlOFNHideReadOnly + MSComDlgLib.FileOpenConstants.cdlOFNFileMustExist
				CMDialog1.DefaultExt = "*.*"
				CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("Other") & " (*.*)|*.*"
				CMDialog1.FilterIndex = 2
				CMDialog1.ShowOpen()
				filename = CMDialog1.FileName
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				' Only a successful compensation read enables and checks chkUseParFanuc. A failed
				' read leaves that box unchanged.
				If ReadCompensationFileF10(filename, F10Comp) Then
					Call MsgBox(IniLanguage.GetMessage("File read successfully."), MsgBoxStyle.OkOnly, Nothing)
					chkUseParFanuc.Enabled = True
					chkUseParFanuc.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					Call MsgBox(IniLanguage.GetMessage("Error on compensation parameter file reading."), MsgBoxStyle.OkOnly, Nothing)
					' Zeroes every element of F10Comp so that partly parsed values are not used
					' later. The array keeps its length.
					Array.Clear(F10Comp, 0, F10Comp.Length)
				End If
			End If
L2: 
			' Moving to -1 and then to 0 makes the selection actually change, so the combo's
			' change handling runs even when item 0 was already selected.
			cmbFanucAx.SelectedIndex = -1
			cmbFanucAx.SelectedIndex = 0
			' After a successful parameter read, the unit conversion menus are disabled, and
			' CheckUnit compares the machine unit with the measurement unit.
			mTomm.Enabled = False
			mToInch.Enabled = False
			CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
		End If
		
L0: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Exit Sub
		
L1: 
		' With CancelError set, pressing Cancel in the dialog raises error 32755. Cancelling the
		' parameter dialog leaves silently through L0 and keeps the earlier state; cancelling the
		' compensation dialog still shows the parameters just read.
		If Err.Number = 32755 And ans = MsgBoxResult.Yes Then Resume L2
		If Err.Number = 32755 Then Resume L0
		
		' Any other error is reported through ShowError, and then the method leaves through L0 so
		' the cursor is restored.
		ShowError()
		Resume L0
	End Sub
	
	''' <summary>
	''' Same sequence as ReadFileF10, but for Fanuc 0/00, using F00Par, F00Comp and the "Fanuc 0/00"
	''' INI section. The Cancel handling at L1 is also the same.
	''' </summary>
	Public Sub ReadFileF00()
		Dim title As String
		Dim filename As String
		Dim ans As Short
		Dim mess As String
		Dim I As Integer
		Dim dir As String
		Dim sch As String
		On Error GoTo L1
		title = IniLanguage.GetMessage("Select Fanuc 0/00 parameter file to open")
		CMDialog1.DialogTitle = title
		CMDialog1.FileName = ""
		CMDialog1.CancelError = True
		CMDialog1.Flags = MSComDlgLib.FileOpenConstants.cdlOFNHideReadOnly + MSComDlgLib.FileOpenConstants.cdlOFNFileMustExist
		CMDialog1.DefaultExt = "*.*"
		CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("Other") & " (*.*)|*.*"
		CMDialog1.FilterIndex = 2
		dir = getIni("Fanuc 0/00", "InitDir", "C:\", IniFilename)
		CMDialog1.InitDir = dir
		CMDialog1.ShowOpen()
		I = CMDialog1.FileName.LastIndexOfAny("\")
		sch = CMDialog1.FileName.Substring(0, I + 1)
		WriteIni("Fanuc 0/00", "InitDir", sch, IniFilename)
		filename = CMDialog1.FileName
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		If ReadParameterFileF00(filename, F00Par, gblnMachineIsInch) = False Then
			' no data
			Call MsgBox(IniLanguage.GetMessage("No parameter data found"), MsgBoxStyle.OkOnly, Nothing)
			gblnMachineParameterRead = False
		Else
			gblnMachineParameterRead = True
			Me.Cursor = System.Windows.Forms.Cursors.Default
			mess = IniLanguage.GetMessage("Parameters read. Do you want to read a compensation file?")
			Me.Cursor = System.Windows.Forms.Cursors.Default
			ans = MsgBox(mess, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
			If ans = MsgBoxResult.Yes Then
				title = IniLanguage.GetMessage("Select Fanuc 0/00 compensation file to open")
				CMDialog1.DialogTitle = title
				CMDialog1.FileName = ""
				CMDialog1.CancelError = True
				CMDialog1.Flags = MSComDlgLib.FileOpenConstants.cdlOFNHideReadOnly + MSComDlgLib.FileOpenConstants.cdlOFNFileMustExist
				CMDialog1.DefaultExt = "*.*"
				CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("Other") & " (*.*)|*.*"
				CMDialog1.FilterIndex = 2
				' Setting Action to cdlActionOpen opens the dialog just as ShowOpen does. It
				' raises the same 32755 error on Cancel.
				CMDialog1.Action = MSComDlgLib.ActionConstants.cdlActionOpen
				filename = CMDialog1.FileName
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				If ReadCompensationFileF00(filename, F00Comp) Then
					Call MsgBox(IniLanguage.GetMessage("File read successfully."), MsgBoxStyle.OkOnly, Nothing)
					chkUseParFanuc.Enabled = True
					chkUseParFanuc.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					Call MsgBox(IniLanguage.GetMessage("Error on compensation parameter file reading."), MsgBoxStyle.OkOnly, Nothing)
					Array.Clear(F00Comp, 0, F00Comp.Length)
				End If
			End If
L2: 
			cmbFanucAx.SelectedIndex = -1
			cmbFanucAx.SelectedIndex = 0
			mTomm.Enabled = False
			mToInch.Enabled = False
			CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
		End If
		
L0: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Exit Sub
		
L1: 
		' A Cancel in the compensation dialog resumes at L2, so the parameters already read still
		' refresh the axis combo and the units.
		If Err.Number = 32755 And ans = MsgBoxResult.Yes Then Resume L2
		If Err.Number = 32755 Then Resume L0
		
		ShowError()
		Resume L0
	End Sub
	
	''' <summary>
	''' Same sequence as ReadFileF10, but for Fanuc 0i, using F0iPar, F0iComp and the "Fanuc 0i" INI
	''' section.
	''' </summary>
	Public Sub ReadFileF0i()
		Dim title As String
		Dim filename As String
		Dim ans As Short
		Dim mess As String
		Dim I As Integer
		Dim dir As String
		Dim sch As String
		On Error GoTo L1
		title = IniLanguage.GetMessage("Select Fanuc 0i parameter file to open")
		CMDialog1.DialogTitle = title
		CMDialog1.FileName = ""
		CMDialog1.CancelError = True
		CMDialog1.Flags = MSComDlgLib.FileOpenConstants.cdlOFNHideReadOnly + MSComDlgLib.FileOpenConstants.cdlOFNFileMustExist
		CMDialog1.DefaultExt = "*.*"
		CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("Other") & " (*.*)|*.*"
		CMDialog1.FilterIndex = 2
		dir = getIni("Fanuc 0i", "InitDir", "C:\", IniFilename)
		CMDialog1.InitDir = dir
		CMDialog1.ShowOpen()
		I = CMDialog1.FileName.LastIndexOfAny("\")
		sch = CMDialog1.FileName.Substring(0, I + 1)
		WriteIni("Fanuc 0i", "InitDir", sch, IniFilename)
		filename = CMDialog1.FileName
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		If ReadParameterFileF0i(filename, F0iPar, gblnMachineIsInch) = False Then
			' no data
			Call MsgBox(IniLanguage.GetMessage("No parameter data found"), MsgBoxStyle.OkOnly, Nothing)
			gblnMachineParameterRead = False
		Else
			gblnMachineParameterRead = True
			Me.Cursor = System.Windows.Forms.Cursors.Default
			mess = IniLanguage.GetMessage("Parameters read. Do you want to read a compensation file?")
			Me.Cursor = System.Windows.Forms.Cursors.Default
			ans = MsgBox(mess, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
			If ans = MsgBoxResult.Yes Then
				title = IniLanguage.GetMessage("Select Fanuc 0i compensation file to open")
				CMDialog1.DialogTitle = title
				CMDialog1.FileName = ""
				CMDialog1.CancelError = True
				CMDialog1.Flags = MSComDlgLib.FileOpenConstants.cdlOFNHideReadOnly + MSComDlgLib.FileOpenConstants.cdlOFNFileMustExist
				CMDialog1.DefaultExt = "*.*"
				CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("Other") & " (*.*)|*.*"
				CMDialog1.FilterIndex = 2
				' The compensation dialog reuses InitDir from the first dialog. Its folder is not
				' written back to the INI.
				CMDialog1.Action = MSComDlgLib.ActionConstants.cdlActionOpen
				filename = CMDialog1.FileName
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				If ReadCompensationFileF0i(filename, F0iComp) Then
					Call MsgBox(IniLanguage.GetMessage("File read successfully."), MsgBoxStyle.OkOnly, Nothing)
					chkUseParFanuc.Enabled = True
					chkUseParFanuc.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					Call MsgBox(IniLanguage.GetMessage("Error on compensation parameter file reading."), MsgBoxStyle.OkOnly, Nothing)
					Array.Clear(F0iComp, 0, F0iComp.Length)
				End If
			End If
L2: 
			cmbFanucAx.SelectedIndex = -1
			cmbFanucAx.SelectedIndex = 0
			mTomm.Enabled = False
			mToInch.Enabled = False
			CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
		End If
		
L0: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Exit Sub
		
L1: 
		If Err.Number = 32755 And ans = MsgBoxResult.Yes Then Resume L2
		If Err.Number = 32755 Then Resume L0
		
		ShowError()
		Resume L0
	End Sub
	
	''' <summary>
	''' Dispatches on the exact text of cmbCType. A controller name that does not match any case
	''' does nothing apart from the CheckSave call.
	''' </summary>
	Public Sub ReadFile()
		Dim short_Renamed As String
		Dim parameter_file As String
		Dim pos As Integer
		Dim dir As String
		Try
			
			' CheckSave runs before any reader, so it acts on the current state before a new file
			' replaces the data.
			CheckSave()
			
			
			' The Beckhoff and 840D readers receive their old-compensation values as arguments.
			' The Fanuc and TNC readers take none.
			Select Case cmbCType.Text
				Case "Beckhoff TwinCAT CNC"
					ReadFileBeckhoff(BeckhoffOldCompensation)
				Case "Siemens 840D"
					ReadFile840D(S840DOldCompensation)
				Case "Fanuc 30/31/32/300/310/320"
					ReadFileF30()
				Case "Fanuc 16/18/160/180"
					ReadFileF16()
				Case "Fanuc 15"
					ReadFileF15()
				Case "Fanuc 10/11/12/100/110/120"
					ReadFileF10()
				Case "Fanuc 0/00"
					ReadFileF00()
				Case "Fanuc 0i"
					ReadFileF0i()
				Case "Heidenhain TNC 426/430, iTNC530"
					ReadFileTNC()
				Case "Heidenhain ND 2xx B"
					' The ND 2xx reader is given only the unit flag, with no file name. On
					' success, it updates the menus and units just as the Fanuc readers do.
					If ReadFileH2xx(gblnMachineIsInch) = False Then
						Call MsgBox(IniLanguage.GetMessage("Read parameter file failed!"), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Nothing)
						gblnMachineParameterRead = False
					Else
						gblnMachineParameterRead = True
						mTomm.Enabled = False
						mToInch.Enabled = False
						CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
					End If
				Case "Heidenhain ND 7xx"
					' The dialog title depends on the first six characters of the model text, for
					' example "ND-760". Any other model keeps whatever title the dialog last had.
					short_Renamed = VB.Left(cmbH7Model.Text, 6)
					If short_Renamed = "ND-760" Then
						CMDialog1.DialogTitle = IniLanguage.GetMessage("Select Heidenhain ND760 parameter file to open")
					ElseIf short_Renamed = "ND-720" Then 
						CMDialog1.DialogTitle = IniLanguage.GetMessage("Select Heidenhain ND720 parameter file to open")
					End If
					CMDialog1.CancelError = True
					CMDialog1.Flags = MSComDlgLib.FileOpenConstants.cdlOFNHideReadOnly + MSComDlgLib.FileOpenConstants.cdlOFNFileMustExist
					CMDialog1.DefaultExt = "*.txt"
					CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("All") & " (*.*)|*.*"
					CMDialog1.FilterIndex = 1
					CMDialog1.FileName = ""
					dir = getIni("Heidenhain ND 7xx", "InitDir", "C:\", IniFilename)
					CMDialog1.InitDir = dir
					CMDialog1.Action = MSComDlgLib.ActionConstants.cdlActionOpen
					' Derives and saves the folder in the same way as the Fanuc readers:
					' everything up to and including the last backslash.
					pos = CMDialog1.FileName.LastIndexOfAny("\")
					dir = CMDialog1.FileName.Substring(0, pos + 1)
					WriteIni("Heidenhain ND 7xx", "InitDir", dir, IniFilename)
					parameter_file = CMDialog1.FileName
					If ReadFileH7xx(parameter_file, gblnMachineIsInch) = False Then
						Call MsgBox(IniLanguage.GetMessage("Read parameter file failed!"), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Nothing)
						gblnMachineParameterRead = False
					Else
						gblnMachineParameterRead = True
						mTomm.Enabled = False
						mToInch.Enabled = False
						CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
					End If
			End Select
			
		Catch excpt As Exception
			' An exception with no HelpLink, or with a HelpLink that does not contain "32755", is
			' shown in full. A HelpLink containing "32755", the dialog Cancel code, is ignored
			' without a message.
			If excpt.HelpLink Is Nothing Then
				MsgBox(excpt.ToString, MsgBoxStyle.Critical, "Error")
			ElseIf excpt.HelpLink.IndexOf("32755") = -1 Then
				MsgBox(excpt.ToString, MsgBoxStyle.Critical, "Error")
			End If
			
		Finally
			
			' The Finally block restores the cursor however the selected reader ended.
			Me.Cursor = System.Windows.Forms.Cursors.Default
			
		End Try
		
	End Sub
	
	Private Sub txtH2Datum_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtH2Datum.KeyUp
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
		' After each key, a non-numeric entry loses its last character and the caret moves to the
		' end. A lone "-" is allowed so that a negative datum can be typed; for example, "12a"
		' becomes "12". Only one character is removed each time.
		If txtH2Datum.Text <> "-" And (txtH2Datum.Text <> "" And Not IsNumeric(txtH2Datum.Text)) Then
			txtH2Datum.Text = VB.Left(txtH2Datum.Text, Len(txtH2Datum.Text) - 1)
			txtH2Datum.SelectionStart = Len(txtH2Datum.Text)
		End If
		
	End Sub
	
	Private Sub txtH2Datum_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtH2Datum.Leave
		If mStartPos = mEndPos Then Exit Sub
		
		' The span is (mEndPos - reference point) - datum, and the interval must lie between
		' span/199 and span/5. For example, mEndPos 1000, reference 0 and datum 0 give a span of
		' 1000, so the interval must be between about 5.03 and 200. This lower check runs only
		' while the interval box is visible.
		If txtH2Interval.Visible = True And String2Double(txtH2Interval.Text) < ((mEndPos - String2Double(txtRefPointValue.Text)) - String2Double(txtH2Datum.Text)) / 199 Then
			MsgBox(IniLanguage.GetMessage("The compensation table may not cover the whole compensation range."), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Nothing)
			Exit Sub
		End If
		
		' The upper check runs whether or not the interval box is visible. Both checks only warn;
		' the text is never changed.
		If String2Double(txtH2Interval.Text) > ((mEndPos - String2Double(txtRefPointValue.Text)) - String2Double(txtH2Datum.Text)) / 5 Then
			MsgBox(IniLanguage.GetMessage("Too large interval value."), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Nothing)
			Exit Sub
		End If
	End Sub
	
	Private Sub txtH2Interval_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtH2Interval.KeyUp
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
		' Unlike the datum box, the interval box does not accept a leading "-".
		If txtH2Interval.Text <> "" And Not IsNumeric(txtH2Interval.Text) Then
			txtH2Interval.Text = VB.Left(txtH2Interval.Text, Len(txtH2Interval.Text) - 1)
			txtH2Interval.SelectionStart = Len(txtH2Interval.Text)
		End If
		
	End Sub
	
	Private Sub txtH2Interval_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtH2Interval.Leave
		' When start and end positions are equal, there is no range to check, so the handler
		' returns at once.
		If mStartPos = mEndPos Then Exit Sub
		
		If String2Double(txtH2Interval.Text) < ((mEndPos - String2Double(txtRefPointValue.Text)) - String2Double(txtH2Datum.Text)) / 199 Then
			MsgBox(IniLanguage.GetMessage("The compensation table may not cover the whole compensation range."), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Nothing)
			Exit Sub
		End If
		
		If String2Double(txtH2Interval.Text) > ((mEndPos - String2Double(txtRefPointValue.Text)) - String2Double(txtH2Datum.Text)) / 5 Then
			MsgBox(IniLanguage.GetMessage("Too large interval value."), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Nothing)
			Exit Sub
		End If
	End Sub
	
	Private Sub txtH7Datum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtH7Datum.TextChanged
		On Error GoTo L1
		' IsInitializing stops CheckSave from running while the form fills its boxes in code.
		If IsInitializing = True Then Exit Sub
		
		CheckSave()
		
L0: 
		Exit Sub
		
L1: 
		ShowError()
		Resume L0
	End Sub
	
	Private Sub txtH7Datum_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtH7Datum.KeyUp
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
		' Same trimming rule as txtH2Datum: empty text and a lone "-" are accepted.
		If txtH7Datum.Text <> "" And txtH7Datum.Text <> "-" And Not IsNumeric(txtH7Datum.Text) Then
			txtH7Datum.Text = VB.Left(txtH7Datum.Text, Len(txtH7Datum.Text) - 1)
			txtH7Datum.SelectionStart = Len(txtH7Datum.Text)
		End If
		
	End Sub
	
	Private Sub txtH7Datum_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtH7Datum.Leave
		If mStartPos = mEndPos Then Exit Sub
		
		' Same span/199 and span/5 bounds as the ND 2xx datum check, applied to the ND 7xx boxes.
		' Here the datum in the lower check is read with Val.
		If txtH7Interval.Visible = True And String2Double(txtH7Interval.Text) < ((mEndPos - String2Double(txtRefPointValue.Text)) - Val(txtH7Datum.Text)) / 199 Then
			MsgBox(IniLanguage.GetMessage("The compensation table may not cover the whole compensation range."), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Nothing)
			Exit Sub
		End If
		
		If String2Double(txtH7Interval.Text) > ((mEndPos - String2Double(txtRefPointValue.Text)) - String2Double(txtH7Datum.Text)) / 5 Then
			MsgBox(IniLanguage.GetMessage("Too large interval value."), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Nothing)
			Exit Sub
		End If
	End Sub
	
	Private Sub txtH7Interval_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtH7Interval.KeyUp
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
		If txtH7Interval.Text <> "" And Not IsNumeric(txtH7Interval.Text) Then
			txtH7Interval.Text = VB.Left(txtH7Interval.Text, Len(txtH7Interval.Text) - 1)
			txtH7Interval.SelectionStart = Len(txtH7Interval.Text)
		End If
	End Sub
	
	Private Sub txtH7Interval_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtH7Interval.Leave
		If mStartPos = mEndPos Then Exit Sub
		
		If String2Double(txtH7Interval.Text) < ((mEndPos - String2Double(txtRefPointValue.Text)) - String2Double(txtH7Datum.Text)) / 199 Then
			MsgBox(IniLanguage.GetMessage("The compensation table may not cover the whole compensation range."), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Nothing)
			Exit Sub
		End If
		
		If String2Double(txtH7Interval.Text) > ((mEndPos - String2Double(txtRefPointValue.Text)) - String2Double(txtH7Datum.Text)) / 5 Then
			MsgBox(IniLanguage.GetMessage("Too large interval value."), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Nothing)
			Exit Sub
		End If
		
	End Sub
	
	
	Private Sub txtHHcompfile_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHHcompfile.Leave
		' Replaces the extension with ".COM" and lowercases the whole name. A body of "Table1"
		' becomes "table1.com".
		txtHHcompfile.Text = LCase(GetFilenameBody(txtHHcompfile.Text) & ".COM")
	End Sub
	
	Private Sub txtHHconfigfile_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHHconfigfile.Leave
		txtHHconfigfile.Text = LCase(GetFilenameBody(txtHHconfigfile.Text) & ".CMA")
	End Sub
	
	Private Sub txtRefPointValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefPointValue.TextChanged
		On Error GoTo L1
		If IsInitializing = True Then Exit Sub
		
		' Marks the reference point as edited, so that the Leave handler knows it has work to do.
		refPointChanged = True
		
		CheckSave()
		
L0: 
		Exit Sub
		
L1: 
		ShowError()
		Resume L0
	End Sub
	
	Private Sub txtRefPointValue_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefPointValue.Leave
		Dim i As Short
		
		' Leaving the box without editing it does nothing.
		If Not refPointChanged Then Exit Sub
		
		If cmbCType.Text = "Heidenhain TNC 426/430, iTNC530" Then
			' Val reads the leading number of the combo text. Non-numeric text gives 0, which
			' fails the 1..9 check, so the datum is left alone.
			i = CShort(Val(cmbHHtnc.Text))
			If (i >= 1 And i <= 9) Then
				' The datum is only seeded while the selected table is still empty and the box holds
				' a number. A reference of 125.5 then gives a datum of -125.5.
				If TNCtable(i).Count = 0 And IsNumeric(txtRefPointValue.Text) Then
					txtHHdatum.Text = -CDbl(txtRefPointValue.Text)
				End If
			End If
		End If
		' The flag is cleared for every controller type, so the next Leave does nothing until
		' another edit sets it again.
		refPointChanged = False
	End Sub
	
	
End Class
