' Sets up the main form's startup and teardown. Main runs the application with the project's
' default frmMain instance. The constructor stores the first frmMain built as a shared default
' instance, either when the initializing flag is set or when the assembly's entry point is
' declared on this form type. It then runs designer initialization. Dispose releases the designer
' components before the base form is disposed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public MainMenu1 As System.Windows.Forms.MainMenu
    Dim IsInitializing As Boolean

    Private Shared m_vb6FormDefInstance As frmMain
    Private Shared m_InitializingDefInstance As Boolean

    Private mStartPos As Double ' Start position for measurement
    Private mEndPos As Double   ' End position for measurement
    Private refPointChanged As Boolean ' True if reference point is changed
    Dim mblnOldCompFileLoaded As Boolean
    Dim mintMeasExpStart As Short
    Dim mintMeasExpEnd As Short
    Dim mblnDirty As Boolean
    Dim mstrRegInfoKeyName As String
    Dim mstrDateKeyName As String
    Dim mstrLanguage As String
    Dim mobjHelp As HelpClass
    Dim BeckhoffOldCompensation As BeckhoffModule.BeckhoffOldCompRead
    ' Old compensation data reading class
    Dim S840DOldCompensation As Siemens840.S840DOldCompRead
    Dim mblnSetBack As Boolean

    Dim msngModuloLength840DKeep As Single      ' Modulo length keeper of 840D
    Dim msngModuloLengthBeckhoffKeep As Single  ' Modulo length keeper of 840DBeckhoff

    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    <System.STAThread()> _
    Public Shared Sub Main()
        ' Application.Run shows this form and processes its message loop, returning only once the
        ' form closes.
        System.Windows.Forms.Application.Run(My.Forms.frmMain)
    End Sub

    Public Sub New()
        MyBase.New()
        ' Only the first instance constructed can become the shared default; later instances leave
        ' it unchanged.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    ' Any exception from this entry-point lookup is caught and ignored, which
                    ' leaves the default instance unset.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        ' IsInitializing is True only while InitializeComponent runs.
        IsInitializing = True
        InitializeComponent()
        IsInitializing = False
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on explicit disposal, while base disposal runs in either
        ' case.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
