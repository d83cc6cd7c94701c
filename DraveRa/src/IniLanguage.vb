' Translates user-visible text by looking up each original string as a key in the INI file named
' by LangINI. The section is the form's name, "Message" or "Errors". GetCaption walks a form's
' title, its menu tree (only for frmMain) and its nested controls, and passes each caption through
' GetText. A key missing from the file is written back with itself as its value, so the file
' collects entries to translate. When LangINI is empty, text passes through unchanged.
Option Strict Off
Option Explicit On
Module IniLanguage
    ''' <summary>
    ''' Full path of the language INI file; while it is empty, GetText returns its input untouched.
    ''' </summary>
    Public LangINI As String
    Public Function GetError(ByVal ErrorNumber As Integer) As String

        On Error GoTo ErrorHandler

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The ErrorToString text is the fallback. The INI entry replaces it only if that entry is
        ' non-empty and differs from the number. For example, a new entry 53=53 keeps the system
        ' message.
        GetError = ErrorToString(ErrorNumber)
        Dim ErrText As String
        ErrText = GetText(ErrorNumber, "Errors")
        If ErrText <> "" Then
            If ErrText <> CStr(ErrorNumber) Then
                GetError = ErrText
            End If
        End If

ExitFunction:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Function

ErrorHandler:

        ' On any failure, the function returns whatever GetError already holds, and the cursor is
        ' still restored.
        Resume ExitFunction
    End Function
    Sub GetCaption(ByRef frmCurrent As System.Windows.Forms.Form)

        On Error Resume Next

        Dim Element As System.Windows.Forms.MenuItem

        frmCurrent.Text = GetText(frmCurrent.Text, frmCurrent.Name)
        If frmCurrent.Name = "frmMain" Then
            For Each Element In frmCurrent.Menu.MenuItems
                GetMenuCaption(Element, frmCurrent.Name)
            Next
        End If
        GetControlCaption(frmCurrent, frmCurrent.Name)
    End Sub
    Sub GetMenuCaption(ByRef mitCurrent As System.Windows.Forms.MenuItem, ByVal strFormName As String)

        On Error Resume Next

        Dim Element As System.Windows.Forms.MenuItem

        mitCurrent.Text = GetText(mitCurrent.Text, strFormName)
        If mitCurrent.MenuItems.Count > 0 Then
            For Each Element In mitCurrent.MenuItems
                GetMenuCaption(Element, strFormName)
            Next
        End If
    End Sub
    Sub GetControlCaption(ByRef ctlCurrent As System.Windows.Forms.Control, ByVal strFormName As String)

        On Error Resume Next

        Dim Element As System.Windows.Forms.Control
        Dim Tbr As AxMSComctlLib.AxToolbar
        Dim btnElement As MSComctlLib.Button
        Dim Indice As Integer
        Dim Lst As System.Windows.Forms.ListBox

        For Each Element In ctlCurrent.Controls
            If TypeOf Element Is AxMSComctlLib.AxToolbar Then
                Tbr = Element
                For Each btnElement In Tbr.Buttons
                    btnElement.Caption = GetText(btnElement.Caption, strFormName)
                    btnElement.ToolTipText = GetText(btnElement.ToolTipText, strFormName)
                Next
            Else
                If TypeOf Element Is System.Windows.Forms.ListBox Then
                    Lst = Element
                    ' List box items are looked up in the shared "Message" section, not in the
                    ' form's section.
                    For Indice = 0 To Lst.Items.Count - 1
                        Lst.Items.Item(Indice) = GetText(Lst.Items.Item(Indice), "Message")
                    Next
                Else
                    ' txtComp and txtConfig keep their text as entered.
                    If Element.Name <> "txtComp" And Element.Name <> "txtConfig" Then
                        Element.Text = GetText(Element.Text, strFormName)
                    End If
                End If
            End If
            ' Recursion runs for every control, so children of toolbars and list boxes are also
            ' visited.
            GetControlCaption(Element, strFormName)
        Next
    End Sub
    Function GetText(ByVal ctl As String, ByVal ClassName As String) As String

        Dim Ret As Short
        Dim ch As String

        ' Empty text returns an empty result without touching the file.
        If ctl = "" Then Exit Function
        If LangINI = "" Then
            GetText = ctl
            Exit Function
        End If
        ' GetPrivateProfileString returns the number of characters copied into this 255-space
        ' buffer. Left trims the buffer to that length, and longer values are cut.
        ch = Space(255)
        Ret = GetPrivateProfileString(ClassName, ctl, "", ch, Len(ch), LangINI)
        ' Zero means a missing key or an empty value. The key is then stored with itself as its
        ' value.
        If Ret = 0 Then
            Ret = WritePrivateProfileString(ClassName, ctl, ctl, LangINI)
            GetText = ctl
        Else
            GetText = Left(ch, Ret)
        End If
    End Function
    Public Function GetMessage(ByVal MsgText As String) As String

        On Error GoTo ErrorHandler
        GetMessage = GetText(MsgText, "Message")

ExitFunction:
        Exit Function

ErrorHandler:
        Resume ExitFunction


    End Function
End Module
