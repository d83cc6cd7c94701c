Option Strict Off
Option Explicit On
Imports System.Linq

' Answers the windows that open while a test waits in the program, as a user would: the test's
' own handler first (True when it answered), then a message box is noted and takes the next
' "Yes"/"No" of the queue, a file dialog the next file name ("Cancel" or none left cancels it);
' anything else is closed, which cancels it. Each answer is posted, so that a tick never waits in a window that it opens.
Friend Class Answerer
    Implements IDisposable

    ''' <summary>The texts of the message boxes shown.</summary>
    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly mqAnswers As New Queue(Of String)
    Private ReadOnly mHandler As Func(Of Form, Boolean)
    Private WithEvents mtmrTick As New Timer With {.Interval = 100}

    Public Sub New(Optional ByVal handler As Func(Of Form, Boolean) = Nothing)
        mHandler = handler
        mtmrTick.Start()
    End Sub

    Public Sub Add(ByVal ParamArray strAnswers() As String)
        For Each strAnswer As String In strAnswers
            mqAnswers.Enqueue(strAnswer)
        Next
    End Sub

    ''' <summary>The next answer, "Cancel" when none is left.</summary>
    Public Function NextAnswer() As String
        If mqAnswers.Count = 0 Then Return "Cancel"
        Return mqAnswers.Dequeue()
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrTick.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If frm.Visible AndAlso Not TypeOf frm Is frmMain Then frm.BeginInvoke(New Action(Of Form)(AddressOf Answer), frm)
        Next
    End Sub

    Private Sub Answer(ByVal frm As Form)
        Dim blnQuestion As Boolean = mqAnswers.Count > 0 AndAlso (mqAnswers.Peek() = "Yes" Or mqAnswers.Peek() = "No")
        Dim cboName As ComboBox = FileNameBox(frm)
        If Not frm.Visible OrElse (mHandler IsNot Nothing AndAlso mHandler(frm)) Then
        ElseIf frm.GetType().Name = "MessageBoxForm" Then
            Shown.Add(MessageText(frm))
            If blnQuestion Then frm.DialogResult = [Enum].Parse(GetType(DialogResult), mqAnswers.Dequeue()) Else frm.Close()
        ElseIf cboName IsNot Nothing AndAlso Not blnQuestion Then
            cboName.Text = NextAnswer()
            If cboName.Text = "Cancel" Then frm.Close() Else frm.AcceptButton.PerformClick()
        Else
            frm.Close()
        End If
    End Sub

    ' Mono's file dialog: its file name box is its only editable combo box.
    Private Function FileNameBox(ByVal ctlParent As Control) As ComboBox
        For Each ctl As Control In ctlParent.Controls
            If TypeOf ctl Is ComboBox AndAlso CType(ctl, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then Return ctl
            If FileNameBox(ctl) IsNot Nothing Then Return FileNameBox(ctl)
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        mtmrTick.Dispose()
    End Sub
End Class
