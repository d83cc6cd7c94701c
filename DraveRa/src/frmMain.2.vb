' Reads a Heidenhain TNC configuration file and its compensation tables into TNC and TNCtable,
' builds the lists of compensation intervals from the range of the measured targets, and shows the
' frame, lists and menus that fit the controller type chosen in cmbCType. Most selection handlers
' call CheckSave first and then refill their fields from shared state: the Fanuc parameter arrays,
' TNCtable, H7Table and the gblnMachineParameterRead flag. A change of controller type clears
' every file read so far and calls EnableDisableControls. That fills cmbHHtnc or cmbFanucAx, whose
' own selection handlers then load the field values. ReadFileTNC ends by calling the cmbHHtnc
' handler so the table just read appears, and DefInstance keeps one shared form that is rebuilt
' once disposed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    ''' <summary>
    ''' Blanks every result label and both output text boxes; no stored table or parameter array is
    ''' touched.
    ''' </summary>
    Private Sub ClearResults()
        lblMPoits.Text = ""
        lblMaxError.Text = ""
        lblMinError.Text = ""
        lblMaxChange.Text = ""
        lblCompInt.Text = ""
        lblCompPointCnt.Text = ""
        lblParamsCnt.Text = ""
        lblBacklash.Text = ""
        txtComp.Text = ""
        txtConfig.Text = ""
    End Sub


	''' <summary>
	''' Returns a table file name for axis table Axnum that no configuration set uses yet. It starts
	''' from "&lt;Axnum&gt;comp" and scans TableFile slots 1 to 9 of every set below ConfigCount,
	''' comparing name bodies without case or extension. On a clash it moves to
	''' "&lt;Axnum&gt;&lt;letter&gt;comp" with the next letter and rescans from set 0. Example: with
	''' "3comp" and "3Acomp" taken, axis 3 gets "3Bcomp" plus Extension.
	''' </summary>
	Function CreateNewHHfilename(ByVal Axnum As Short, ByVal Extension As String) As String
		Dim n As Short
		Dim i As Short
		Dim Filebuffer As String
		Dim Fileix As Short
		Filebuffer = CStr(Axnum) & "comp"
		
		' Fileix holds a character code, so the first alternative name uses "A", the next "B", and
		' so on.
		Fileix = Asc("A")
		n = 0
		Do 
			For i = 1 To 9
				If LCase(GetFilenameBody(TNC.TableFile(n, i))) = LCase(Filebuffer) Then
					Filebuffer = CStr(Axnum) & Chr(Fileix) & "comp"
					Fileix = Fileix + 1
					' Set to -1 so that the n + 1 below restarts the scan at set 0, because every
					' new candidate must be checked against all sets again.
					n = -1
					Exit For
				End If
			Next i
			n = n + 1
		Loop While n < TNC.ConfigCount 
		CreateNewHHfilename = Filebuffer & Extension
	End Function
	
	
	''' <summary>
	''' Asks for a configuration file, reads its axis line and set lines, and lets the user pick a
	''' set, a new set, or a copy of a set. It then loads that set's table files from the
	''' configuration file's directory into TNCtable. A cancel in the set dialog leaves before
	''' anything is cleared, so previously loaded data survives it.
	''' </summary>
	Sub ReadFileTNC()
        ' The read loop below stops once ConfigTable passes 10, so at most 11 set lines (indices 0
        ' to 10) are stored here. fileindex maps the position of a field in a line to an axis
        ' number.
        Dim TNCFileBuffer(20) As String
        Dim fileindex(20) As Short
        Dim UseSameDirectory As Boolean
        Dim i As Short
        Dim w As String
        Dim n As Short
        Dim charPosition As Integer
        Dim buffer As String
        Dim filename As String
        Dim CMAPath As String
        Dim AllMessage As String
        Dim TableCounter As Short
        Dim ifile As Short
        Dim Fileix As Short

        Try
            CMDialog1.DialogTitle = IniLanguage.GetMessage("Select Heidenhain configuration file to open")
            CMDialog1.CancelError = True
            CMDialog1.Flags = &H1004 'MSComDlg.cdlOFNHideReadOnly + MSComDlg.cdlOFNFileMustExist
            CMDialog1.DefaultExt = "*.snc"
            CMDialog1.FileName = GetFilenameBody(txtHHconfigfile.Text) & ".snc"
            CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("Heidenhain configuration file") & " (*.snc; *.cma)|*.snc;*.cma|" & IniLanguage.GetMessage("All") & " (*.*)|*.*"
            CMDialog1.FilterIndex = 2
            buffer = getIni("Heidenhain TNC 426/430, iTNC530", "InitDir", "C:\", IniFilename)
            CMDialog1.InitDir = buffer
            ' Opens the file dialog. Because CancelError is set, a cancel raises an exception, and
            ' the Catch block shows no message when the exception's HelpLink contains 32755.
            CMDialog1.Action = 1
            ' Everything up to and including the last backslash is the directory, saved as the
            ' next InitDir. Without a backslash the index is -1 and the saved directory is empty.
            charPosition = CMDialog1.FileName.LastIndexOfAny("\")
            buffer = CMDialog1.FileName.Substring(0, charPosition + 1)
            WriteIni("Heidenhain TNC 426/430, iTNC530", "InitDir", buffer, IniFilename)
            filename = CMDialog1.FileName
            ' Lets the form repaint after the dialog closes, before the wait cursor is set and the
            ' files are read.
            System.Windows.Forms.Application.DoEvents()
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Input line from Heidenhain configuration file and store in the string array
            ifile = FreeFile()
            FileOpen(ifile, filename, OpenMode.Input)
            Dim Heading As String
            ' The first line is a heading and is not used. The second line, kept in w, holds the
            ' axis numbers that are parsed later.
            Heading = LineInput(ifile)
            w = LineInput(ifile)
            Dim ConfigTable As Short
            ConfigTable = 0
            ' Every further line is one configuration set. Reading stops at "[END]" (any case), at
            ' end of file, or after 11 lines.
            Do Until (EOF(ifile) = True) Or (ConfigTable > 10)

                TNCFileBuffer(ConfigTable) = LineInput(ifile)
                If UCase(TNCFileBuffer(ConfigTable)) = "[END]" Then Exit Do
                AllMessage = AllMessage & vbCr & " > " & TNCFileBuffer(ConfigTable)
                ConfigTable = ConfigTable + 1
            Loop
            FileClose(ifile)
            ifile = 0
            'Check for new set
            AllMessage = AllMessage & vbCr & " > " & CStr(ConfigTable) & "     " & IniLanguage.GetMessage("New compensation set")
            ' ConfigTable is the number of sets read. With at least one set, frmHHset offers those
            ' sets plus a new one. With none, set 0 is used without asking.
            Select Case ConfigTable
                Case Is > 0
                    ' Show max 10 configurations for selection
                    frmHHset.DefInstance.UpdateList(TNCFileBuffer, ConfigTable)
                    frmHHset.DefInstance.ShowDialog()

                    Select Case frmHHset.DefInstance.Selected
                        Case -2 ' Cancel pressed
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            frmHHset.DefInstance.Close()
                            Exit Sub
                        Case -1 ' New selected
                            ' A new set takes the index one past the existing sets. Its table
                            ' slots hold no file names, so no existing table files
                            ' are read for it.
                            TNC.CurrConfig = ConfigTable
                        Case Else
                            TNC.CurrConfig = frmHHset.DefInstance.Selected
                            ' Copy requests that the chosen set's tables be copied under fresh
                            ' names into an extra set; that happens after the tables are read.
                            UseSameDirectory = frmHHset.DefInstance.Copy
                    End Select
                    frmHHset.DefInstance.Close()
                Case 0 ' There is only one, no check necessary
                    TNC.CurrConfig = 0
            End Select

            ' Initialize the tables to zero
            System.Array.Clear(TNCtable, 0, TNCtable.Length)
            ' These clears run only after a set has been chosen, so a cancel in frmHHset leaves
            ' the old tables, in-use flags and file names untouched.
            System.Array.Clear(TNC.InUse, 0, TNC.InUse.Length)
            System.Array.Clear(TNC.TableFile, 0, TNC.TableFile.Length)
            TNC.Initialize()

            For TableCounter = 0 To 9
                TNCtable(TableCounter).Initialize()
            Next TableCounter

            ' FileTitle has no path. The directory is taken from CMDialog1.FileName further down.
            TNC.Filename = CMDialog1.FileTitle
            TNC.ConfigCount = ConfigTable

            ' Tables of an .snc configuration get .vnc; any other configuration file, such as .cma
            ' or .txt, gets .com. Every table name built below uses this extension.
            If LCase(GetFilenameExtension(TNC.Filename)) = "snc" Then
                TNC.CompExtension = ".vnc"
            Else
                TNC.CompExtension = ".com"
            End If

            Dim Len_Renamed As Integer

            ' Get axis numbers and check the inuse flags
            If TNC.ConfigCount > 0 Then
                ' Get axis numbers and check the inuse flags
                Len_Renamed = 7
                ' The axis line is cut into 17-character fields from column 7. Example: a
                ' 40-character line yields fields at columns 7 and 24; the next start, 41, lies
                ' past the end. Each axis number found also sets its TNC.InUse flag.
                Dim index As Short
                index = 0
                Do
                    fileindex(index) = Val(Mid(w, Len_Renamed, 17))
                    TNC.InUse(fileindex(index)) = True
                    index = index + 1
                    Len_Renamed = Len_Renamed + 17
                Loop Until Len_Renamed > Len(w)
                ' Check which file names are present
                Dim countIndex As Short
                ' Each set line uses the same 17-character fields. The k-th non-blank field names
                ' the table of axis fileindex(k), stored lower case with CompExtension. A blank
                ' field leaves that slot empty, so the axis has no table in this set.
                For countIndex = 0 To TNC.ConfigCount - 1
                    Len_Renamed = 7
                    Dim fileindex2 As Short
                    fileindex2 = 0
                    Do
                        filename = RTrim(Mid(TNCFileBuffer(countIndex), Len_Renamed, 17))
                        If Not (filename = "") Then
                            TNC.TableFile(countIndex, fileindex(fileindex2)) = LCase(filename & TNC.CompExtension)
                        End If
                        fileindex2 = fileindex2 + 1
                        Len_Renamed = Len_Renamed + 17
                    Loop Until Len_Renamed > Len(TNCFileBuffer(countIndex))
                Next
                ' Read the comp information from the files
            End If

            ' The tables lie beside the configuration file; TNC.Filename holds its name only.
            CMAPath = GetPath(CMDialog1.FileName)
            ' From here on AllMessage collects only missing-file warnings. If it stays empty, the
            ' success message is shown instead.
            AllMessage = ""
            Dim Table As Short
            ' Table numbers 1 to 9 match the entries of cmbHHtnc. A listed file that does not
            ' exist is reported rather than treated as an error.
            For Table = 1 To 9
                If Not (TNC.TableFile(TNC.CurrConfig, Table) = "") Then
                    If Not (VB.Dir(CMAPath & TNC.TableFile(TNC.CurrConfig, Table)) = "") Then
                        Fileix = FreeFile()
                        FileOpen(Fileix, CMAPath & TNC.TableFile(TNC.CurrConfig, Table), OpenMode.Input)

                        Dim index As Integer
                        ' The first table line may carry "DATUM:" and "DIST:". The text after each
                        ' tag is converted, the datum with CvTNC and the distance with Val. InStr
                        ' gives 0 when a tag is absent, and comparing with Nothing treats 0 as not
                        ' found.
                        buffer = LineInput(Fileix)
                        index = InStr(1, buffer, "DATUM:", CompareMethod.Text)
                        If Not index = Nothing Then TNCtable(Table).Datum = CvTNC(Mid(buffer, index + 6))
                        index = InStr(1, buffer, "DIST:", CompareMethod.Text)
                        If Not index = Nothing Then TNCtable(Table).Dist = Val(Mid(buffer, index + 5))

                        buffer = LineInput(Fileix)
                        ' The second line lists the axis of each data column in 8-character fields
                        ' from column 19. These set TNCtable(Table).InUse and refill fileindex for
                        ' the rows that follow.
                        Len_Renamed = 19
                        index = 0
                        Do
                            fileindex(index) = Val(Mid(buffer, Len_Renamed, 8))
                            TNCtable(Table).InUse(fileindex(index)) = True
                            index = index + 1
                            Len_Renamed = Len_Renamed + 8
                        Loop Until Len_Renamed > Len(buffer)

                        Dim countIndex2 As Short
                        countIndex2 = 0
                        ' Every further line up to "[END]" is one point row. Its 8-character
                        ' columns from column 19 go through CvTNC into Point(axis, row), and Count
                        ' ends as the number of rows read.
                        Do While Not EOF(Fileix)
                            w = LineInput(Fileix)

                            If UCase(w) = "[END]" Then Exit Do

                            Len_Renamed = 19
                            index = 0
                            Do
                                TNCtable(Table).Point(fileindex(index), countIndex2) = CvTNC(Mid(w, Len_Renamed, 8))
                                index = index + 1
                                Len_Renamed = Len_Renamed + 8
                            Loop Until Len_Renamed > Len(w)
                            ' Read the compensation information from the files
                            countIndex2 = countIndex2 + 1
                        Loop
                        TNCtable(Table).Count = countIndex2

                        FileClose(Fileix)
                        ' Reset to 0 so the Catch block does not close this handle a second time.
                        Fileix = 0
                    Else
                        AllMessage = AllMessage & vbCr & IniLanguage.GetMessage("Compensation file") & " " & TNC.TableFile(TNC.CurrConfig, Table) & " " & IniLanguage.GetMessage("was not found.")
                    End If
                End If
            Next Table

            ' Copy to a new file
            If UseSameDirectory = True Then
                ' For a copy, each table of the chosen set gets a fresh name in the set slot one
                ' past the last, and its file is copied if it exists. The new set then becomes
                ' current and ConfigCount grows by one. Names from CreateNewHHfilename begin with
                ' the table number, so the nine new names differ from one another.
                For Table = 1 To 9
                    If Not (TNC.TableFile(TNC.CurrConfig, Table) = "") Then
                        TNC.TableFile(TNC.ConfigCount, Table) = CreateNewHHfilename(Table, TNC.CompExtension)
                        If Not (VB.Dir(CMAPath & TNC.TableFile(TNC.CurrConfig, Table)) = "") Then
                            FileCopy(CMAPath & TNC.TableFile(TNC.CurrConfig, Table), CMAPath & TNC.TableFile(TNC.ConfigCount, Table))
                        End If
                    End If
                Next Table
                TNC.CurrConfig = TNC.ConfigCount
                TNC.ConfigCount = TNC.ConfigCount + 1
            End If

            If AllMessage <> "" Then MsgBox(AllMessage, MsgBoxStyle.Information) Else MsgBox((IniLanguage.GetMessage("Parameter files read successfully.")), MsgBoxStyle.Information)
            ' The shown name always ends in .cma, whichever configuration file was opened.
            txtHHconfigfile.Text = LCase(GetFilenameBody(TNC.Filename)) & ".cma"

            chkUseParHH.Enabled = True
            chkUseParHH.CheckState = Windows.Forms.CheckState.Checked
            ' Calling the handler directly shows the file name, datum and interval of the table
            ' currently selected.
            cmbHHtnc_SelectedIndexChanged(cmbHHtnc, New System.EventArgs())
            Exit Sub
        Catch ex As System.Exception
            ' A handle is closed only while it is nonzero; each is set back to 0 right after its
            ' normal close.
            If ifile <> 0 Then FileClose(ifile)
            If Fileix <> 0 Then FileClose(Fileix)
            If ex.HelpLink Is Nothing Then
                MsgBox(ex.ToString(), Microsoft.VisualBasic.MsgBoxStyle.Critical, "Error")
            ElseIf (ex.HelpLink.IndexOf("32755") = -1) Then
                MsgBox(ex.ToString(), Microsoft.VisualBasic.MsgBoxStyle.Critical, "Error")
            End If
            Exit Sub
        Finally
            ' Runs on every path, including the Exit Sub statements inside Try, so the wait cursor
            ' never remains.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

	
	''' <summary>
	''' Shows the table file of the number chosen in cmbHHtnc for the current set. If that slot is
	''' empty, it shows the name CreateNewHHfilename would propose. Either way the body is shown
	''' with ".com", for example "2comp.com" for a free table 2.
	''' </summary>
	Sub ShowHHfilename()
		Dim Select_Renamed As Short
		Select_Renamed = Val(cmbHHtnc.Text)
		
		If Not TNC.TableFile(TNC.CurrConfig, Select_Renamed) = "" Then
			txtHHcompfile.Text = LCase(GetFilenameBody(TNC.TableFile(TNC.CurrConfig, Select_Renamed)) & ".com")
		Else
			txtHHcompfile.Text = LCase(GetFilenameBody(CreateNewHHfilename(Select_Renamed, TNC.CompExtension)) & ".com")
		End If
		
	End Sub
	
	''' <summary>
	''' Shows the file name of the table chosen in cmbHHtnc. A table read from the configuration
	''' also brings its datum and, when the list offers it, its interval.
	''' </summary>
	Private Sub cmbHHtnc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbHHtnc.SelectedIndexChanged
		Dim Table As Short
		Dim i As Short
		If IsInitializing Then Exit Sub
		On Error GoTo cmbHHtnc_ErrorHandler
		' CheckSave runs before the selection check and before any field is changed.
		CheckSave()
		If cmbHHtnc.SelectedIndex < 0 Then Exit Sub
		
		ShowHHfilename()
		Table = Val(cmbHHtnc.Text)
		' Only a table that holds rows overwrites the datum and interval fields; otherwise they
		' keep their values.
		If TNCtable(Table).Count > 0 Then
			txtHHdatum.Text = VB6.Format(TNCtable(Table).Datum, Bfmt)
			For i = 0 To cmbHHinterval.Items.Count - 1
				' The item data is the exponent n stored by UpdateHHIntervalList, so Dist is
				' compared with that exponent and not with the shown text. With no match the
				' selection stays as it is.
				If VB6.GetItemData(cmbHHinterval, i) = TNCtable(Table).Dist Then
					cmbHHinterval.SelectedIndex = i
					Exit For
				End If
			Next i
		End If
		
cmbHHtnc_ExitHere: 
		Exit Sub
cmbHHtnc_ErrorHandler: 
		ShowError()
		Resume cmbHHtnc_ExitHere
	End Sub
	
	''' <summary>
	''' A new interval only triggers CheckSave.
	''' </summary>
	Private Sub cmbHHinterval_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbHHinterval.SelectedIndexChanged
		If IsInitializing Then Exit Sub
		On Error GoTo cmbInterval_ErrorHandler
		
		CheckSave()
		
cmbInterval_ExitHere: 
		Exit Sub
cmbInterval_ErrorHandler: 
		ShowError()
		Resume cmbInterval_ExitHere
	End Sub
	
	Private Sub chkUseParHH_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseParHH.CheckStateChanged
		If IsInitializing Then Exit Sub
		' Adding to the existing table or replacing it gives another result.
		CheckSave()
	End Sub
	
	''' <summary>
	''' Fills cmbHHinterval with intervals of 2^n / 10000, storing n as each item's data. The first
	''' n is the smallest for which 256 intervals cover the target range; the interval then doubles
	''' until the range holds fewer than 5. Example: range 100 gives 100*10000/256 = 3906.25, log2 ≈
	''' 11.93, so n = 12 and 0.4096; the list runs to 13.1072 (n = 17) because 100 / 26.2144 &lt; 5.
	''' </summary>
	Sub UpdateHHIntervalList()
		Dim i As Short
		Dim Minval As Single
		Dim Maxval As Single
		Dim Interval As Double
		Dim n As Short
		
		' Sentinels near the Single limits, so any real target replaces them. Targets are read
		' from index 1 up to UBound(iRun).
		Minval = 3.0E+38
		Maxval = -3.0E+38
		For i = 1 To UBound(iRun)
			If fTargetValue(i) < Minval Then Minval = CSng(fTargetValue(i))
			If fTargetValue(i) > Maxval Then Maxval = CSng(fTargetValue(i))
		Next i
		cmbHHinterval.Items.Clear()
		' With no targets, or with every target equal, the list stays empty and no logarithm of
		' zero is taken.
		If UBound(iRun) > 0 AndAlso Maxval > Minval Then
			n = Int(Math.Log((Maxval - Minval) * 10000 / 256) / Math.Log(2) + 0.99999)
			Interval = Math.Pow(2, n) / 10000
            Do
                cmbHHinterval.Items.Add(New VB6.ListBoxItem(VB6.Format(Interval, Bfmt), n))
                Interval = Interval * 2
                n = n + 1
            Loop Until (Maxval - Minval) / Interval < 5
		End If
		
		If cmbHHinterval.Items.Count > 0 Then cmbHHinterval.SelectedIndex = 0
		
	End Sub
	
	
	''' <summary>
	''' Works like UpdateHHIntervalList but in millimetres and thousandths, with 64 intervals for
	''' the list. Inch targets are converted to mm first and every result is divided back by 25.4.
	''' It also records the exponent range in mintMeasExpStart and mintMeasExpEnd, the range ends in
	''' mStartPos and mEndPos, and a typed interval for 200-point models.
	''' </summary>
	Sub UpdateHNDIntervalList()
        Dim fTarget() As Double
		On Error GoTo UpdateHNDIntervalListError
        ' Only indices 1 to UBound(iRun) are filled. When iRun has no bounds yet, UBound raises
        ' the error 9 the handler expects.
        ReDim fTarget(UBound(iRun) + 1)

        Dim i As Short
        Dim Minval As Double
        Dim Maxval As Double
        Dim Interval As Double
        Dim n As Integer


        cmbH2Interval.Items.Clear()
        txtH2Interval.Text = "0"
        cmbH7Interval.Items.Clear()
        txtH7Interval.Text = "0"
        Minval = 3.0E+38
        Maxval = -3.0E+38
        For i = 1 To UBound(iRun)
            If calcUnit = "inch" Then
                fTarget(i) = fTargetValue(i) * 25.4
            Else
                fTarget(i) = fTargetValue(i)
            End If
            If fTarget(i) < Minval Then Minval = fTarget(i)
            If fTarget(i) > Maxval Then Maxval = fTarget(i)
        Next i

        If UBound(iRun) > 0 AndAlso Maxval > Minval Then
            ' ND281 and iTNC now
            n = Int(Math.Log((Maxval - Minval) * 1000 / 64) / Math.Log(2) + 0.99999)
            ' Example: a 100 mm range gives 100*1000/64 = 1562.5, log2 ≈ 10.61, so n = 11 and the
            ' first interval is 2.048 mm. The list runs to 16.384 (n = 14), which becomes
            ' mintMeasExpEnd.
            mintMeasExpStart = n
            Interval = Math.Pow(2, n) / 1000
            If calcUnit = "inch" Then
                Interval = Interval / 25.4
            End If
            Do
                cmbH7Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(Interval, Bfmt), n))
                cmbH2Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(Interval, Bfmt), n))
                Interval = Interval * 2
                n = n + 1
            Loop Until (Maxval - Minval) / Interval < 5
            mintMeasExpEnd = (n - 1)
            cmbH7Interval.SelectedIndex = 0
            cmbH2Interval.SelectedIndex = 0

            ' The typed interval is the range divided into 199 gaps, rounded up to a micrometre.
            ' Example: 100 mm gives 502.5, rounded up to 503, so 0.503 mm, and 199 × 0.503 =
            ' 100.097 covers the range.
            Interval = String2Double(Int((Maxval - Minval) * 1000 / 199 + 0.99999)) / 1000
            mEndPos = Maxval
            mStartPos = Minval
            If calcUnit = "inch" Then
                Interval = Interval / 25.4
                mEndPos = mEndPos / 25.4
                mStartPos = mStartPos / 25.4
            End If
            txtH2Interval.Text = VB6.Format(Interval, Bfmt)
            txtH7Interval.Text = VB6.Format(Interval, Bfmt)
        End If

        ' A nonzero H7Table.Dist is an exponent carried by a table read earlier, and the ND 7xx
        ' list is widened until it holds that exponent. Below the start, the list is rebuilt from
        ' Dist up to mintMeasExpEnd. Above the end, items are added after the last one up to Dist.
        ' The matching item is then selected.
        If Not (H7Table.Dist = 0) Then
            If H7Table.Dist < mintMeasExpStart Then
                n = H7Table.Dist
                Interval = Math.Pow(2, n) / 1000
                If calcUnit = "inch" Then
                    Interval = Interval / 25.4
                End If
                cmbH7Interval.Items.Clear()
                Do
                    cmbH7Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(Interval, Bfmt), n))
                    Interval = Interval * 2
                    n = n + 1
                Loop Until n > mintMeasExpEnd
            ElseIf H7Table.Dist > mintMeasExpEnd Then
                n = VB6.GetItemData(cmbH7Interval, cmbH7Interval.Items.Count - 1)
                If H7Table.Dist > n Then
                    n = n + 1
                    Interval = Math.Pow(2, n) / 1000
                    If calcUnit = "inch" Then
                        Interval = Interval / 25.4
                    End If
                    Do
                        cmbH7Interval.Items.Add(New VB6.ListBoxItem(VB6.Format(Interval, Bfmt), n))
                        Interval = Interval * 2
                        n = n + 1
                    Loop Until H7Table.Dist < n
                End If
            End If
            For i = 0 To cmbH7Interval.Items.Count - 1
                If H7Table.Dist = VB6.GetItemData(cmbH7Interval, i) Then
                    cmbH7Interval.SelectedIndex = i
                    Exit For
                End If
            Next i
        Else
            If cmbH2Interval.Items.Count > 0 Then cmbH2Interval.SelectedIndex = 0
            If cmbH7Interval.Items.Count > 0 Then cmbH7Interval.SelectedIndex = 0
        End If

        ' Both datum fields start at the low end of the range, converted back to inch when needed.
        txtRefPointValue.Text = "0"
        If calcUnit = "inch" Then
            txtH2Datum.Text = CStr(Minval / 25.4)
            txtH7Datum.Text = CStr(Minval / 25.4)
        Else
            txtH2Datum.Text = CStr(Minval)
            txtH7Datum.Text = CStr(Minval)
        End If

UpdateHNDIntervalListExit:
		Exit Sub
		
UpdateHNDIntervalListError: 
		' The cursor is reset here because an error can leave the wait cursor set by the caller.
		' Error 9: no measurement is read yet, so there is no range to list.
		If Err.Number <> 9 Then ShowError()
		Me.Cursor = System.Windows.Forms.Cursors.Default
        Resume UpdateHNDIntervalListExit
	End Sub

    ''' <summary>
    ''' When checked, the Fanuc fields are refilled by running the axis handler. Unchecking changes
    ''' nothing, and On Error Resume Next lets any error pass silently.
    ''' </summary>
    Private Sub chkUseParF16_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseParFanuc.CheckStateChanged
        If IsInitializing Then Exit Sub
        On Error Resume Next
        Dim OrgState As Short
        If chkUseParFanuc.CheckState Then cmbFanucAx_SelectedIndexChanged(cmbFanucAx, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Fills the Fanuc frame with the parameters read for the chosen axis. Until a parameter file
    ''' is read the fields keep their values. The detection unit is shown in machine increments,
    ''' as the engines multiply it by the increment.
    ''' </summary>
    Private Sub cmbFanucAx_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFanucAx.SelectedIndexChanged
        Dim i As Short
        Dim sngMUnit As Single
        Dim sngDMUnit As Single
        Dim sngInterval As Single
        Dim shtMagnifier As Short
        Dim shtStart As Short

        If IsInitializing Then Exit Sub
        On Error GoTo cmbFanucAx_ErrorHandler
        CheckSave()
        ' Fields are filled only after machine parameters have been read and an axis is selected.
        If Not gblnMachineParameterRead Or cmbFanucAx.SelectedIndex < 0 Then Exit Sub

        ' The list holds the axis numbers 1, 2, ... and the parameter arrays start at axis 1
        i = cmbFanucAx.SelectedIndex
        ' Each Fanuc model has its own parameter array, indexed by the list position of the chosen
        ' axis. Any other type text leaves every field unchanged.
        Select Case cmbCType.Text
            Case "Fanuc 0/00"
                sngMUnit = F00Par(i).sngMUnit
                sngDMUnit = F00Par(i).sngDMUnit
                sngInterval = F00Par(i).sngInterval
                cmbF00Magnification.Text = CStr(F00Par(i).shtMagnifier)
            Case "Fanuc 0i"
                sngMUnit = F0iPar(i).sngMUnit
                sngDMUnit = F0iPar(i).sngDMUnit
                sngInterval = F0iPar(i).sngInterval
                shtMagnifier = F0iPar(i).shtMagnifier
                shtStart = F0iPar(i).shtStartPointNr
            Case "Fanuc 10/11/12/100/110/120"
                sngMUnit = F10Par(i).sngMUnit
                sngDMUnit = F10Par(i).sngDMUnit
                sngInterval = F10Par(i).sngInterval
                shtMagnifier = F10Par(i).shtMagnifier
                shtStart = F10Par(i).shtStartPointNr
            Case "Fanuc 15"
                sngMUnit = F15Par(i).sngMUnit
                sngDMUnit = F15Par(i).sngDMUnit
                sngInterval = F15Par(i).sngInterval
                shtMagnifier = F15Par(i).shtMagnifier
                shtStart = F15Par(i).shtStartPointNr
            Case "Fanuc 16/18/160/180"
                sngMUnit = F16Par(i).sngMUnit
                sngDMUnit = F16Par(i).sngDMUnit
                sngInterval = F16Par(i).sngInterval
                shtMagnifier = F16Par(i).shtMagnifier
                shtStart = F16Par(i).shtStartPointNr
                chkBothDirection.Checked = F16Par(i).blnBidirection
                ' Only the 16 and 30 families carry bidirectional data. The negative start number
                ' appears only when bidirectional is set, and reference direction index 0 means
                ' positive, 1 negative.
                If F16Par(i).blnBidirection Then txtOffsetFanucNegative.Text = CStr(F16Par(i).shtStartPointNrNegative)
                If F16Par(i).blnRefDirPositive Then cmbRefDir.SelectedIndex = 0 Else cmbRefDir.SelectedIndex = 1
            Case "Fanuc 30/31/32/300/310/320"
                sngMUnit = F30Par(i).sngMUnit
                sngDMUnit = F30Par(i).sngDMUnit
                sngInterval = F30Par(i).sngInterval
                shtMagnifier = F30Par(i).shtMagnifier
                shtStart = F30Par(i).shtStartPointNr
                chkBothDirection.Checked = F30Par(i).blnBidirection
                chkInterpolation.Checked = F30Par(i).blnInterpolation
                If F30Par(i).blnBidirection Then txtOffsetFanucNegative.Text = CStr(F30Par(i).shtStartPointNrNegative)
                If F30Par(i).blnRefDirPositive Then cmbRefDir.SelectedIndex = 0 Else cmbRefDir.SelectedIndex = 1
            Case Else
                Exit Sub
        End Select
        ' Fanuc 0/00 has a fixed parameter area per axis and its magnification in the list above
        If cmbCType.Text <> "Fanuc 0/00" Then
            ' shtStart and shtMagnifier stay 0 for Fanuc 0/00, so its fields are left alone.
            txtOffSetFanuc.Text = CStr(shtStart)
            txtMagFanuc.Text = CStr(shtMagnifier)
        End If
        txtIntervalFanuc.Text = VB6.Format(sngInterval, "0.0#######")
        txtUnitFanuc.Text = VB6.Format(sngMUnit, "0.0#######")
        ' Shows the detection unit as the ratio DMUnit / MUnit, for example 0.0005 / 0.001 = 0.5.
        ' A zero MUnit shows 0 instead of dividing.
        txtDUnitFanuc.Text = VB6.Format(If(sngMUnit = 0, 0, sngDMUnit / sngMUnit), "0.0#######")

cmbFanucAx_ExitHere:
        Exit Sub
cmbFanucAx_ErrorHandler:
        ShowError()
        Resume cmbFanucAx_ExitHere
    End Sub


    Private Sub chkUseParH7_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseParH7.CheckStateChanged
        If IsInitializing Then Exit Sub

    End Sub


    ''' <summary>
    ''' The label text is set before the IsInitializing check, so it changes during initialization
    ''' as well.
    ''' </summary>
    Private Sub cmbCType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal ea As System.EventArgs) Handles cmbCType.SelectedIndexChanged

        _lblItem_17.Text = IniLanguage.GetMessage("Parameter area start")
        If IsInitializing Then Exit Sub
        On Error GoTo cmbCType_ErrorHandler
        CheckSave()

        ' With parameters read, the menu that converts to the current unit is disabled and the
        ' other one enabled.
        If gblnMachineParameterRead Then
            If mSelectmm.Checked Then mTomm.Enabled = False Else mTomm.Enabled = True
            If mSelectInch.Checked Then mToInch.Enabled = False Else mToInch.Enabled = True
        End If

        ' Everything read for the previous type is cleared, and Fanuc parameters stay off until a
        ' new file is read; only then is the new frame shown.
        ClearAllInput()
        ClearH7CompFile()
        ClearH7ParamFile()
        ClearH2CompFile()
        ClearH2ParamFile()
        chkUseParFanuc.Enabled = False
        chkUseParFanuc.CheckState = System.Windows.Forms.CheckState.Unchecked
        EnableDisableControls()
cmbCType_ExitHere:
        Exit Sub
cmbCType_ErrorHandler:
        ' On error 32755 the handler clears txtComp and leaves at once, without showing a message.
        If Err.Number = 32755 Then
            txtComp.Text = String.Empty
            Exit Sub
        Else
            ShowError()
        End If
        Resume cmbCType_ExitHere
    End Sub

    ''' <summary>
    ''' The final state hides all seven controller frames, so EnableDisableControls can show exactly
    ''' one.
    ''' </summary>
    Private Sub HideAll()
        frm8xx.Visible = False
        frm840D.Visible = False
        frmF16C.Visible = False
        frmHHtnc.Visible = False
        frmH200.Visible = False
        frmH700.Visible = True
        frm8xx.Visible = False
        frm840D.Visible = False
        frmF16C.Visible = False
        frmHHtnc.Visible = False
        frmH200.Visible = False
        frmH700.Visible = False
        frmBeckhoff.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the frame of the chosen controller type, fills its axis and table lists and enables
    ''' the menus that apply to it.
    ''' </summary>
    Private Sub EnableDisableControls()
        ' Setting SelectedIndex on a list just cleared moves it from -1 to 0, which raises that
        ' list's selection handler and fills the frame.
        Dim i As Short
        Dim shtAxes As Short

        HideAll()
        Select Case cmbCType.Text
            Case "Siemens 800"
                frm8xx.Visible = True
            Case "Siemens 840D"
                frm840D.Visible = True
            Case "Heidenhain TNC 426/430, iTNC530"
                frmHHtnc.Visible = True
                cmbHHtnc.Items.Clear()
                For i = 1 To 9
                    cmbHHtnc.Items.Add(CStr(i))
                Next
                cmbHHtnc.SelectedIndex = 0
            Case "Heidenhain ND 2xx B"
                frmH200.Visible = True
            Case "Heidenhain ND 7xx"
                frmH700.Visible = True
                cmbH7Axis.Items.Clear()
                cmbH7Axis.Items.Add("X")
                cmbH7Axis.Items.Add("Y")
                cmbH7Axis.Items.Add("Z")
                cmbH7Axis.SelectedIndex = 0
            Case "Beckhoff TwinCAT CNC"
                frmBeckhoff.Visible = True
                If cmbBeckhoffAxis.SelectedIndex < 0 Then cmbBeckhoffAxis.SelectedIndex = 0
            Case Else
                ' Fanuc: one frame for every model, with as many axes as its parameter array
                frmF16C.Visible = True
                Select Case cmbCType.Text
                    Case "Fanuc 0/00"
                        ' The parameter arrays start at 0, so the number of axes is UBound + 1.
                        ' The list shows 1 to that number, and list index i - 1 points at array
                        ' entry i - 1.
                        shtAxes = UBound(F00Par) + 1
                    Case "Fanuc 0i"
                        shtAxes = UBound(F0iPar) + 1
                    Case "Fanuc 10/11/12/100/110/120"
                        shtAxes = UBound(F10Par) + 1
                    Case "Fanuc 15"
                        shtAxes = UBound(F15Par) + 1
                    Case "Fanuc 16/18/160/180"
                        shtAxes = UBound(F16Par) + 1
                    Case Else
                        shtAxes = UBound(F30Par) + 1
                End Select
                cmbFanucAx.Items.Clear()
                For i = 1 To shtAxes
                    cmbFanucAx.Items.Add(CStr(i))
                Next
                cmbFanucAx.SelectedIndex = 0
                ' Fanuc 0/00 takes its magnification from a fixed list, the others as a number
                cmbF00Magnification.Visible = (cmbCType.Text = "Fanuc 0/00")
                ' Fanuc 0/00 shows the magnification list and hides the text box; every other
                ' model does the reverse.
                txtMagFanuc.Visible = Not cmbF00Magnification.Visible
                If cmbF00Magnification.SelectedIndex < 0 Then cmbF00Magnification.SelectedIndex = 0
                chkBacklash.Visible = (cmbCType.Text = "Fanuc 0i")
                chkInterpolation.Visible = (cmbCType.Text = "Fanuc 30/31/32/300/310/320")
                chkBothDirection.Visible = (cmbCType.Text = "Fanuc 16/18/160/180" Or cmbCType.Text = "Fanuc 30/31/32/300/310/320")
                ' The bidirectional box is reset on each type change, then set again per axis by
                ' cmbFanucAx for the 16 and 30 families.
                chkBothDirection.Checked = False
        End Select
        ' Siemens 800 reads no machine parameters; old tables are read for these four types only
        mParameters.Enabled = (cmbCType.Text <> "Siemens 800")
        mnuFileComp.Enabled = (cmbCType.Text = "Siemens 840D" Or cmbCType.Text = "Beckhoff TwinCAT CNC" Or cmbCType.Text = "Heidenhain ND 2xx B" Or cmbCType.Text = "Heidenhain ND 7xx")
        ' The automatic transfer speaks the Heidenhain ND protocol only
        mnuSendAuto.Enabled = (cmbCType.Text = "Heidenhain ND 2xx B" Or cmbCType.Text = "Heidenhain ND 7xx")
        ' Receiving follows the same rule as sending: ND 2xx B and ND 7xx only.
        mnuReceiveAuto.Enabled = mnuSendAuto.Enabled
    End Sub

    ''' <summary>
    ''' A new ND 2xx interval only triggers CheckSave.
    ''' </summary>
    Private Sub cmbH2Interval_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbH2Interval.SelectedIndexChanged
        If IsInitializing Then Exit Sub
        On Error GoTo cmbInterval_ErrorHandler

        CheckSave()

cmbInterval_ExitHere:
        Exit Sub
cmbInterval_ErrorHandler:
        ShowError()
        Resume cmbInterval_ExitHere
    End Sub

    ''' <summary>
    ''' On Error is set before the IsInitializing test. After CheckSave, any ND 7xx compensation
    ''' file read earlier is cleared.
    ''' </summary>
    Private Sub cmbH7Axis_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbH7Axis.SelectedIndexChanged

        On Error GoTo cmbH7Axis_ErrorHandler
        If IsInitializing Then Exit Sub
        CheckSave()
        ClearH7CompFile()

cmbH7Axis_ExitHere:
        Exit Sub

cmbH7Axis_ErrorHandler:
        ShowError()
        Resume cmbH7Axis_ExitHere

    End Sub

    ''' <summary>
    ''' "08" models hold 200 points and take the interval as a value, "07" models 64 points with
    ''' the interval from the list. Files read for the previous model no longer apply.
    ''' </summary>
    Private Sub cmbH2Model_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbH2Model.SelectedIndexChanged
        If IsInitializing Then Exit Sub
        On Error GoTo cmbH2Model_ErrorHandler

        ' The two characters at position 15 of the model text choose the 200-point or 64-point
        ' form, the typed interval box or the interval list.
        If Mid(cmbH2Model.Text, 15, 2) = "08" Then lblPoints200.Text = "(200" Else lblPoints200.Text = "(64"
        txtH2Interval.Visible = (Mid(cmbH2Model.Text, 15, 2) = "08")
        cmbH2Interval.Visible = Not txtH2Interval.Visible
        CheckSave()
        ClearH2ParamFile()
        ClearH2CompFile()
        If gblnMachineParameterRead Then
            If mSelectmm.Checked Then mTomm.Enabled = False Else mTomm.Enabled = True
            If mSelectInch.Checked Then mToInch.Enabled = False Else mToInch.Enabled = True
        End If
        ' The unit menus are set from the old state, and then parameters count as unread until a
        ' new file is read.
        gblnMachineParameterRead = False

cmbH2Model_ExitHere:
        Exit Sub
cmbH2Model_ErrorHandler:
        ShowError()
        Resume cmbH2Model_ExitHere
    End Sub

    ''' <summary>
    ''' As cmbH2Model: "08" models hold 200 points with a typed interval, "07" models 64.
    ''' </summary>
    Private Sub cmbH7Model_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbH7Model.SelectedIndexChanged
        If IsInitializing Then Exit Sub
        On Error GoTo cmbH7Model_ErrorHandler

        ' Same as cmbH2Model, but the two characters are taken at position 13 of the ND 7xx model
        ' text.
        If Mid(cmbH7Model.Text, 13, 2) = "08" Then lblPoints700.Text = "(200" Else lblPoints700.Text = "(64"
        txtH7Interval.Visible = (Mid(cmbH7Model.Text, 13, 2) = "08")
        cmbH7Interval.Visible = Not txtH7Interval.Visible
        CheckSave()
        ClearH7ParamFile()
        ClearH7CompFile()
        If gblnMachineParameterRead Then
            If mSelectmm.Checked Then mTomm.Enabled = False Else mTomm.Enabled = True
            If mSelectInch.Checked Then mToInch.Enabled = False Else mToInch.Enabled = True
        End If
        gblnMachineParameterRead = False

cmbH7Model_ExitHere:
        Exit Sub
cmbH7Model_ErrorHandler:
        ShowError()
        Resume cmbH7Model_ExitHere
    End Sub

    ''' <summary>
    ''' A new ND 7xx interval only triggers CheckSave.
    ''' </summary>
    Private Sub cmbH7Interval_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbH7Interval.SelectedIndexChanged
        If IsInitializing Then Exit Sub
        On Error GoTo cmbInterval_ErrorHandler

        CheckSave()

cmbInterval_ExitHere:
        Exit Sub
cmbInterval_ErrorHandler:
        ShowError()
        Resume cmbInterval_ExitHere
    End Sub

    ''' <summary>
    ''' The first eight characters of the model choose the dialog title; an unrecognized model stops
    ''' with a message before any dialog opens. The chosen directory is saved, and "08" models are
    ''' read with ReadH2CompFileNew, all others with ReadH2CompFile.
    ''' </summary>
    Private Sub cmdH2CompFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdH2CompFile.Click

        Dim FileName As String
        Dim InitDir As String
        Dim success As Boolean

        On Error GoTo cmdH2CompFile_ErrorHandler

        Select Case VB.Left(cmbH2Model.Text, 8)
            Case "ND-221 B"
                CMDialog1.DialogTitle = IniLanguage.GetMessage("Select old Heidenhain ND221B compensation file")
            Case "ND-231 B"
                CMDialog1.DialogTitle = IniLanguage.GetMessage("Select old Heidenhain ND231B compensation file")
            Case "ND-281 B"
                CMDialog1.DialogTitle = IniLanguage.GetMessage("Select old Heidenhain ND281B compensation file")
            Case Else
                MsgBox(IniLanguage.GetMessage("Model not recognized!"), MsgBoxStyle.Critical)
                Exit Sub
        End Select
        CMDialog1.CancelError = True
        CMDialog1.Flags = &H1004
        CMDialog1.DefaultExt = "*.txt"
        CMDialog1.Filter = IniLanguage.GetMessage("Ascii text file") & " (*.txt)|*.txt|" & IniLanguage.GetMessage("All") & " (*.*)|*.*"
        CMDialog1.FileName = ""
        CMDialog1.FilterIndex = 0
        InitDir = getIni("Heidenhain ND 2xx B", "InitDir", "C:\", IniFilename)
        CMDialog1.InitDir = InitDir
        CMDialog1.ShowOpen()

        Dim charPosition As Integer
        Dim buffer As String
        charPosition = CMDialog1.FileName.LastIndexOfAny("\")
        buffer = CMDialog1.FileName.Substring(0, charPosition + 1)
        WriteIni("Heidenhain ND 2xx B", "InitDir", buffer, IniFilename)

        FileName = CMDialog1.FileName
        If Mid(cmbH2Model.Text, 15, 2) = "08" Then
            success = ReadH2CompFileNew(FileName, gblnMachineIsInch)
        Else
            success = ReadH2CompFile(FileName, gblnMachineIsInch)
        End If
        ' On success the unit conversion menus are locked, the units are checked, the interval
        ' lists are rebuilt and the file name is shown. On failure parameters count as unread.
        If success Then
            gblnMachineParameterRead = True
            mTomm.Enabled = False
            mToInch.Enabled = False
            CheckUnit(gblnMachineIsInch, gblnMeasurementIsInch)
            UpdateHNDIntervalList()
            lblH2CompFile.Text = CMDialog1.FileTitle
        Else
            gblnMachineParameterRead = False
        End If

cmdH2CompFile_ExitHere:
        Exit Sub
cmdH2CompFile_ErrorHandler:
        ' A cancelled dialog leaves the H2 table as it was and reports no error.
        If Err.Number = 32755 Then
            ' Returns with no message when the dialog was cancelled.
            Resume cmdH2CompFile_ExitHere
        Else
            ShowError()
        End If
        Resume cmdH2CompFile_ExitHere
    End Sub

#End Region
#Region "Upgrade Support "
    ''' <summary>
    ''' Returns the single shared form and builds a new one when none exists or the last one was
    ''' disposed. m_InitializingDefInstance is True only while that new form is being constructed.
    ''' The setter replaces the shared instance directly.
    ''' </summary>
    Public Shared Property DefInstance() As frmMain
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMain()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMain)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

End Class
