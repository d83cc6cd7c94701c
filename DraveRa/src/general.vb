' Shared helpers for the rest of the program: Win32 declarations, a license-file check, INI
' reading and writing, serial-port settings and small window and path utilities. GetLicense reads
' and checks the license file, sets the shared Demo flag and ends the program when no valid
' license text results. GetRSSettings and WriteRSSettings move the serial settings between
' module-level variables and an INI section through getIni and WriteIni, which wrap the Unicode
' private-profile APIs. Errors from getIni are reported by ShowError, which reads the current Err
' state, so it must be called before that state is cleared.
Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility

Module GENERAL

    ''' <summary>
    ''' The plain profile calls bind the ANSI (A) entry points, while the private-profile string
    ''' calls are declared Unicode and bind the W entry points, so INI file text is passed as
    ''' UTF-16.
    ''' </summary>
    Declare Function GetProfileInt Lib "kernel32" Alias "GetProfileIntA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal nDefault As Integer) As Integer
    Declare Function GetProfileString Lib "kernel32" Alias "GetProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer) As Integer
    Declare Function WriteProfileString Lib "kernel32" Alias "WriteProfileStringA" (ByVal lpszSection As String, ByVal lpszKeyName As String, ByVal lpszString As String) As Integer
    Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
    Declare Unicode Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Declare Unicode Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Declare Function IsIconic Lib "user32" (ByVal hwnd As Integer) As Integer
    Declare Function ShowWindow Lib "user32" (ByVal hwnd As Integer, ByVal nCmdShow As Integer) As Integer
    Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Declare Function GetTickCount Lib "kernel32" () As Integer
    Declare Function SetActiveWindow Lib "user32" (ByVal hwnd As Integer) As Integer
    Declare Function WinHelp Lib "user32" Alias "WinHelpA" (ByVal hwnd As Integer, ByVal lpHelpFile As String, ByVal wCommand As Integer, ByVal dwData As Integer) As Integer
    Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Enum AutoTransType
        RecXComp
        RecYComp
        RecZComp
        RecParam
        SendXComp
        SendYComp
        SendZComp
        SendParam
        SendUnknown
    End Enum

    Public CancelIT, Demo, CancelAutoSend As Boolean

    Public Const INF As Double = 3.0E+38
    ' Acknowledge and negative acknowledge of the ND transfer protocol
    Public Const ACK As String = Chr(6)
    Public Const NACK As String = Chr(21)

    ''' <summary>
    ''' Returns the licensee text from the license file, or ends the application after a message if
    ''' the file is missing, does not check out or has an expired demo date.
    ''' </summary>
    Function GetLicense(ByVal Filename As String) As String
        Dim RegStr As String
        Dim RegInStr As String
        Dim Lenge, LeftCh, RightCh As Short
        Dim RegDate As Date
        Dim TempFileNumber As Short

        If Dir(Filename) <> "" Then
            Lenge = FileLen(Filename)

            TempFileNumber = FreeFile()
            FileOpen(TempFileNumber, Filename, OpenMode.Binary)
            RegInStr = InputString(TempFileNumber, Lenge)
            FileClose(TempFileNumber)

            Dim i As Short
            ' Characters are paired from both ends, first with last and second with
            ' second-to-last. Both are passed through Swapbits, with bit positions taken from the
            ' previously decoded value on that side, then offset by -5 and +5. The pair must agree
            ' or the whole license is rejected.
            For i = 1 To Lenge / 2
                LeftCh = Swapbits(Asc(Mid(RegInStr, i, 1)), LeftCh Mod 8, LeftCh Mod 5) - 5
                RightCh = Swapbits(Asc(Mid(RegInStr, Lenge - i + 1, 1)), RightCh Mod 7, RightCh Mod 4) + 5

                If LeftCh = RightCh Then
                    RegStr = RegStr & Chr(LeftCh)
                Else
                    RegStr = ""
                    Exit For
                End If
            Next

            ' The decoded text starts with an 8-character field and the licensee text begins at
            ' position 17. A numeric first field is read as a yyyymmdd expiry date and marks a
            ' demo license; a non-numeric one (Val gives 0) means a full license.
            If RegStr <> "" Then
                RegInStr = Left(RegStr, 8)
                If Val(RegInStr) > 0 Then
                    ' For example, a field of 20301231 gives DateSerial(2030, 12, 31); once Now
                    ' passes that date the license is rejected.
                    If Now > DateSerial(Val(Left(RegInStr, 4)), Val(Mid(RegInStr, 5, 2)), Val(Mid(RegInStr, 7, 2))) Then
                        RegStr = ""
                    Else
                        RegDate = DateSerial(Val(Left(RegInStr, 4)), Val(Mid(RegInStr, 5, 2)), Val(Mid(RegInStr, 7, 2)))
                        RegStr = Mid(RegStr, 17) & " - " & IniLanguage.GetMessage("demo") & " " & VB6.Format(RegDate, "Short Date")
                        Demo = True
                    End If

                    Dim fileDT As Date
                    fileDT = FileDateTime(Filename)
                    ' A modification time later than now rejects the license. Otherwise the first
                    ' byte is read and written back unchanged, which only stamps the file with the
                    ' current time, so a later run with an earlier clock fails this test.
                    If fileDT > Now Then
                        RegStr = ""
                    Else
                        TempFileNumber = FreeFile()
                        FileOpen(TempFileNumber, Filename, OpenMode.Binary)
                        RegInStr = InputString(TempFileNumber, 1)
                        FilePut(TempFileNumber, RegInStr, 1)
                        FileClose(TempFileNumber)
                    End If

                Else
                    RegStr = Mid(RegStr, 17)
                End If
            Else
                RegStr = ""
            End If
        End If

        If RegStr = "" Then
            MsgBox(IniLanguage.GetMessage("Evaluation time of the program has exceeded. The application will terminate."), MsgBoxStyle.Information)
            End
        End If
        Return RegStr

    End Function

    ''' <summary>
    ''' Returns ch with bits b1 and b2 exchanged. Since (ch And x2) is either 0 or x2, each term
    ''' moves one bit to the other position. Example: ch=5 (101b), b1=0, b2=1 gives 4 Or 0 Or 2 = 6
    ''' (110b). When b1 equals b2 the value is unchanged.
    ''' </summary>
    Function Swapbits(ByVal ch As Short, ByVal b1 As Short, ByVal b2 As Short) As Short
        Dim x1, x2 As Short

        x1 = 2 ^ b1
        x2 = 2 ^ b2

        Swapbits = ch And 255 - x1 And 255 - x2 Or x1 * (ch And x2) / x2 Or x2 * (ch And x1) / x1
    End Function

    ''' <summary>
    ''' Finds a top-level window by its exact title and, if one exists, passes SWswitc to ShowWindow
    ''' as the show command; nothing happens when no window has that title.
    ''' </summary>
    Sub ApplicationShow(ByRef TitleName As String, ByRef SWswitc As Short)
        Dim hWnd, s As Integer
        hWnd = FindWindow(vbNullString, TitleName)
        If hWnd Then
            s = ShowWindow(hWnd, SWswitc)
        End If
    End Sub

    ''' <summary>
    ''' Starts exeName with a normal focused window when no window has the given title; otherwise it
    ''' restores the window if minimized, or just activates it.
    ''' </summary>
    Sub ApplicationStart(ByRef TitleName As String, ByRef exeName As String)
        Dim hWnd, s As Integer
        hWnd = FindWindow(vbNullString, TitleName)
        If hWnd = 0 Then
            s = Shell(exeName, 1)
            System.Windows.Forms.Application.DoEvents()
        Else
            s = IsIconic(hWnd)
            If s Then
                s = ShowWindow(hWnd, 1)      ' Restore the program.
            Else
                s = SetActiveWindow(hWnd)    ' Set focus.
            End If
        End If
    End Sub

    ''' <summary>
    ''' Centers the form on the primary screen. Only the location is applied, so the zero width and
    ''' height are ignored.
    ''' </summary>
    Public Sub CenterForm(ByRef x As Form)
        x.SetBounds(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) / 2 - VB6.PixelsToTwipsX(x.Width) / 2), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) / 2 - VB6.PixelsToTwipsY(x.Height) / 2), 0, 0, BoundsSpecified.Location)
    End Sub

    ''' <summary>
    ''' Reads one INI value into a 255-character buffer, so longer values are cut. The API copies
    ''' the default when the key is missing. An empty result (res 0) leaves the return value
    ''' Nothing.
    ''' </summary>
    Function getIni(ByRef Section As String, ByRef Key As String, ByVal Default_Renamed As String, ByRef Filename As String) As String
        On Error GoTo L1
        Dim temp As String
        temp = New String(vbNullChar, 255)
        Dim res As Short
        res = GetPrivateProfileString(Section, Key, Default_Renamed, temp, Len(temp), Filename)
        If res Then getIni = Left(temp, res)
L0:
        Exit Function
L1:
        ShowError()
        Resume L0
    End Function

    Sub GetRSSettings(ByVal SectionName As String)

        Dim tmpKey As String

        ' These two controller sections use a fixed 7 data bits, 2 stop bits, even parity and flow
        ' setting 1; only baud rate and port come from the INI file.
        If SectionName = "Heidenhain ND 2xx B" Or SectionName = "Heidenhain ND 7xx" Then
            tmpKey = "Baudrate"
            cBaud = getIni(SectionName, tmpKey, "9600", IniFilename)
            tmpKey = "Port"
            cPort = Val(getIni(SectionName, tmpKey, "1", IniFilename))
            cDataBit = "7"
            cStopBit = "2"
            cParity = "E"
            cFlow = 1
        Else
            tmpKey = "Baudrate"
            ' Other sections read every setting, with 4800 baud, 7 data bits, 2 stop bits, parity
            ' "S", flow 1 and port 1 as defaults.
            cBaud = getIni(SectionName, tmpKey, "4800", IniFilename)
            tmpKey = "Databits"
            cDataBit = getIni(SectionName, tmpKey, "7", IniFilename)
            tmpKey = "Stopbits"
            cStopBit = getIni(SectionName, tmpKey, "2", IniFilename)
            tmpKey = "Parity"
            cParity = getIni(SectionName, tmpKey, "S", IniFilename)
            tmpKey = "Flow"
            cFlow = Val(getIni(SectionName, tmpKey, "1", IniFilename))
            tmpKey = "Port"
            cPort = Val(getIni(SectionName, tmpKey, "1", IniFilename))
        End If
    End Sub

    Sub WriteRSSettings(ByVal SectionName As String)
        Dim res As Short
        Dim tmpKey, tmpOutString As String

        ' Mirrors GetRSSettings: for the two fixed-format sections only baud rate and port are
        ' stored, since the frame settings are not read back for them.
        If SectionName = "Heidenhain ND 2xx B" Or SectionName = "Heidenhain ND 7xx" Then
            tmpKey = "Baudrate"
            res = WriteIni(SectionName, tmpKey, cBaud, IniFilename)
            tmpKey = "Port"
            tmpOutString = cPort
            res = Val(WriteIni(SectionName, tmpKey, tmpOutString, IniFilename))
        Else
            tmpKey = "Baudrate"
            res = WriteIni(SectionName, tmpKey, cBaud, IniFilename)
            tmpKey = "Databits"
            res = WriteIni(SectionName, tmpKey, cDataBit, IniFilename)
            tmpKey = "Stopbits"
            res = WriteIni(SectionName, tmpKey, cStopBit, IniFilename)
            tmpKey = "Parity"
            res = WriteIni(SectionName, tmpKey, cParity, IniFilename)
            tmpKey = "Flow"
            tmpOutString = cFlow
            res = Val(WriteIni(SectionName, tmpKey, tmpOutString, IniFilename))
            tmpKey = "Port"
            tmpOutString = cPort
            res = Val(WriteIni(SectionName, tmpKey, tmpOutString, IniFilename))
        End If

    End Sub

    ''' <summary>
    ''' Busy-waits until more than PauseTime milliseconds have passed, measured with GetTickCount. A
    ''' nonzero dEvents processes pending window messages on each pass so the UI keeps responding.
    ''' </summary>
    Sub PauseTick(ByRef PauseTime As Integer, ByRef dEvents As Short)
        Dim Time As Integer
        Time = GetTickCount()
        Do
            If dEvents Then System.Windows.Forms.Application.DoEvents()
        Loop While Math.Abs(GetTickCount() - Time) <= PauseTime
    End Sub

    Sub ShowError()
        Dim ErrorMessage As String
        Dim ErrorCode As Integer

        ErrorCode = Err.Number
        ' Error 6 gets its own "Too many points" text; every other code is looked up as a message
        ' through IniLanguage.GetError and shown together with its number.
        If ErrorCode = 6 Then
            ErrorMessage = IniLanguage.GetMessage("The following Error occurred") & ":6" & vbCrLf & vbCrLf
            ErrorMessage = ErrorMessage & IniLanguage.GetMessage("Too many points") & vbCrLf
        Else
            ErrorMessage = IniLanguage.GetMessage("The following Error occurred") & ":" & vbCrLf & vbCrLf
            ErrorMessage = ErrorMessage & IniLanguage.GetError(ErrorCode) & vbCrLf
            ErrorMessage = ErrorMessage & IniLanguage.GetMessage("Number") & ": " & ErrorCode & vbCrLf
        End If
        Beep()
        MsgBox(ErrorMessage)
    End Sub

    ''' <summary>
    ''' Returns -1 (True) when the API reports success and 0 otherwise.
    ''' </summary>
    Function WriteIni(ByRef Section As String, ByRef Key As String, ByRef outstring As String, ByRef Filename As String) As Short
        If WritePrivateProfileString(Section, Key, outstring, Filename) Then WriteIni = -1 Else WriteIni = 0
    End Function

    ''' <summary>
    ''' Returns the text up to and including the last backslash, e.g. "C:\a\b.ini" gives "C:\a\".
    ''' With no backslash the loop ends at 0 and the result is Nothing.
    ''' </summary>
    Function GetPath(ByVal WholeString As String) As String
        Dim i As Short

        For i = Len(WholeString) To 1 Step -1
            If Mid(WholeString, i, 1) = "\" Then Exit For
        Next
        If i > 0 Then GetPath = Left(WholeString, i)
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash, e.g. "C:\a\b.ini" gives "b.ini". With no
    ''' backslash i ends at 0, so the whole string is returned.
    ''' </summary>
    Function GetFilename(ByVal WholeString As String) As String
        Dim i As Short

        For i = Len(WholeString) To 1 Step -1
            If Mid(WholeString, i, 1) = "\" Then Exit For
        Next
        GetFilename = Mid(WholeString, i + 1)
    End Function
End Module
