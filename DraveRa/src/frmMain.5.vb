' Writes the compensation table in txtComp to a file the user chooses, then, depending on the
' controller type in cmbCType, writes extra files or updates shared state. For most types the save
' dialog opens in a folder remembered in the ini file, and the folder of the chosen file is stored
' back for next time. For some types the save also writes the configuration text, updates
' parameter objects, or rewrites the loaded parameter lines in gstrNDParam into a new parameter
' file with new compensation and backlash values. Cancelling a dialog or any failure ends in the
' single Catch, and the final FileClose releases any file still open.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub SaveComp()
        Dim strNewFilename As String, strNewFolder As String, strTemp As String
        Dim strOldFilename As String
        Dim h As Short, strNewFilenameConfig As String
        Dim strNewLine As String, strNewValue As String
        Dim sngOldBklash As Single, sngNewBklash As Single
        Dim i_pos As Integer, iDoc As Short
        Dim Answer As MsgBoxResult
        Dim strStrucFilename As String
        Dim strOldValues As String, strOldFilename2 As String
        Dim c As Short

        Try
            With CMDialog1
                .InitDir = "C:\Development\VS7"
                .DialogTitle = IniLanguage.GetMessage("Save compensation parameters to file")
                ' With CancelError set, pressing Cancel in ShowSave raises an exception instead of
                ' returning. Control then jumps to the Catch, so nothing after the dialog call
                ' runs and no file is written.
                .CancelError = True
                .Flags = &H802 Or &H4
                .DefaultExt = "*.txt"
                ' The filter order fixes the FilterIndex values used below: 1 is plain text, 2 is
                ' the .vnc/.com pair, 3 is .lis and 4 is all files.
                CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("Heidenhain compensation file") & " (*.vnc; *.com)|*.vnc;*.com|" & IniLanguage.GetMessage("Beckhoff compensation file") & " (*.lis)|*.lis|" & IniLanguage.GetMessage("All") & " (*.*)|*.*"
                CMDialog1.FileName = ""
            End With

            ' Each controller branch follows the same steps: read the remembered folder from its
            ' ini section (default "C:\"), show the dialog, then store the chosen file's folder
            ' back under the same section. Only the final Else branch remembers nothing.
            If cmbCType.Text = "Siemens 800" Then
                strTemp = GENERAL.getIni("Siemens 800", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.FilterIndex = 1
                CMDialog1.ShowSave()
                ' ChrW(92) is the backslash. For "D:\cnc\axis.txt" the last backslash is at index
                ' 6, so Substring(0, 7) gives "D:\cnc\" with its trailing separator. A name with
                ' no backslash gives -1 and stores an empty folder.
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Siemens 800", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Siemens 840D" Then
                strTemp = GENERAL.getIni("Siemens 840D", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.FilterIndex = 1
                CMDialog1.ShowSave()
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Siemens 840D", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Fanuc 0/00" Then
                strTemp = GENERAL.getIni("Fanuc 0/00", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.FilterIndex = 1
                CMDialog1.ShowSave()
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Fanuc 0/00", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Fanuc 0i" Then
                strTemp = GENERAL.getIni("Fanuc 0i", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.FilterIndex = 1
                CMDialog1.ShowSave()
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Fanuc 0i", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Fanuc 10/11/12/100/110/120" Then
                strTemp = GENERAL.getIni("Fanuc 10/11/12/100/110/120", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.FilterIndex = 1
                CMDialog1.ShowSave()
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Fanuc 10/11/12/100/110/120", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Fanuc 15" Then
                strTemp = GENERAL.getIni("Fanuc 15", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.FilterIndex = 1
                CMDialog1.ShowSave()
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Fanuc 15", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Fanuc 16/18/160/180" Then
                strTemp = GENERAL.getIni("Fanuc 16/18/160/180", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.FilterIndex = 1
                CMDialog1.ShowSave()
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Fanuc 16/18/160/180", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Fanuc 30/31/32/300/310/320" Then
                ' This branch reads and writes a shorter section name than its combo text. A
                ' folder stored under the full combo text is never read here.
                strTemp = GENERAL.getIni("Fanuc 30", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.FilterIndex = 1
                CMDialog1.ShowSave()
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Fanuc 30", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Heidenhain TNC 426/430, iTNC530" Then
                strTemp = GENERAL.getIni("Heidenhain TNC 426/430, iTNC530", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                ' Proposes a default name built from the current table file body and the
                ' remembered extension. After a save the extension is replaced by the one the user
                ' actually chose.
                CMDialog1.FileName = CalcModule.GetFilenameBody(txtHHcompfile.Text) & CalcModule.TNC.CompExtension
                CMDialog1.FilterIndex = 2
                CMDialog1.ShowSave()
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Heidenhain TNC 426/430, iTNC530", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Heidenhain ND 2xx B" Then
                strTemp = GENERAL.getIni("Heidenhain ND 2xx B", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.FileName = CalcModule.GetFilenameBody(txtHHcompfile.Text) & CalcModule.TNC.CompExtension
                CMDialog1.FilterIndex = 0
                ' This type and the next override the title set at the top. The other branches
                ' keep the generic title.
                CMDialog1.DialogTitle = IniLanguage.GetMessage("Save compensation table to file")
                CMDialog1.ShowSave()
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Heidenhain ND 2xx B", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Heidenhain ND 7xx" Then
                strTemp = GENERAL.getIni("Heidenhain ND 7xx", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.FileName = CalcModule.GetFilenameBody(txtHHcompfile.Text) & CalcModule.TNC.CompExtension
                CMDialog1.FilterIndex = 0
                CMDialog1.DialogTitle = IniLanguage.GetMessage("Save compensation table to file")
                ' The dialog is shown again until the chosen name differs from both the loaded
                ' table file and the loaded parameter file, whose full paths are kept in the label
                ' Tags. This keeps the originals readable for the parameter rewrite that follows.
                Do
                    CMDialog1.ShowSave()
                    If CMDialog1.FileName = lblH7CompFile.Tag Or CMDialog1.FileName = lblH7ParamFile.Tag Then
                        MsgBox(IniLanguage.GetMessage("New compensation file name cannot be the same as old compensation file name or parameter file name."), MsgBoxStyle.Critical)
                    End If
                Loop Until CMDialog1.FileName <> lblH7CompFile.Tag And CMDialog1.FileName <> lblH7ParamFile.Tag
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Heidenhain ND 7xx", "InitDir", strStrucFilename, CalcModule.IniFilename)
            ElseIf cmbCType.Text = "Beckhoff TwinCAT CNC" Then
                CMDialog1.FilterIndex = 3
                strTemp = GENERAL.getIni("Beckhoff", "InitDir", "C:\", CalcModule.IniFilename)
                CMDialog1.InitDir = strTemp
                CMDialog1.ShowSave()
                i_pos = CMDialog1.FileName.LastIndexOfAny(CStr(VB.ChrW(92)).ToCharArray)
                strStrucFilename = CMDialog1.FileName.Substring(0, i_pos + 1)
                GENERAL.WriteIni("Beckhoff", "InitDir", strStrucFilename, CalcModule.IniFilename)
            Else
                ' An unlisted controller type still saves, but its folder is not remembered.
                CMDialog1.InitDir = "C:\"
                CMDialog1.FilterIndex = 1
                CMDialog1.ShowSave()
            End If

            ' The output path is rebuilt from the dialog's folder and file title. For every branch
            ' the table text is written the same way before any type-specific work.
            strNewFolder = GENERAL.GetPath(CMDialog1.FileName)
            strNewFilename = CMDialog1.FileTitle
            iDoc = FreeFile()

            FileOpen(iDoc, strNewFolder & strNewFilename, OpenMode.Output)

            ' PrintLine writes the whole textbox content and adds a line break. OpenMode.Output
            ' replaces any existing file.
            PrintLine(iDoc, txtComp.Text)
            FileClose(iDoc)

            ' These parameter updates run only after the table file has been written successfully.
            ' An exception in them leaves the table on disk but skips clearing mblnDirty.
            If cmbCType.Text = "Fanuc 30/31/32/300/310/320" Then
                F30.F30UpdateParameters(CalcModule.F30Par, F30.gobjF30NewParam, F30.galF30ParameterFile)
            ElseIf cmbCType.Text = "Fanuc 16/18/160/180" Then
                F16.F16UpdateParameters(F16.F16Par, F16.gobjF16NewParam, F16.galF16ParameterFile)
            End If

            If cmbCType.Text = "Heidenhain TNC 426/430, iTNC530" Then
                ' The extension the user chose becomes the default for the next save. For
                ' "Axis.VNC" it stores ".VNC", and because the check lowercases it, the
                ' configuration file becomes the body of the current config name plus ".snc". Any
                ' other extension keeps the config file name unchanged.
                CalcModule.TNC.CompExtension = "." & CalcModule.GetFilenameExtension(strNewFilename)
                If VB.LCase(CalcModule.TNC.CompExtension) = ".vnc" Then
                    strNewFilenameConfig = CalcModule.GetFilenameBody(txtHHconfigfile.Text) & ".snc"
                Else
                    strNewFilenameConfig = txtHHconfigfile.Text
                End If
                iDoc = FreeFile()
                ' The configuration text is written into the same folder as the table file, so
                ' both files stay together.
                FileOpen(iDoc, strNewFolder & strNewFilenameConfig, OpenMode.Output)
                PrintLine(iDoc, txtConfig.Text)
                FileClose(iDoc)
                ' The combo text converts implicitly to Short because Option Strict is off. Text
                ' that is not numeric raises an exception, which the Catch reports.
                h = DefInstance.cmbHHtnc.Text
                CalcModule.TNC.InUse(h) = True
                ' Records the new table file for the current configuration and slot h, and marks
                ' the slot as used. Other code reading TNC therefore sees the new name.
                CalcModule.TNC.TableFile(CalcModule.TNC.CurrConfig, h) = strNewFilename
                CalcModule.TNC.Filename = strNewFilenameConfig
                ' The textbox always shows the lowercase body with ".com", whatever extension was
                ' saved. For example, "Axis.VNC" is shown as "axis.com".
                txtHHcompfile.Text = VB.LCase(CalcModule.GetFilenameBody(CalcModule.TNC.TableFile(CalcModule.TNC.CurrConfig, h)) & ".com")
                MsgBox(IniLanguage.GetMessage("New compensation and configuration files are saved.") _
                & vbCrLf & txtHHcompfile.Text & " " & IniLanguage.GetMessage("saved in a file:") & " " & strNewFilename _
                & vbCrLf & txtHHconfigfile.Text & " " & IniLanguage.GetMessage("saved in a file:") & " " & strNewFilenameConfig, MsgBoxStyle.Information)

            ElseIf cmbCType.Text = "Heidenhain ND 2xx B" Then
                ' A parameter rewrite is offered only when a parameter file is loaded, shown by a
                ' non-empty label. Otherwise the user is told that only the table was saved.
                If lblH2ParamFile.Text <> "" Then
                    Answer = MsgBox(IniLanguage.GetMessage("Do you want to save backlash value and switch on multi-point compensation in parameter file?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, IniLanguage.GetMessage("Save parameters to file"))
                    If Answer = MsgBoxResult.Yes Then ' User chose Yes.
                        With CMDialog1
                            .DialogTitle = IniLanguage.GetMessage("Save parameters to file")
                            .CancelError = True
                            .Flags = &H802 Or &H4 Or &H2000
                            .DefaultExt = "*.txt"
                            .Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("All") & " (*.*)|*.*"
                            .FilterIndex = 0
                            .FileName = ""
                            .ShowSave()
                            ' Cancelling this second dialog raises an exception as well. The table
                            ' file already written stays on disk, but mblnDirty is not cleared.
                            strNewFilenameConfig = .FileName
                        End With
                        iDoc = FreeFile()
                        FileOpen(iDoc, strNewFilenameConfig, OpenMode.Output)
                        PrintLine(iDoc, gstrNDParam(1))
                        For c = 2 To 300
                            If gstrNDParam(c) = "*" Then
                                PrintLine(iDoc, gstrNDParam(c))
                                Exit For
                            End If
                            ' A parameter is identified by its first three characters. P40 is
                            ' rewritten to switch multi-point compensation to value 2, P42
                            ' receives the new backlash, and every other line is copied unchanged.
                            strOldValues = Mid(gstrNDParam(c), 1, 3)
                            If strOldValues = "P40" Then
                                strNewLine = "P40       " _
                                    & IniLanguage.GetMessage("COMP") & ". =   " _
                                    & Space(11 - Len(IniLanguage.GetMessage("COMP. MULTI"))) & IniLanguage.GetMessage("COMP. MULTI") & " =      2"
                                PrintLine(iDoc, strNewLine)
                            ElseIf strOldValues = "P42" Then
                                ' The old backlash is taken from the last 11 characters of the
                                ' line. Val parses the signed number there and returns 0 if it
                                ' finds none.
                                sngOldBklash = Val(VB.Right(gstrNDParam(c), 11))
                                If chkUseParH2.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    ' When the checkbox is checked, the computed backlash is added
                                    ' to the machine's existing value. Otherwise it replaces that
                                    ' value. With an old value of 0.010 and gsngBacklash of 0.005,
                                    ' the results are 0.015 and 0.005.
                                    sngNewBklash = sngOldBklash + gsngBacklash
                                Else
                                    sngNewBklash = gsngBacklash
                                End If

                                ' Only the magnitude is formatted, because the sign is written
                                ' separately below. Bfmt plus "0" sets the decimal pattern.
                                strNewValue = VB6.Format(Math.Abs(sngNewBklash), CalcModule.Bfmt & "0")
                                ' The localized label is right-aligned in a 6-character field so
                                ' the "=" stays in a fixed column. A translation longer than 6
                                ' characters makes Space's count negative, which raises an
                                ' exception that the Catch reports.
                                strNewLine = "P42      " & Space(6 - Len(IniLanguage.GetMessage("BKLASH"))) & IniLanguage.GetMessage("BKLASH") & " =   "
                                If sngNewBklash >= 0 Then
                                    strNewLine = strNewLine & "+"
                                Else
                                    strNewLine = strNewLine & "-"
                                End If
                                ' The value is right-aligned in 10 characters, and any comma
                                ' decimal separator from the current culture is replaced by a dot.
                                ' For example, "0,015" becomes five spaces followed by "0.015".
                                strNewLine = strNewLine & Space(10 - Len(strNewValue)) & Replace(strNewValue, ",", ".")
                                PrintLine(iDoc, strNewLine)
                            Else
                                PrintLine(iDoc, gstrNDParam(c))
                            End If
                        Next c
                        FileClose(iDoc)
                        MsgBox(IniLanguage.GetMessage("New compensation table and parameter file saved."), MsgBoxStyle.Information)
                    End If
                Else
                    MsgBox(IniLanguage.GetMessage("New compensation table saved. Update parameter file aborted (old parameter file not available)."), MsgBoxStyle.Information)
                End If

            ElseIf cmbCType.Text = "Heidenhain ND 7xx" Then
                ' This branch repeats the rewrite above, but it works per axis and checks the
                ' output name against the files just used.
                If lblH7ParamFile.Text <> "" Then
                    Answer = MsgBox(IniLanguage.GetMessage("Do you want to save backlash value and switch on multi-point compensation in parameter file?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, IniLanguage.GetMessage("Save parameters to file"))
                    If Answer = MsgBoxResult.Yes Then ' User chose Yes.
                        CMDialog1.DialogTitle = IniLanguage.GetMessage("Save parameters to file")
                        CMDialog1.CancelError = True
                        CMDialog1.Flags = &H2000 Or &H4 Or &H2
                        CMDialog1.DefaultExt = "*.txt"
                        CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("All") & " (*.*)|*.*"
                        CMDialog1.FilterIndex = 0
                        CMDialog1.FileName = ""

                        Do
                            CMDialog1.ShowSave()
                            ' The parameter file may not overwrite the old table file or the table
                            ' just written. It may overwrite the loaded parameter file, and that
                            ' case is handled after the write.
                            If CMDialog1.FileName = lblH7CompFile.Tag Or CMDialog1.FileName = strNewFolder & strNewFilename Then
                                MsgBox(IniLanguage.GetMessage("New compensation file name cannot be the same as old compensation file name or parameter file name."), MsgBoxStyle.Critical)
                            End If
                        Loop Until (CMDialog1.FileName <> strNewFolder & strNewFilename) And (CMDialog1.FileName <> lblH7CompFile.Tag)
                        strNewFilenameConfig = CMDialog1.FileName
                        iDoc = FreeFile()
                        FileOpen(iDoc, strNewFilenameConfig, OpenMode.Output)
                        PrintLine(iDoc, gstrNDParam(1))
                        ' The chosen axis selects which pair of five-character keys, P40.n and
                        ' P42.n, is rewritten. Both variables are reused here as key holders.
                        Select Case cmbH7Axis.Text
                            Case "X"
                                strOldValues = "P40.1"
                                strOldFilename2 = "P42.1"
                            Case "Y"
                                strOldValues = "P40.2"
                                strOldFilename2 = "P42.2"
                            Case "Z"
                                strOldValues = "P40.3"
                                strOldFilename2 = "P42.3"
                        End Select
                        For c = 2 To 300
                            If gstrNDParam(c) = "*" Then
                                PrintLine(iDoc, gstrNDParam(c))
                                Exit For
                            End If
                            strOldFilename = Mid(gstrNDParam(c), 1, 5)
                            ' The line keeps its own key in front of the localized compensation
                            ' label, followed by the value 2. This matches the three-character
                            ' form used above.
                            If strOldFilename = strOldValues Then
                                strNewLine = strOldFilename & "   " _
                                & Space(11 - Len(IniLanguage.GetMessage("COMP. MULTI"))) & IniLanguage.GetMessage("COMP. MULTI") & " =      2"
                                PrintLine(iDoc, strNewLine)
                            ElseIf strOldFilename = strOldFilename2 Then
                                ' Backlash is read, combined and formatted exactly as in the
                                ' previous branch. Only the checkbox and the key width differ.
                                sngOldBklash = Val(VB.Right(gstrNDParam(c), 11))
                                If chkUseParH7.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    sngNewBklash = sngOldBklash + gsngBacklash
                                Else
                                    sngNewBklash = gsngBacklash
                                End If
                                strNewValue = VB6.Format(Math.Abs(sngNewBklash), CalcModule.Bfmt & "0")
                                strNewLine = strOldFilename & "        " & Space(6 - Len(IniLanguage.GetMessage("BKLASH"))) & IniLanguage.GetMessage("BKLASH") & " =   "
                                If sngNewBklash >= 0 Then
                                    strNewLine = strNewLine & "+"
                                Else
                                    strNewLine = strNewLine & "-"
                                End If
                                strNewLine = strNewLine & Space(10 - Len(strNewValue)) & Replace(strNewValue, ",", ".")
                                PrintLine(iDoc, strNewLine)
                            Else
                                PrintLine(iDoc, gstrNDParam(c))
                            End If
                        Next c
                        FileClose(iDoc)
                        MsgBox(IniLanguage.GetMessage("New compensation table and parameter file saved."), MsgBoxStyle.Information)
                        ' If the parameter file was saved over the loaded one, it is read again so
                        ' that memory matches the disk. The mTomm and mToInch menus are disabled
                        ' only when that read succeeds, and a failed read clears
                        ' gblnMachineParameterRead.
                        If strNewFilenameConfig = lblH7ParamFile.Tag Then
                            If ReadFileH7xx(lblH7ParamFile.Tag, gblnMachineIsInch) Then
                                gblnMachineParameterRead = True
                                mTomm.Enabled = False
                                mToInch.Enabled = False
                            Else
                                gblnMachineParameterRead = False
                            End If
                        End If

                    End If
                Else
                    MsgBox(IniLanguage.GetMessage("New compensation table saved. Update parameter file aborted (old parameter file not available)."), MsgBoxStyle.Information)
                End If

            End If

            ' The form is marked clean only when every step above completed without an exception.
            mblnDirty = False
        Catch ex As Exception
            If Not ex.HelpLink Is Nothing Then
                ' An exception whose HelpLink contains "32755" is dropped without a message. Any
                ' other exception, including one without a HelpLink, is shown in full.
                If ex.HelpLink.IndexOf("32755") = -1 Then
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, "Error")
                End If
            Else
                MsgBox(ex.ToString, MsgBoxStyle.Critical, "Error")
            End If
        End Try
        ' FileClose with no arguments closes every file opened with FileOpen. It runs after both
        ' normal completion and a caught exception, so a handle left open by a failed write is
        ' released.
        FileClose()
    End Sub

End Class
