' Stand-in for the Microsoft Common Dialog ActiveX control (AxMSComDlg.AxCommonDialog and the
' MSComDlgLib constants), which cannot be had here. A plain component on the Windows Forms
' Open/Save dialogs, with the members the program calls.
Imports System.ComponentModel

Namespace MSComDlgLib
    Public Enum FileOpenConstants
        cdlOFNOverwritePrompt = &H2
        cdlOFNHideReadOnly = &H4
        cdlOFNFileMustExist = &H1000
    End Enum

    Public Enum ActionConstants
        cdlActionOpen = 1
        cdlActionSave = 2
    End Enum
End Namespace

Namespace AxMSComDlg
    Public Class AxCommonDialog
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>The VB error number that a cancelled dialog raises when CancelError is True.</summary>
        Public Const CancelErrorNumber As Integer = 32755

        Public Property OcxState As AxHost.State
        Public Property DialogTitle As String = ""
        Public Property FileName As String = ""
        Public Property FileTitle As String = ""
        Public Property Filter As String = ""
        Public Property FilterIndex As Short
        Public Property DefaultExt As String = ""
        Public Property InitDir As String = ""
        Public Property Flags As Integer
        Public Property CancelError As Boolean

        Public Sub New()
            Visible = False
        End Sub

        ''' <summary>Setting 1 shows the Open dialog, 2 the Save dialog.</summary>
        Public WriteOnly Property Action As Short
            Set(ByVal value As Short)
                If value = MSComDlgLib.ActionConstants.cdlActionOpen Then ShowOpen()
                If value = MSComDlgLib.ActionConstants.cdlActionSave Then ShowSave()
            End Set
        End Property

        Public Sub ShowOpen()
            Using dlg As New OpenFileDialog
                dlg.CheckFileExists = (Flags And MSComDlgLib.FileOpenConstants.cdlOFNFileMustExist) <> 0
                Show(dlg)
            End Using
        End Sub

        Public Sub ShowSave()
            Using dlg As New SaveFileDialog
                dlg.OverwritePrompt = (Flags And MSComDlgLib.FileOpenConstants.cdlOFNOverwritePrompt) <> 0
                Show(dlg)
            End Using
        End Sub

        Private Sub Show(ByVal dlg As FileDialog)
            dlg.Title = DialogTitle
            dlg.Filter = Filter.TrimEnd("|"c) ' the Common Dialog control took a filter ending in "|"
            dlg.FilterIndex = Math.Max(1, CInt(FilterIndex))
            dlg.DefaultExt = DefaultExt.TrimStart("*"c, "."c)
            dlg.FileName = FileName
            ' As the Windows dialog: the start folder, else the file name's folder, else the current one
            Dim folder As String = InitDir
            If (folder = "" OrElse Not IO.Directory.Exists(folder)) AndAlso FileName <> "" Then folder = IO.Path.GetDirectoryName(IO.Path.GetFullPath(FileName))
            dlg.InitialDirectory = If(IO.Directory.Exists(folder), folder, Environment.CurrentDirectory).Replace("\"c, IO.Path.DirectorySeparatorChar)
            If dlg.ShowDialog() = DialogResult.OK Then
                ' In Windows form: the program cuts the folder at the last "\" (MONO_IOMAP=all opens it).
                FileName = dlg.FileName.Replace("/"c, "\"c)
                FileTitle = IO.Path.GetFileName(dlg.FileName)
            ElseIf CancelError Then
                Err.Raise(CancelErrorNumber, "CommonDialog", "Cancel was selected.", "cmdlg98.chm", CancelErrorNumber)
            Else
                FileName = ""
                FileTitle = ""
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
