Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO.File
Imports Registration
Imports Microsoft.Win32
Imports System.Reflection.Assembly
Imports System.Diagnostics.FileVersionInfo
Imports DraveRa.CalcModule
Imports DraveRa.GENERAL

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	Private Sub cmdH2ParamFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdH2ParamFile.Click
		' A cancelled dialog (error 32755) leaves everything as it was.
		On Error GoTo CloseErrParam
		If Not ReadFileH2xx(gblnMachineIsInch) Then
			MsgBox(IniLanguage.GetMessage("Read parameter file failed!"), MsgBoxStyle.Critical)
			' The flag is cleared on failure, even if an earlier read had set it.
			gblnMachineParameterRead = False
		Else
			gblnMachineParameterRead = True
			' Once parameters are loaded, the mm/inch conversion menus are disabled. CheckUnit
			' then compares machine and measurement units.
			mTomm.Enabled = False
			mToInch.Enabled = False
			CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
			UpdateHNDIntervalList()
		End If
		Exit Sub
CloseErrParam: 
		If Err.Number <> 32755 Then ShowError()
	End Sub

	Private Sub cmdH7CompFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdH7CompFile.Click
		Dim bAns As Boolean
		Dim intIx As Integer
		Dim s_FileInitDir As String
		Dim s_FileFullName As String
		Dim s_FilePath As String
		
		On Error GoTo CloseErrCompFile
		
		' Only the first six characters, "ND-760" or "ND-720", pick the title. Any other text
		' keeps whatever title the dialog last had.
		Select Case VB.Left(cmbH7Model.Text, 6)
			Case "ND-760"
				CMDialog1.DialogTitle = IniLanguage.GetMessage("Select old Heidenhain ND760 compensation table file")
			Case "ND-720"
				CMDialog1.DialogTitle = IniLanguage.GetMessage("Select old Heidenhain ND720 compensation table file")
		End Select
		
		' With CancelError set, Cancel raises error 32755 instead of returning an empty file name.
		' The handler below depends on this.
		CMDialog1.CancelError = True
		' &H1004 combines hide-read-only (&H4) with file-must-exist (&H1000), so only an existing
		' file can be returned.
		CMDialog1.Flags = &H1004s
		CMDialog1.DefaultExt = "*.txt"
		CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("All") & " (*.*)|*.*"
		CMDialog1.FileName = ""
		CMDialog1.FilterIndex = 0
		
		'gets the previously used directory, if any
		s_FileInitDir = GENERAL.getIni("Heidenhain ND 7xx", "InitDir", "C:\", IniFilename)
		
		'sets the initdir for the dialog box
		CMDialog1.InitDir = s_FileInitDir
		CMDialog1.ShowOpen()
		' The kept path includes the trailing backslash: "C:\data\t.txt" gives index 7 and path
		' "C:\data\". With no backslash the index is -1 and the path is empty.
		intIx = CMDialog1.FileName.LastIndexOfAny("\")
		s_FilePath = CMDialog1.FileName.Substring(0, intIx + 1)
		'writes the new path
		Call GENERAL.WriteIni("Heidenhain ND 7xx", "InitDir", s_FilePath, IniFilename)
		
		s_FileFullName = CMDialog1.FileName
		
		' Characters 13-14 of the model text are the "07"/"08" in "ND-7x0 (xxx-08 ...)". "08"
		' models are read with the newer table format, all others with the older one.
		If (Mid(Me.cmbH7Model.Text, 13, 2) = "08") Then
			bAns = ReadH7CompFileNew(s_FileFullName, gblnMachineIsInch)
		Else
			bAns = ReadH7CompFile(s_FileFullName, gblnMachineIsInch)
		End If
		If bAns Then
			gblnMachineParameterRead = True
			mTomm.Enabled = False
			mToInch.Enabled = False
			CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
			UpdateHNDIntervalList()
		Else
			gblnMachineParameterRead = False
		End If
		
		' The label and tag change only on a successful read. Tag keeps the full path and Text
		' only the file title.
		If bAns Then
			lblH7CompFile.Text = CMDialog1.FileTitle
			lblH7CompFile.Tag = s_FileFullName
			txtComp.Text = ""
		End If
		
CloseExit: 
		Exit Sub
		
CloseErrCompFile: 
		' Error 32755 is the common dialog's cancel error, raised because CancelError is True.
		' Cancelling the picker leaves the table as it was and shows no error.
		If Err.Number = 32755 Then
			Resume CloseExit
		End If
		
		Call GENERAL.ShowError()
		Resume CloseExit
		
	End Sub

	Private Sub cmdH7ParamFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdH7ParamFile.Click
		Dim s_ParamFile As String
		
		On Error GoTo CloseErrParam
		
		Select Case VB.Left(cmbH7Model.Text, 6)
			Case "ND-760"
				CMDialog1.DialogTitle = IniLanguage.GetMessage("Select Heidenhain ND760 parameter file to open")
			Case "ND-720"
				CMDialog1.DialogTitle = IniLanguage.GetMessage("Select Heidenhain ND720 parameter file to open")
		End Select
		
		CMDialog1.CancelError = True
		CMDialog1.Flags = &H1004s
		CMDialog1.DefaultExt = "*.txt"
		CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("All") & " (*.*)|*.*"
		CMDialog1.FilterIndex = 1
		CMDialog1.FileName = ""
		' Action = 1 opens the file-open dialog, the same as ShowOpen.
		CMDialog1.Action = 1
		
		s_ParamFile = CMDialog1.FileName
		
		If Not ReadFileH7xx(s_ParamFile, gblnMachineIsInch) Then
			MsgBox(IniLanguage.GetMessage("Read parameter file failed!"), MsgBoxStyle.Critical)
			gblnMachineParameterRead = False
		Else
			gblnMachineParameterRead = True
			mTomm.Enabled = False
			mToInch.Enabled = False
			CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
			UpdateHNDIntervalList()
		End If
		
CloseExit: 
		Exit Sub
		
CloseErrParam: 
		' A cancelled dialog leaves the label as it was; any other error clears it.
		If Err.Number = 32755 Then
			Resume CloseExit
		End If
		
		Call GENERAL.ShowError()
		lblH7ParamFile.Text = ""
		Resume CloseExit
	End Sub

	Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		On Error GoTo CloseErr
		
		mobjHelp = New HelpClass
		
		Me.Text = "DraveRa  - " & Me.Text
		
		'registry
		mstrRegInfoKeyName = "SOFTWARE\\Microsoft\\Windows NT\\CurrentVersion\\QCStorageA"
		mstrDateKeyName = "SOFTWARE\\Microsoft\\Windows NT\\CurrentVersion\\QCInitial"
		
		'fullpath of ini
		IniFilename = VB6.GetPath & "\" & VB6.GetEXEName & ".ini"
		
		IniLanguage.LangINI = ""
		
		'check if language is initially set
		IniLanguage.LangINI = GENERAL.getIni("Settings", "Language", "", IniFilename)
		' With no language saved, the user must choose one before any translated text is used.
		If IniLanguage.LangINI = "" Then
			frmLanguage.DefInstance.ShowDialog()
		End If
		
		Dim oRegInfo As New clsRegInfo
		Dim bOkReg As Boolean
		Dim registerForm As frmRegOption
		Dim lngLicenseOption As Integer
		Dim lngCmbItem As Integer
		Dim strCntrlType As String
		Dim intCntrlType As String
		Dim strInterestedField As Integer
		
		mstrLanguage = IniLanguage.GetMessage("en-US")
		
		'Program registration info key
		If Not oRegInfo.ReadRegInfoRegistry(mstrRegInfoKeyName) Then
			End
		End If
		
		oRegInfo.DriveSerial = clsRegInfo.GetHardDriveSerial()

        bOkReg = False
        If oRegInfo.UserName = "Demo" Then
            ' The title uses the file version's major and minor parts, for example "DraveRa 3.1".
            registerForm = New frmRegOption("DraveRa " & GetVersionInfo(GetExecutingAssembly.Location).FileMajorPart & "." & GetVersionInfo(GetExecutingAssembly.Location).FileMinorPart, mstrRegInfoKeyName, "register@vendor.example", mstrLanguage)
            ' The install date is written only on the first start, and that first start is always
            ' allowed.
            If Not oRegInfo.IsDateRegExist(mstrDateKeyName) Then
                'Only write date to registry once
                oRegInfo.InstallDate = VB.Today
                If Not oRegInfo.WriteDateRegistry(mstrDateKeyName) Then
                    End
                End If
                'Set check boolean here to true as first time.
                bOkReg = True
                registerForm.ShowDialog()
                License = registerForm.License
                oRegInfo.LicenseOption = registerForm.licenseOption
                oRegInfo.UserName = registerForm.UserName
            Else
                'Read date in. Not the first time to run the program
                If Not oRegInfo.ReadDateRegistry(mstrDateKeyName) Then
                    'First time to run the program? Username is Demo and No register date in registry
                    registerForm.ShowDialog()
                    'This one is most probably not required boolean check. Let be here since does not do any harm
                ElseIf oRegInfo.Valid = "false" Then 'Program validated time expired but registration info was written in registry
                    MsgBox(IniLanguage.GetMessage("Your evaluation time has expired. Please register immediately."), MsgBoxStyle.Information)
                    registerForm.ShowDialog()
                ElseIf VB.DateDiff(Microsoft.VisualBasic.DateInterval.Day, oRegInfo.InstallDate, VB.Today) > 60 Then
                    ' Marks the user invalid so later starts take the Valid = "false" branch
                    ' without recomputing the dates.
                    If Not oRegInfo.WriteUserInvalid(mstrDateKeyName) Then
                        End
                    End If
                    MsgBox(IniLanguage.GetMessage("Your evaluation time has expired. Please register immediately."), MsgBoxStyle.Information)
                    registerForm.ShowDialog()
                Else 'if the evaluation time has not expired
                    registerForm.ShowDialog()
                    bOkReg = True
                End If
                License = registerForm.License
                oRegInfo.LicenseOption = registerForm.licenseOption
                oRegInfo.UserName = registerForm.UserName
            End If
        Else 'REGISTERED version
            If oRegInfo.IsCompatible() Then 'Registered in. Check hardware if validated computer
                License = oRegInfo.UserName & ", " & oRegInfo.CompanyName
                bOkReg = True
            Else
                MsgBox("Your evaluation time has expired. Please register immediately", MsgBoxStyle.Information)
                registerForm = New frmRegOption("DraveRa " & GetVersionInfo(GetExecutingAssembly.Location).FileMajorPart & "." & GetVersionInfo(GetExecutingAssembly.Location).FileMinorPart, mstrRegInfoKeyName, "register@vendor.example", mstrLanguage)
                registerForm.ShowDialog()
                License = registerForm.License
                oRegInfo.LicenseOption = registerForm.licenseOption
                oRegInfo.UserName = registerForm.UserName
            End If
        End If

        ' This text is the final gate. Any licence text other than "Not registered" lets the
        ' program start, whatever the trial checks above decided.
        If License <> "Not registered" Then
            bOkReg = True
        End If

        If Not bOkReg Then
            End
        End If
        ' Translation happens only after the comparison above, because that comparison uses the
        ' untranslated literal.
        License = IniLanguage.GetMessage(License)

		'validation passed, now proceed with the initializaton of the form
		
		
		frmSplash.DefInstance.lblLicenseTo.Text = License
		' DoEvents lets the splash paint before the remaining start-up work runs.
		frmSplash.DefInstance.Show()
		System.Windows.Forms.Application.DoEvents()
		
		' read calculator unit last choosed
		calcUnit = GENERAL.getIni("Settings", "Unit", "", IniFilename)
		' check if unit is valid (mm or inch)
		If calcUnit <> "mm" And calcUnit <> "inch" Then
			're-initialize it to "mm"
			calcUnit = "mm"
		End If
		
		' Initialize variables in CalcModule
		TNC.Initialize()
		Dim i_Ix As Short
		' TNCtable entries 0 to 9 are initialised, ten in all.
		For i_Ix = 0 To 9
			TNCtable(i_Ix).Initialize()
		Next 
		H2Table.Initialize()
		H7Table.Initialize()
		
		'Run this to fill in measure unit symbol
		CalcModule.SelectMeasUnit(calcUnit)
		
		' Siemens/Fanuc input data defaults
		txtAxNum.Text = "1"
		txtCompParam1.Text = "0"
		txtCompAccr.Text = "1"
		' Defaults follow the unit: 0.001 mm or 0.0001 inch resolution, and a 10 mm or 1 inch
		' interval.
		If calcUnit = "mm" Then
			txtCompResol.Text = VB6.Format(0.001, "General Number")
		Else
			txtCompResol.Text = VB6.Format(0.0001, "General Number")
		End If
		txtAxName840D.Text = "X"
		txtEncoder840D.Text = "0"
		If calcUnit = "mm" Then
			txtInterval840D.Text = "10"
			txtAccuracy840D.Text = VB6.Format(0.001, "General Number")
		Else
			txtInterval840D.Text = "1"
			txtAccuracy840D.Text = VB6.Format(0.0001, "General Number")
		End If
		' F30Par Array
		Array.Clear(F30Par, 0, F30Par.Length)
		' F16Par Array
		Array.Clear(F16Par, 0, F16Par.Length)
		' F15Par Array
		Array.Clear(F15Par, 0, F15Par.Length)
		' F10Par Array
		Array.Clear(F10Par, 0, F10Par.Length)
		'F00Par ARRAY filled with '0'
		Array.Clear(F00Par, 0, F00Par.Length)
		'F0iPar ARRAY
		Array.Clear(F0iPar, 0, F0iPar.Length)
		
		'init Fanuc 00
		txtDUnitFanuc.Text = VB6.Format(1, "####0.0###")
		txtOffSetFanuc.Text = "0"
		txtOffsetFanucNegative.Text = "3000"
		txtMagFanuc.Text = "1"
		
		If calcUnit = "mm" Then
			txtUnitFanuc.Text = VB6.Format(0.001, Sfmt)
			txtIntervalFanuc.Text = "10"
		Else
			txtUnitFanuc.Text = VB6.Format(0.0001, Sfmt)
			txtIntervalFanuc.Text = "1"
		End If
		
		cmbRefDir.SelectedIndex = 0
		
		TNC.Comma = GENERAL.getIni("Heidenhain TNC 426/430, iTNC530", "Comma", ".", IniFilename)
		TNC.CompExtension = ".vnc"
		
		' Item order matters. The selected index is saved as "Model" in the ini file and restored
		' at start, so inserting items moves saved choices.
		cmbH2Model.Items.Add("ND-221 B (xxx-07 " & IniLanguage.GetMessage("lower") & ")")
		cmbH2Model.Items.Add("ND-221 B (xxx-08 " & IniLanguage.GetMessage("higher") & ")")
		cmbH2Model.Items.Add("ND-231 B (xxx-07 " & IniLanguage.GetMessage("lower") & ")")
		cmbH2Model.Items.Add("ND-231 B (xxx-08 " & IniLanguage.GetMessage("higher") & ")")
		cmbH2Model.Items.Add("ND-281 B (xxx-07 " & IniLanguage.GetMessage("lower") & ")")
		cmbH2Model.Items.Add("ND-281 B (xxx-08 " & IniLanguage.GetMessage("higher") & ")")
		
		' The text layout matters: the click handlers read characters 1-6 for the model and 13-14
		' for the "07"/"08" variant.
		cmbH7Model.Items.Add("ND-720 (xxx-07 " & IniLanguage.GetMessage("lower") & ")")
		cmbH7Model.Items.Add("ND-720 (xxx-08 " & IniLanguage.GetMessage("higher") & ")")
		cmbH7Model.Items.Add("ND-760 (xxx-07 " & IniLanguage.GetMessage("lower") & ")")
		cmbH7Model.Items.Add("ND-760 (xxx-08 " & IniLanguage.GetMessage("higher") & ")")
		
		' Read last selected Control Type from ini file
		strCntrlType = GENERAL.getIni("Settings", "Controller", "Siemens 800", IniFilename)
		
		'read licended options from reg file
		
		cmbCType.Items.Clear()
		' Each bit of the licence option enables one controller type: 1, 2, 4, 8 ... 2048. The
		' list order below is not the bit order. A "Demo" user gets every type.
		lngLicenseOption = oRegInfo.LicenseOption
		If oRegInfo.UserName <> "Demo" Then
			strInterestedField = 1
			' Under Option Strict Off, a nonzero result of the bitwise And counts as True.
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Siemens 800")
			End If
			strInterestedField = 2
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Siemens 840D")
			End If
			strInterestedField = 256
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Fanuc 0/00")
			End If
			strInterestedField = 2048
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Fanuc 0i")
			End If
			strInterestedField = 128
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Fanuc 10/11/12/100/110/120")
			End If
			strInterestedField = 64
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Fanuc 15")
			End If
			strInterestedField = 4
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Fanuc 16/18/160/180")
			End If
			strInterestedField = 512
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Fanuc 30/31/32/300/310/320")
			End If
			strInterestedField = 8
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Heidenhain TNC 426/430, iTNC530")
			End If
			strInterestedField = 16
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Heidenhain ND 2xx B")
			End If
			strInterestedField = 32
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Heidenhain ND 7xx")
			End If
			strInterestedField = 1024
			If (lngLicenseOption And strInterestedField) Then
				cmbCType.Items.Add("Beckhoff TwinCAT CNC")
			End If
		Else
			cmbCType.Items.Add("Siemens 800")
			cmbCType.Items.Add("Siemens 840D")
			cmbCType.Items.Add("Fanuc 0/00")
			cmbCType.Items.Add("Fanuc 0i")
			cmbCType.Items.Add("Fanuc 10/11/12/100/110/120")
			cmbCType.Items.Add("Fanuc 15")
			cmbCType.Items.Add("Fanuc 16/18/160/180")
			cmbCType.Items.Add("Fanuc 30/31/32/300/310/320")
			cmbCType.Items.Add("Heidenhain TNC 426/430, iTNC530")
			cmbCType.Items.Add("Heidenhain ND 2xx B")
			cmbCType.Items.Add("Heidenhain ND 7xx")
			cmbCType.Items.Add("Beckhoff TwinCAT CNC")
		End If
		
		' A saved type that is not licensed falls back to the first entry. If no bit is set the
		' list is empty, and setting index 0 raises an error that goes to CloseErr.
		lngCmbItem = cmbCType.FindStringExact((strCntrlType))
		If lngCmbItem = -1 Then
			'if compatible type not found then set the first one in
			'the list as default
			cmbCType.SelectedIndex = 0
		Else
			cmbCType.SelectedIndex = lngCmbItem
		End If
		
		' Both model lists get a selection first, so the list that is not restored below still has
		' one.
		cmbH2Model.SelectedIndex = 0
		cmbH7Model.SelectedIndex = 0
		
		' Show Control Frames
        If cmbCType.Text = "Heidenhain ND 2xx B" Then
            intCntrlType = GENERAL.getIni("Settings", "Model", "0", IniFilename)
            ' A saved index that is out of range raises an error. Control then jumps to CloseErr,
            ' skipping the rest of start-up, including closing the splash.
            cmbH2Model.SelectedIndex = CShort(intCntrlType)
        ElseIf cmbCType.Text = "Heidenhain ND 7xx" Then
            intCntrlType = GENERAL.getIni("Settings", "Model", "0", IniFilename)
            cmbH7Model.SelectedIndex = CShort(intCntrlType)
        End If

		CenterForm(Me)
		IniLanguage.GetCaption(Me)
		' Update label to include license info
		lblLicenseTo.Text = License
		' Hide splash screen
		frmSplash.DefInstance.Close()
		
CloseExit: 
		Exit Sub
		
CloseErr: 
		
		Call GENERAL.ShowError()
		' An error before the licence check has passed ends the program as a failed check does.
		If Not bOkReg Then End
		Resume CloseExit
		
	End Sub

	Private Sub frmMain_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' Cancel is set when the user chose to save but the save did not go through, so the form
		' stays open with the table.
		Dim Cancel As Short = eventArgs.Cancel
		On Error GoTo CloseErr
		
		If mblnDirty And txtComp.Text <> "" Then
			If MsgBox(IniLanguage.GetMessage("Do you want to save the compensation file before continue?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				SaveComp()
				' SaveComp clears the dirty flag only when the save went through.
				Cancel = mblnDirty
			End If
		End If
		
		
		GoTo EventExitSub
CloseErr: 
		If Err.Number = 32755 Then ' <Cancel> selected on Save file dialog
			Resume EventExitSub
		End If
		
		Call GENERAL.ShowError()
		Resume EventExitSub
EventExitSub: 
		eventArgs.Cancel = Cancel
	End Sub

	Private Sub frmMain_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		
        If IsInitializing Then Exit Sub

		On Error GoTo CloseErr
		
        If IsInitializing Then Exit Sub
		
CloseExit: 
		Exit Sub
		
CloseErr: 
		
		Call GENERAL.ShowError()
		Resume CloseExit
		
	End Sub

	Private Sub frmMain_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		
		Dim intRet As Short
		'save last selected control type to ini file
		intRet = GENERAL.WriteIni("Settings", "Controller", cmbCType.Text, IniFilename)
		If cmbCType.Text = "Heidenhain ND 2xx B" Then
			intRet = GENERAL.WriteIni("Settings", "Model", CStr(cmbH2Model.SelectedIndex), IniFilename)
		ElseIf cmbCType.Text = "Heidenhain ND 7xx" Then 
			intRet = GENERAL.WriteIni("Settings", "Model", CStr(cmbH7Model.SelectedIndex), IniFilename)
		End If
	End Sub

	Private Sub imgArrow_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgArrow.MouseDown
		' Converts the .NET button and modifier flags to VB6 codes: Left &H100000 gives 1, Shift
		' &H10000 gives 1.
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		Dim Index As Short = imgArrow.GetIndex(eventSender)
		'
		' Change to focus edit comp table
		txtComp.Focus()
		
		' Swapping the two images shows the arrow as pressed. MouseUp swaps them back.
		imgArrow(0).Visible = False
		imgArrow(1).Visible = True
		
		' The calculation runs only while the Calculate menu is enabled, so the arrow follows the
		' same rule as the menu.
		If mnuFileCalc.Enabled = True Then
			Call CalcComp()
		End If
	End Sub

	Private Sub imgArrow_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgArrow.MouseUp
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		Dim Index As Short = imgArrow.GetIndex(eventSender)
		imgArrow(0).Visible = True
		imgArrow(1).Visible = False
	End Sub

	''' <summary>
	''' Calculates the compensation of the chosen controller type from the checked sets of the
	''' loaded measurement. The text goes to txtComp (the configuration file to txtConfig for TNC)
	''' and the results frame shows the figures. A refused input or a failed calculation leaves
	''' txtComp empty, and only a calculated text can be saved.
	''' </summary>
	Sub CalcComp()
		Dim strCompensation As String
		Dim sngModuloLength As Single
		Dim sngRefErr21Diff As Single
		Dim dblRefPointValue As Double
		
		On Error GoTo CalcComp_ErrorHandler
		
		ClearResults()
		dblRefPointValue = String2Double(txtRefPointValue.Text)
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		Select Case cmbCType.Text
			Case "Siemens 840D"
				If Not Validate840DInput() Then GoTo CalcComp_ExitHere
				If chkModulo840D.Checked Then sngModuloLength = String2Double(txtModuloLength840D.Text)
				MakeSiemens840DCompensation(iRun, iPos, fTargetValue, fErrorValue, maxPos, lstMSet, dblRefPointValue, String2Double(txtInterval840D.Text), txtAxName840D.Text, CShort(txtEncoder840D.Text), txtAccuracy840D.Text, gblnForwardOnly, strCompensation, chkModulo840D.Checked, sngModuloLength, chkAccumulative840D.Checked, S840DOldCompensation)
				txtComp.Text = strCompensation
			Case "Beckhoff TwinCAT CNC"
				If Not ValidateBeckhoffInput() Then GoTo CalcComp_ExitHere
				If chkBeckhoffModulo.Checked Then sngModuloLength = String2Double(txtBeckhoffModuloLength.Text)
				' Until an old compensation file is read the old table is an empty one.
				If BeckhoffOldCompensation.sngTarget Is Nothing Then BeckhoffOldCompensation.Clear()
				' The axis list holds the numbers 1 to 16.
				MakeBeckhoffCompensation(iRun, iPos, fTargetValue, fErrorValue, maxPos, dblRefPointValue, chkBeckhoffBidirectional.Checked, lstMSet, cmbBeckhoffAxis.SelectedIndex + 1, chkBeckhoffAccumulative.Checked, txtComp, txtBeckhoffAxisName.Text, chkBeckhoffModulo.Checked, sngModuloLength, BeckhoffOldCompensation, gblnForwardOnly)
			Case "Fanuc 16/18/160/180"
				If Not ValidateFanucInput() Then GoTo CalcComp_ExitHere
				' The old table is added when the parameters read are used; "+" is the positive
				' reference direction.
				MakeF16Compensation(iRun, iPos, fTargetValue, fErrorValue, maxPos, F16Par, gblnForwardOnly, lstMSet, chkBothDirection.Checked, String2Double(txtIntervalFanuc.Text), CShort(cmbFanucAx.Text), dblRefPointValue, CShort(txtOffSetFanuc.Text), chkUseParFanuc.Checked, CShort(txtMagFanuc.Text), String2Double(txtUnitFanuc.Text), String2Double(txtDUnitFanuc.Text), CShort(txtOffsetFanucNegative.Text), strCompensation, cmbRefDir.SelectedIndex = 0)
				txtComp.Text = strCompensation
			Case "Fanuc 30/31/32/300/310/320"
				If Not ValidateFanucInput() Then GoTo CalcComp_ExitHere
				MakeF30Compensation(iRun, iPos, fTargetValue, fErrorValue, maxPos, F30Par, gblnForwardOnly, lstMSet, chkBothDirection.Checked, String2Double(txtIntervalFanuc.Text), CShort(cmbFanucAx.Text), dblRefPointValue, CShort(txtOffSetFanuc.Text), chkUseParFanuc.Checked, CShort(txtMagFanuc.Text), String2Double(txtUnitFanuc.Text), String2Double(txtDUnitFanuc.Text), CShort(txtOffsetFanucNegative.Text), strCompensation, cmbRefDir.SelectedIndex = 0, chkInterpolation.Checked)
				txtComp.Text = strCompensation
			Case Else
				If VB.Left(cmbCType.Text, 5) = "Fanuc" Then
					If Not ValidateFanucInput() Then GoTo CalcComp_ExitHere
				End If
				' The other engines read the checked sets averaged into fM1/fE1, the index of the
				' reference point in iRefPoint and the error span in maxError/minError. The error at
				' the reference point is made zero.
				ReDim fM1(maxPos)
				ReDim fE1(maxPos)
				ReDim fM2(maxPos)
				ReDim fE2(maxPos)
				iRefPoint = 0
				maxError = 0
				minError = 0
				' Siemens 800 with 2D compensation has a second table, of the even (backward) runs.
				If cmbCType.Text = "Siemens 800" Then i2DComp = chk2DMeasure.CheckState Else i2DComp = 0
				If Not PrepareData(fM1, fE1, fM2, fE2, iRun, iPos, fTargetValue, fErrorValue, dblRefPointValue, i2DComp <> 0, iRefPoint, maxError, minError, sngRefErr21Diff, True, lstMSet, False, 0) Then GoTo CalcComp_ExitHere
				' The backlash with the sign DisplayResult shows. The Fanuc 0i backlash parameter and
				' the ND parameter files take it from here.
				gsngBacklash = -CalculateAverageBacklash(iPos, iRun, fTargetValue, fErrorValue, lstMSet, maxPos, gblnForwardOnly)
				Select Case cmbCType.Text
					Case "Siemens 800"
						CompPar800()
					Case "Fanuc 0/00"
						CompParF00()
					Case "Fanuc 0i"
						CompParF0i()
					Case "Fanuc 10/11/12/100/110/120"
						CompParF10()
					Case "Fanuc 15"
						CompParF15()
					Case "Heidenhain TNC 426/430, iTNC530"
						CompParHHtnc()
					Case "Heidenhain ND 2xx B"
						compParH2xx()
					Case "Heidenhain ND 7xx"
						' "08" models take up to 200 points at a typed interval
						If Mid(cmbH7Model.Text, 13, 2) = "08" Then
							compParH7xxNew()
						Else
							compParH7xx()
						End If
				End Select
				If txtComp.Text <> "" And Not gblnForwardOnly Then lblBacklash.Text = VB6.Format(gsngBacklash, Bfmt & "0")
		End Select
		
CalcComp_ExitHere: 
		' A new table counts as unsaved until SaveComp writes it.
		mblnDirty = (txtComp.Text <> "")
		mnuFileSave.Enabled = mblnDirty
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Exit Sub
		
CalcComp_ErrorHandler: 
		Call GENERAL.ShowError()
		Resume CalcComp_ExitHere
	End Sub

	Public Sub mLanguage_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mLanguage.Popup
		' Opening the menu acts the same as clicking it.
		mLanguage_Click(eventSender, eventArgs)
	End Sub

	Public Sub mLanguage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mLanguage.Click
		frmLanguage.DefInstance.ShowDialog()
	End Sub

	''' <summary>
	''' Returns True only when every step succeeds. Any early Exit Function, including an empty file
	''' name from the preparation step, leaves the result False. Controller types other than the two
	''' handled here return True without a transfer.
	''' </summary>
	Private Function mfAutoCom(ByRef intComType As AutoTransType) As Boolean
		
		Dim strFileName As String
		
		On Error GoTo CloseErr
		
		strFileName = mfAutoTransPreparation(intComType)
		If strFileName = vbNullString Then Exit Function
		
		' Received files are checked after they arrive. Files to send are checked before sending,
		' so a file that fails the format check is never sent. Format code 0 is parameters and 1-3
		' are the X, Y, Z tables.
		If cmbCType.Text = "Heidenhain ND 2xx B" Then
			If intComType = AutoTransType.RecXComp Or intComType = AutoTransType.RecParam Then
				'Received data
				If mfAutoReceiveH2(strFileName, intComType) = False Then
					Exit Function
				End If
				If intComType = AutoTransType.RecXComp Then
					If mfH2IsValidFileFormat(strFileName, 1) = False Then
						Exit Function
					End If
				ElseIf intComType = AutoTransType.RecParam Then 
					If mfH2IsValidFileFormat(strFileName, 0) = False Then
						Exit Function
					End If
				End If
			ElseIf intComType = AutoTransType.SendXComp Or intComType = AutoTransType.SendParam Then 
				If intComType = AutoTransType.SendXComp Then
					If mfH2IsValidFileFormat(strFileName, 1) = False Then
						Exit Function
					End If
				ElseIf intComType = AutoTransType.SendParam Then 
					If mfH2IsValidFileFormat(strFileName, 0) = False Then
						Exit Function
					End If
				End If
				If mfAutoSendH2(strFileName, intComType) = False Then
					Exit Function
				End If
			End If
		ElseIf cmbCType.Text = "Heidenhain ND 7xx" Then 
			' These range tests require the receive members to lie between RecXComp and RecParam,
			' and the send members between SendXComp and SendParam, in AutoTransType.
			If intComType >= AutoTransType.RecXComp And intComType <= AutoTransType.RecParam Then
				If mfAutoReceiveH7(strFileName, intComType) = False Then
					Exit Function
				End If
				Select Case intComType
					Case AutoTransType.RecXComp
						If mfH7IsValidFileFormat(strFileName, 1) = False Then
							Exit Function
						End If
					Case AutoTransType.RecYComp
						If mfH7IsValidFileFormat(strFileName, 2) = False Then
							Exit Function
						End If
					Case AutoTransType.RecZComp
						If mfH7IsValidFileFormat(strFileName, 3) = False Then
							Exit Function
						End If
					Case AutoTransType.RecParam
						If mfH7IsValidFileFormat(strFileName, 0) = False Then
							Exit Function
						End If
				End Select
			ElseIf intComType >= AutoTransType.SendXComp And intComType <= AutoTransType.SendParam Then 
				Select Case intComType
					Case AutoTransType.SendXComp
						If mfH7IsValidFileFormat(strFileName, 1) = False Then
							Exit Function
						End If
					Case AutoTransType.SendYComp
						If mfH7IsValidFileFormat(strFileName, 2) = False Then
							Exit Function
						End If
					Case AutoTransType.SendZComp
						If mfH7IsValidFileFormat(strFileName, 3) = False Then
							Exit Function
						End If
					Case AutoTransType.SendParam
						If mfH7IsValidFileFormat(strFileName, 0) = False Then
							Exit Function
						End If
				End Select
				If mfAutoSendH7(strFileName, intComType) = False Then
					Exit Function
				End If
			End If
		End If
		
		mfAutoCom = True
CloseExit: 
		Exit Function
		
CloseErr: 

		Call GENERAL.ShowError()
		Resume CloseExit
	End Function

	Public Sub mnuFileCalc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileCalc.Click
		
		Call CalcComp()
		
	End Sub

	Public Sub mnuFileCalc_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileCalc.Popup
		
		Call mnuFileCalc_Click(eventSender, eventArgs)
		
	End Sub

	Public Sub mnuFileComp_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileComp.Popup
		mnuFileComp_Click(eventSender, eventArgs)
	End Sub


End Class
