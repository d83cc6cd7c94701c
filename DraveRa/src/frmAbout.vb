Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmAbout
	Inherits System.Windows.Forms.Form
	
	Const READ_CONTROL As Integer = &H20000
	Const KEY_QUERY_VALUE As Short = &H1s
	Const KEY_SET_VALUE As Short = &H2s
	Const KEY_CREATE_SUB_KEY As Short = &H4s
	Const KEY_ENUMERATE_SUB_KEYS As Short = &H8s
	Const KEY_NOTIFY As Short = &H10s
	Const KEY_CREATE_LINK As Short = &H20s
    ''' <summary>
    ''' 131135 is &amp;H2003F, which is READ_CONTROL plus the six KEY_ flags above (&amp;H3F).
    ''' </summary>
    Const KEY_ALL_ACCESS As Double = 131135
    Const HKEY_LOCAL_MACHINE As Integer = &H80000002
	
	Const ERROR_SUCCESS As Short = 0
	Const REG_SZ As Short = 1 ' Unicode nul terminated string
	Const REG_DWORD As Short = 4 ' 32-bit number
	
	Const gREGKEYSYSINFOLOC As String = "SOFTWARE\Microsoft\Shared Tools Location"
	Const gREGVALSYSINFOLOC As String = "MSINFO"
	Const gREGKEYSYSINFO As String = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
	Const gREGVALSYSINFO As String = "PATH"
	
	
	Private Declare Function RegOpenKeyEx Lib "advapi32"  Alias "RegOpenKeyExA"(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
	
	''' <summary>
	''' lpData is passed as a preallocated string buffer; lpcbData carries its size in and the byte
	''' count written out.
	''' </summary>
	Private Declare Function RegQueryValueEx Lib "advapi32"  Alias "RegQueryValueExA"(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
	
	Private Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As Integer) As Integer
	
    Private Sub cmdSysInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSysInfo.Click

        StartSysInfo()
    End Sub
	
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Me.Close()
    End Sub
	
	
    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim callb As System.Drawing.Image.GetThumbnailImageAbort
        Dim pict As System.Drawing.Image

        'Get language
        IniLanguage.GetCaption(CType(Me, Form))
        CenterForm(CType(Me, Form))
        Me.Text = Me.Text & " " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        ' FileVersion comes from the file's version resource, not the assembly version.
        lblVersion.Text = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion
        lblTitle.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        'Get the logo from file
        callb = AddressOf CalcModule.ThumbnailCallback
        ' The file is named Logo, with no extension, beside the program; FromFile throws when it
        ' is missing or not an image.
        pict = System.Drawing.Image.FromFile(Microsoft.VisualBasic.Compatibility.VB6.Support.GetPath & "/Logo")
        ' Keeps the aspect ratio at the box height; a 400x200 image in the 85-pixel box becomes
        ' 170x85.
        Me.imgLogo.Image = pict.GetThumbnailImage(CInt((pict.Width * Me.imgLogo.Height) / pict.Height), Me.imgLogo.Height, callb, IntPtr.Zero)
        pict.Dispose()

    End Sub
	
    Sub StartSysInfo()
        ' Any runtime error here, including Shell failing on a bad path, ends in the same message
        ' box.
        On Error GoTo SysInfoErr
        Dim tmp As String

        ' A value under the MSINFO key is used as the full executable path; the Shared Tools
        ' Location value is a folder, so the file name is added and checked only in that case.
        If Me.GetKeyValue(HKEY_LOCAL_MACHINE, gREGKEYSYSINFO, gREGVALSYSINFO, tmp) Then
        ElseIf Me.GetKeyValue(HKEY_LOCAL_MACHINE, gREGKEYSYSINFOLOC, gREGVALSYSINFOLOC, tmp) Then
            ' Dir returns an empty string when the file does not exist, which leads to the same
            ' message as a missing key.
            If Dir(tmp & "\MSINFO32.EXE") <> "" Then
                tmp = tmp & "\MSINFO32.EXE"
            Else
                GoTo SysInfoErr
            End If
        Else
            GoTo SysInfoErr
        End If

        Shell(tmp, AppWinStyle.NormalFocus)

        Exit Sub
SysInfoErr:
        MsgBox(IniLanguage.GetMessage("System Information Is Unavailable At This Time"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' Returns True with KeyVal set for REG_SZ and REG_DWORD values, True with KeyVal untouched for
    ''' other types, and False with KeyVal empty on any failure.
    ''' </summary>
    Function GetKeyValue(ByRef KeyRoot As Integer, ByRef KeyName As String, ByRef SubKeyRef As String, ByRef KeyVal As String) As Boolean
        Dim i As Integer
        ' Loop Counter
        Dim rc As Integer
        ' Return Code
        Dim hKey As Integer
        ' Handle To An Open Registry Key
        Dim KeyValType As Integer
        ' Data Type Of A Registry Key
        Dim tmpVal As String
        ' Tempory Storage For A Registry Key Value
        Dim KeyValSize As Integer
        ' Size Of Registry Key Variable
        ' Retrieve The Entry From The Registry Open Registry Key
        rc = RegOpenKeyEx(KeyRoot, KeyName, 0, KEY_QUERY_VALUE, hKey)
        ' Open The KeyName
        If (rc <> ERROR_SUCCESS) Then GoTo GetKeyError
        ' Handle Error...
        tmpVal = New String(ChrW(0), 1024)
        ' Allocate Variable Space
        KeyValSize = 1024
        ' Mark Variable Size
        ' Get/Create Key Value
        rc = RegQueryValueEx(hKey, SubKeyRef, 0, KeyValType, tmpVal, KeyValSize)
        ' Get/Create Key Value
        If (rc <> ERROR_SUCCESS) Then GoTo GetKeyError
        ' Handle Errors
        If (Asc(Mid(tmpVal, KeyValSize, 1)) = 0) Then
            ' Win95 Adds Null Terminated String...
            tmpVal = VB.Left(tmpVal, KeyValSize - 1)
            ' Null Found, Extract From String
        Else
            ' WinNT Does NOT Null Terminate String...
            tmpVal = VB.Left(tmpVal, KeyValSize)
            ' Null Not Found, Extract String Only
        End If
        ' Determine Key Value Type For Conversion
        Select Case KeyValType
            ' Search Data Types...
            Case REG_SZ
                ' String Registry Key Data Type
                KeyVal = tmpVal
                ' Copy String Value
            Case REG_DWORD
                ' Double Word Registry Key Data Type
                For i = Len(tmpVal) To 1 Step -1
                    ' Convert Each Bit
                    KeyVal = KeyVal & VB.Right("0" & Hex(Asc(Mid(tmpVal, i, 1))), 2)
                    ' Build Value Char. By Char.
                Next
                ' The bytes were read last to first because a DWORD is stored low byte first; the
                ' "&h" prefix makes the hex text parse as a number.
                KeyVal = VB6.Format("&h" + KeyVal)
                ' Convert Double Word To String
        End Select
        'Close registry key
        GetKeyValue = True
        ' Return Success
        rc = RegCloseKey(hKey)
        ' Close Registry Key
        Exit Function
        ' Exit
GetKeyError:
        ' Cleanup After An Error Has Occured...
        KeyVal = ""
        ' Set Return Val To Empty String
        GetKeyValue = False
        ' Return Failure
        rc = RegCloseKey(hKey)
        ' Close Registry Key
    End Function

#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmAbout
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmAbout
		Get
			' A disposed default form is replaced, so the dialog can be shown again after it has
			' been closed.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmAbout
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
    Public Sub New()
        MyBase.New()
        ' The first instance becomes the default only when DefInstance creates it or this form is
        ' the entry point's type; errors reading the entry point are ignored.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
End Class
