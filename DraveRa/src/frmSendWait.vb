''' <summary>
''' Wait dialog that applies translated captions on Load and resets the shared CancelAutoSend flag
''' to False; its Cancel button sets that flag to True for other code to read.
''' </summary>
Public Class frmSendWait
    Inherits System.Windows.Forms.Form


    Private Sub frmSendWait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        IniLanguage.GetCaption(Me)

        CancelAutoSend = False

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        CancelAutoSend = True

    End Sub
End Class
