Option Explicit On
Option Strict On


Imports Microsoft.Win32

'The help file is the .pdf in the same directory with the same basename as the .exe
Public Class HelpClass

    Inherits System.Windows.Forms.HelpProvider

    ''' <summary>
    ''' The path comes from the executing assembly. If this class is built into a DLL, the DLL's
    ''' name and folder are used.
    ''' </summary>
    Sub New()
        Dim str As String
        Dim Path, Fname As String
        str = System.Reflection.Assembly.GetExecutingAssembly().Location
        Path = System.IO.Path.GetDirectoryName(str)
        Fname = System.IO.Path.GetFileNameWithoutExtension(str)
        Me.HelpNamespace = Path + "\" + Fname + ".pdf"
    End Sub

#Region "Overrides"
    Public Overloads Overrides Function CreateObjRef(ByVal requestedType As Type) As System.Runtime.Remoting.ObjRef
        Return MyBase.CreateObjRef(requestedType)
    End Function
#End Region

    Public Overloads Function ShowHelp(ByRef oParent As Control) As Boolean
        Dim lErrNum As Long
        Dim bRtn As Boolean

        Try
            Dim FileSuffix As String

            ' Only the last three characters are compared, case-insensitively.
            FileSuffix = LCase(Microsoft.VisualBasic.Right(Me.HelpNamespace, 3))
            If FileSuffix = "chm" Then
                Help.ShowHelp(oParent, Me.HelpNamespace, MyBase.GetHelpKeyword(oParent))
                bRtn = (lErrNum = 0)
            ElseIf FileSuffix = "pdf" Then
                bRtn = ShowPDF(Me.HelpNamespace, MyBase.GetHelpKeyword(oParent))
            Else
                ' Any other suffix returns False after the message.
                MsgBox("Unsupported help file: " & Me.HelpNamespace, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox("Error in ShowHelp (HelpClass)" & ex.Message)
        End Try
        Return bRtn
    End Function

    ''' <summary>
    ''' Returns True only after a jump to a named destination succeeds. With no key it returns False
    ''' even when the document opened.
    ''' </summary>
    Public Function ShowPDF(ByVal strPDFfile As String, Optional ByVal strKey As String = "") As Boolean
        Dim procID As Long
        Dim strCmd, strFile As String
        Dim i As Long
        Dim bExecResult As Boolean

        Try
            ' Find acrobat
            strCmd = AcrobatViewer()
            If strCmd = "" Then Exit Function

            ' Start the viewer
            procID = Shell(strCmd, AppWinStyle.NormalFocus)
            If procID = 0 Then Exit Function

            ' We were successful, lets start talking to acrobat via dde
            Dim DDEClass As New DDEClass("acroview", "control")

            ' Open the .pdf
            With DDEClass
                ' Quotes are needed for filenames that contain spaces
                Dim q As String = Chr(34)

                strCmd = "[DocOpen(" & q & strPDFfile & q & _
                            ")]"
                ' Tried up to 10 times after the viewer started just before is idle, because it may
                ' not yet accept DDE commands.
                Try
                    Process.GetProcessById(CInt(procID)).WaitForInputIdle(10000)
                Catch exArg As ArgumentException
                Catch exOp As InvalidOperationException
                End Try
                Do
                    If .Execute(strCmd) Then
                        ' If there is no key to jump to, then we are done!
                        If strKey = "" Then Exit Do

                        ' Turns out that the acrobat reader plugin needs a specific Acrobat user interface function 
                        ' to handle a named destination (specified in the .pdf) aka "pdfmark".
                        strCmd = "[DocGoToNameDest(" & q & strPDFfile & q & _
                                    "," & q & strKey & q & ")]"
                        If .Execute(strCmd) Then bExecResult = True
                        Exit Do
                    End If

                    i = i + 1
                Loop While i < 10
                .Dispose()
            End With
        Catch ex As Exception
            MsgBox("Error in ShowPDF (HelpClass): " & ex.Message)
        End Try
        Return bExecResult
    End Function

    ''' <summary>
    ''' Full Acrobat is preferred over Reader. The App Paths "Path" value is a folder, so the
    ''' executable name is appended. Returns "" after the message when neither is registered.
    ''' </summary>
    Private Function AcrobatViewer() As String
        Dim strPath As String

        ' Check for complete Acrobat first
        ' Then Acrobat reader
        strPath = RegGetLocalString("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\Acrobat.exe", "Path")
        If strPath <> "" Then
            strPath = strPath & "\Acrobat.exe"
        Else
            strPath = RegGetLocalString("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe", "Path")
            If strPath <> "" Then
                strPath = strPath & "\AcroRd32.exe"
            Else
                MsgBox("Cannot find program to read pdf files.  Please Install Acrobat or Acrobat reader first!")
            End If
        End If
        AcrobatViewer = strPath
    End Function

    Private Function RegGetLocalString(ByVal strSubkey As String, _
                                        ByVal strValname As String) As String
        Dim ms As Microsoft.Win32.RegistryKey
        Dim objVal As Object
        Dim s As String

        ' Get a read-only reference.
        ms = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strSubkey, False)

        If Not IsNothing(ms) Then
            ' Get the value.
            objVal = ms.GetValue(strValname)
            If Not IsNothing(objVal) Then
                s = CType(objVal, String)
            End If

            ' Close the reference.
            ms.Close()
        End If

        Return s
    End Function

End Class
