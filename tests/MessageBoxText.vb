Option Strict Off
Option Explicit On

Friend Module MessageBoxText
    ' The text of a message box form: Mono keeps it in a private field of the form.
    Friend Function MessageText(ByVal frmBox As Form) As String
        For Each fld As Reflection.FieldInfo In frmBox.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If fld.FieldType Is GetType(String) AndAlso CStr(fld.GetValue(frmBox)) <> frmBox.Text Then Return CStr(fld.GetValue(frmBox))
        Next
        Return frmBox.Text
    End Function
End Module
