' Routes the main window's menu items and toolbar buttons to the form's file, calculation,
' transfer and unit routines, and loads a measurement file into the run and position arrays. Each
' Popup handler only forwards to its Click handler, so both events run the same code. Most
' handlers trap errors with On Error, report them through ShowError and return; the toolbar
' handler drops its errors without a message. OpenMFile asks for the file type and then the file,
' calls CheckSave and ClearResults, and hands the path to ReadMFile. ReadMFile picks the reader
' for that type, works out maxRun and maxPos, and refills the run list and labels.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports BeckhoffModule
Imports Siemens840

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	'=========================================================
	'Menus events
	'=========================================================
    Public Sub mnuFileComp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileComp.Click
        ' CheckSave runs first in every case, even when the controller text below matches none of
        ' the four branches and nothing else happens.
        CheckSave()

        ' The controller is chosen by the exact text of cmbCType, so any other spelling makes this
        ' command do nothing after CheckSave.
        If cmbCType.Text = "Heidenhain ND 7xx" Then
            cmdH7CompFile_Click(cmdH7CompFile, New System.EventArgs())
        ElseIf cmbCType.Text = "Heidenhain ND 2xx B" Then
            cmdH2CompFile_Click(cmdH2CompFile, New System.EventArgs())
        ElseIf cmbCType.Text = "Beckhoff TwinCAT CNC" Then
            ' Beckhoff and Siemens read straight into their old-compensation objects, while both
            ' Heidenhain types reuse their buttons' click handlers with a fresh EventArgs.
            ReadFileBeckhoff(BeckhoffOldCompensation)
        ElseIf cmbCType.Text = "Siemens 840D" Then
            ReadFile840D(S840DOldCompensation)
        End If
    End Sub

    Public Sub mnuFileExit_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Popup
        mnuFileExit_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    Public Sub mnuFileOpen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Popup
        mnuFileOpen_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click
        OpenMFile()
    End Sub

    Public Sub mnuFileSave_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Popup
        mnuFileSave_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Click
        SaveComp()
    End Sub

    Public Sub mnuHelpAbout_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Popup
        mnuHelpAbout_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
            frmAbout.DefInstance.ShowDialog()
    End Sub

    Public Sub mnuHelpContents_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpContents.Popup
        mnuHelpContents_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuHelpContents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpContents.Click
        On Error GoTo PROC_ERR

            ' VB6.GetPath gives the application folder, so the manual is expected next to the
            ' program; if it cannot be opened, the error ends in ShowError instead of an unhandled
            ' exception.
            System.Diagnostics.Process.Start(VB6.GetPath & "\DraveRa.pdf")

PROC_EXIT:
        Exit Sub

PROC_ERR:
            ShowError()
            Resume PROC_EXIT
    End Sub

    Public Sub mnuReceiveAuto_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReceiveAuto.Popup
        mnuReceiveAuto_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuReceiveAuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReceiveAuto.Click
        On Error GoTo PROC_ERR

        ' The dialog is modal, so mblnOK and mintAutoComType are read from the same default
        ' instance only after the user has closed it.
        frmAutoRecType.DefInstance.ShowDialog()

        If frmAutoRecType.DefInstance.mblnOK Then
            mfAutoCom(frmAutoRecType.DefInstance.mintAutoComType)
        End If

PROC_EXIT:
        Exit Sub

PROC_ERR:
            ShowError()
            Resume PROC_EXIT
    End Sub

    Public Sub mnuSendAuto_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSendAuto.Popup
        mnuSendAuto_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuSendAuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSendAuto.Click
        On Error GoTo PROC_ERR

        ' Sending needs no choice from the user, so it passes SendUnknown; receiving first asks
        ' for the type.
        mfAutoCom(GENERAL.AutoTransType.SendUnknown)

PROC_EXIT:
        Exit Sub

PROC_ERR:
            ShowError()
            Resume PROC_EXIT
    End Sub

    Public Sub mParameters_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mParameters.Popup
        mParameters_Click(eventSender, eventArgs)
    End Sub

    Public Sub mParameters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mParameters.Click
        ReadFile()
    End Sub

    Public Sub mReceive_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mReceive.Popup
        mReceive_Click(eventSender, eventArgs)
    End Sub

    Public Sub mReceive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mReceive.Click
        ReceiveRS()
    End Sub

    Public Sub mSelectInch_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSelectInch.Popup
        mSelectInch_Click(eventSender, eventArgs)
    End Sub

    Public Sub mSelectInch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSelectInch.Click
        Call SelectMeasUnit("inch")
    End Sub

    Public Sub mSelectmm_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSelectmm.Popup
        mSelectmm_Click(eventSender, eventArgs)
    End Sub

    Public Sub mSelectmm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSelectmm.Click
        Call SelectMeasUnit("mm")
    End Sub

    Public Sub mSend_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSend.Popup
        mSend_Click(eventSender, eventArgs)
    End Sub

    Public Sub mSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSend.Click
        SendRS()
    End Sub

    Public Sub mToInch_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mToInch.Popup
        mToInch_Click(eventSender, eventArgs)
    End Sub

    Public Sub mToInch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mToInch.Click
        On Error GoTo PROC_ERR

        ' CheckSave runs while the results still exist, and ClearResults drops them after the
        ' change, since they were worked out in the old unit.
        CheckSave()
        ChangeMeasUnit("inch")
        ClearResults()

PROC_EXIT:
        Exit Sub

PROC_ERR:
            ShowError()
            Resume PROC_EXIT
    End Sub

    Public Sub mTomm_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTomm.Popup
        mTomm_Click(eventSender, eventArgs)
    End Sub

    Public Sub mTomm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTomm.Click
        On Error GoTo PROC_ERR

        CheckSave()
        ChangeMeasUnit("mm")
        ClearResults()

PROC_EXIT:
        Exit Sub

PROC_ERR:
            ShowError()
            Resume PROC_EXIT
    End Sub

	'=========================================================
	'Toolbar menu
	'=========================================================
    Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As AxMSComctlLib.IToolbarEvents_ButtonClickEvent) Handles tlbMain.ButtonClick
        On Error GoTo PROC_ERR

        ' The keys must match the keys of the toolbar buttons; a button with any other key falls
        ' through and does nothing.
        Select Case eventArgs.button.Key
            Case "OPEN_FILE"
                OpenMFile()
            Case "CALCULATE"
                CalcComp()
            Case "SAVE"
                SaveComp()
            Case "SEND_RS"
                SendRS()
            Case "RECEIVE_RS"
                ReceiveRS()
            Case "AUTOSEND"
                mfAutoCom(GENERAL.AutoTransType.SendUnknown)
            Case "AUTORECEIVE"
                ' This is the same sequence as mnuReceiveAuto_Click, except that the dialog is
                ' also closed afterwards.
                Call frmAutoRecType.DefInstance.ShowDialog()
                If frmAutoRecType.DefInstance.mblnOK Then
                    mfAutoCom(frmAutoRecType.DefInstance.mintAutoComType)
                End If
                frmAutoRecType.DefInstance.Close()
            Case "READ_FILE"
                ReadFile()
            Case "EXIT"
                Me.Close()
        End Select

PROC_EXIT:
        Exit Sub

PROC_ERR:
            ' Unlike the menu handlers, this path calls no ShowError, so a failure from a toolbar
            ' button ends without a message.
            Resume PROC_EXIT
    End Sub

	'=========================================================
	'Open measurement file
	'=========================================================
    Sub OpenMFile()
        Dim intFileType As Short
        Dim intPosition As Integer
        On Error GoTo PROC_ERR

        ' First the file type, then the file. Cancel (or the close box) in either dialog leaves
        ' everything as it was.
        frmFileType.DefInstance.fsel = -1
        frmFileType.DefInstance.ShowDialog()
        intFileType = frmFileType.DefInstance.fsel
        If intFileType = -1 Then Exit Sub

        CMDialog1.DialogTitle = IniLanguage.GetMessage("Select measurement file to open")
        CMDialog1.FileName = ""
        ' With CancelError set, Cancel raises an error instead of returning an empty name, so the
        ' lines after ShowOpen run only when a file was chosen.
        CMDialog1.CancelError = True
        CMDialog1.Flags = &H1004
        CMDialog1.Filter = frmFileType.DefInstance.lstFiletype.Text & " (*.*)|*.*"
        CMDialog1.FilterIndex = 1
        CMDialog1.InitDir = getIni("Measurement", "InitDir", "C:\", IniFilename)
        CMDialog1.ShowOpen()

        ' The string converts to a one-character array, so this finds the last backslash. For
        ' example, "C:\Data\run1.txt" gives 7, and Substring keeps "C:\Data\" with its trailing
        ' backslash; with no backslash it gives -1 and an empty folder is stored.
        intPosition = CMDialog1.FileName.LastIndexOfAny("\")
        WriteIni("Measurement", "InitDir", CMDialog1.FileName.Substring(0, intPosition + 1), IniFilename)

        ' The new measurement replaces the old one, so the results of the old one go too.
        CheckSave()
        ClearResults()
        ReadMFile(intFileType, CMDialog1.FileName)

PROC_EXIT:
        Exit Sub

' Error 32755 is the cancel of the file dialog.
PROC_ERR:
        If Err.Number <> 32755 Then ShowError()
        Resume PROC_EXIT
    End Sub

    ''' <summary>
    ''' Reads strFileName with the reader of intFileType into iRun, iPos, fTargetValue and
    ''' fErrorValue and shows it in the window. Returns False after a failed read, which the reader
    ''' or this function has reported.
    ''' </summary>
    Function ReadMFile(ByVal intFileType As MeasureFileType, ByVal strFileName As String) As Boolean
        ' intRet starts at 0, so a type that matches none of the cases below is not treated as a
        ' failed read and goes on to the array checks.
        Dim intRet As Short
        Dim i As Short
        On Error GoTo PROC_ERR

        ' The readers clear the arrays first, so the old measurement is gone whatever the result.
        gblnMeasurementRead = False
        lstMSet.Items.Clear()
        lblMFileName.Text = ""
        mnuFileCalc.Enabled = False
        mSelectmm.Enabled = True
        mSelectInch.Enabled = True
        mTomm.Enabled = False
        mToInch.Enabled = False

        Select Case intFileType
            Case MeasureFileType.Vml, MeasureFileType.List
                intRet = ReadFile1(strFileName)
            Case MeasureFileType.HP5529
                intRet = ReadHp5529A(strFileName)
            Case MeasureFileType.RenishawML10
                intRet = ReadRenishawML10(strFileName)
            Case MeasureFileType.Optodyne
                intRet = ReadOptodyne(strFileName)
            Case MeasureFileType.Jena
                intRet = ReadJena(strFileName)
            Case MeasureFileType.HP10747A1
                intRet = ReadHp10747A1(strFileName)
            Case MeasureFileType.HP10747A3
                intRet = ReadHp10747A3(strFileName)
            Case MeasureFileType.KeysightE1733A1
                intRet = ReadKeysightE1733A1(strFileName)
            Case MeasureFileType.AsciiE1733A
                intRet = ReadAsciiE1733A(strFileName)
            Case MeasureFileType.API
                intRet = ReadAPI(strFileName)
            Case MeasureFileType.RenishawCarto
                intRet = ReadRenishawCarto(strFileName)
        End Select

        ' A nonzero return means the read failed; the function then returns the default False.
        If intRet <> 0 Then
            ' These readers have shown their own message; the others fail silently.
            Select Case intFileType
                Case MeasureFileType.RenishawML10, MeasureFileType.Optodyne, MeasureFileType.KeysightE1733A1, MeasureFileType.API, MeasureFileType.RenishawCarto
                Case Else
                    ShowMsg(103)
            End Select
            Exit Function
        End If
        ' The arrays are used from index 1, so an upper bound below 1 means no point was read.
        If UBound(iRun) < 1 Then
            ShowMsg(104)
            Exit Function
        End If

        ' The file has no unit, so it is taken in the unit selected now.
        If intFileType = MeasureFileType.Vml Or intFileType = MeasureFileType.List Then
            gblnMeasurementRead = True
            ' The flag follows calcUnit, and FixUnitChoice takes 1 for inch and 0 for mm.
            gblnMeasurementIsInch = (calcUnit = UNIT_INCH)
            If gblnMeasurementIsInch Then FixUnitChoice(1) Else FixUnitChoice(0)
        End If

        ' Runs are stored one after the other, so the last point belongs to the highest run.
        maxRun = iRun(UBound(iRun))
        ' CorrectRead gets maxRun and may change the arrays, so maxRun is read again from the last
        ' point afterwards.
        CorrectRead(iRun, iPos, fTargetValue, fErrorValue, maxRun, intFileType)
        maxRun = iRun(UBound(iRun))
        ' maxPos is the highest position number over all points. For example, positions
        ' 1,2,3,1,2,3 give 3, which is shown as the number of points.
        maxPos = 0
        For i = 1 To UBound(iPos)
            If iPos(i) > maxPos Then maxPos = iPos(i)
        Next i

        ' One checked set per run; PrepareData takes the run number from the item text.
        For i = 1 To maxRun
            lstMSet.Items.Add(CStr(i))
            ' The list is zero-based while runs start at 1, so run i is item i - 1.
            lstMSet.SetItemChecked(i - 1, True)
        Next i
        lblMFileName.Text = System.IO.Path.GetFileName(strFileName)
        lblMPoits.Text = CStr(maxPos)

        ' The interval lists and the unit check run only after the new arrays, maxPos and the
        ' measurement unit flag are set.
        UpdateHHIntervalList()
        UpdateHNDIntervalList()
        CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
        mnuFileCalc.Enabled = True
        ' True is set only at the end of the full path; every early exit and every error leaves
        ' False.
        ReadMFile = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        ShowError()
        Resume PROC_EXIT
    End Function

End Class
