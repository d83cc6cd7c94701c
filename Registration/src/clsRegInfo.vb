Imports Microsoft.Win32
Imports System.Globalization
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Registration and trial data of the program, kept in the registry under
''' HKEY_CURRENT_USER\keyName (keyName exactly as the caller gives it).
''' The vendor's registration key scheme is not part of this project and no key is ever made, so
''' IsCompatible refuses every key: the program stays a trial copy.
''' </summary>
Public Class clsRegInfo

    Public Property UserName As String
    Public Property CompanyName As String
    Public Property DriveSerial As Integer
    ''' <summary>Bit mask of the licensed controller types, 1 to 4095.</summary>
    Public Property LicenseOption As Integer
    Public Property InstallDate As Date
    ''' <summary>"false" once the evaluation time has run out.</summary>
    Public Property Valid As String
    Public Property RegKeyValue As String
    Public Property RegKeyName As String
    Public Property AppName As String
    Public Property RegEmail As String
    Public Property LicenseOptionString As String
    Public Property StreetAddress As String
    Public Property City As String
    Public Property State As String
    Public Property ZipCode As String
    Public Property Country As String
    Public Property Telephone As String
    Public Property Fax As String
    Public Property Email As String
    Public Property VatId As String
    Public Property Dealer As String

    Private Const DateFormat As String = "yyyy-MM-dd"

    ''' <summary>
    ''' The serial number of the drive the program runs from, found the same way as frmRegKey
    ''' finds it (the drive of the first two characters of the program's path).
    ''' </summary>
    Public Shared Function GetHardDriveSerial() As Integer
        Dim objFileSystem As Scripting.FileSystemObject
        objFileSystem = CreateObject("Scripting.FileSystemObject")
        Return objFileSystem.GetDrive(objFileSystem.GetDriveName(objFileSystem.GetAbsolutePathName(Strings.Left(GetPath, 2)))).SerialNumber
    End Function

    ''' <summary>
    ''' Loads UserName, CompanyName, RegKeyValue and LicenseOption. With nothing stored the copy
    ''' is unregistered: UserName is "Demo". False if the registry cannot be read.
    ''' </summary>
    Public Function ReadRegInfoRegistry(ByVal keyName As String) As Boolean
        Try
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(keyName)
            If key Is Nothing Then
                UserName = "Demo"
                Return True
            End If
            UserName = CStr(key.GetValue("UserName", "Demo"))
            CompanyName = CStr(key.GetValue("CompanyName", ""))
            RegKeyValue = CStr(key.GetValue("RegKey", ""))
            LicenseOption = CInt(key.GetValue("LicenseOption", 0))
            key.Close()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>Stores what ReadRegInfoRegistry loads.</summary>
    Public Sub WriteRegInfoRegistry(ByVal keyName As String)
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(keyName)
        key.SetValue("UserName", UserName)
        key.SetValue("CompanyName", CompanyName)
        key.SetValue("RegKey", RegKeyValue)
        key.SetValue("LicenseOption", LicenseOption)
        key.Close()
    End Sub

    ''' <summary>True once the date key exists, whether or not its date can be read.</summary>
    Public Function IsDateRegExist(ByVal keyName As String) As Boolean
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(keyName)
        If key Is Nothing Then Return False
        key.Close()
        Return True
    End Function

    ''' <summary>Stores InstallDate. False if the registry cannot be written.</summary>
    Public Function WriteDateRegistry(ByVal keyName As String) As Boolean
        Return WriteValue(keyName, "InstallDate", InstallDate.ToString(DateFormat, CultureInfo.InvariantCulture))
    End Function

    ''' <summary>Loads InstallDate and Valid. False if no readable install date is stored.</summary>
    Public Function ReadDateRegistry(ByVal keyName As String) As Boolean
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(keyName)
        If key Is Nothing Then Return False
        Dim strDate As String = CStr(key.GetValue("InstallDate", ""))
        Valid = CStr(key.GetValue("Valid", ""))
        key.Close()
        Return Date.TryParseExact(strDate, DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, InstallDate)
    End Function

    ''' <summary>Marks the evaluation as run out: later ReadDateRegistry calls give Valid = "false".</summary>
    Public Function WriteUserInvalid(ByVal keyName As String) As Boolean
        Return WriteValue(keyName, "Valid", "false")
    End Function

    Private Shared Function WriteValue(ByVal keyName As String, ByVal valueName As String, ByVal value As String) As Boolean
        Try
            Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(keyName)
            key.SetValue(valueName, value)
            key.Close()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The registration key check. The vendor's key scheme is not part of this project and no
    ''' key is made, so every key is refused.
    ''' </summary>
    Public Function IsCompatible() As Boolean
        Return False
    End Function

    ''' <summary>The text of the registration request file that is sent to the vendor.</summary>
    Public Function GenRegistrationText() As String
        Dim sb As New System.Text.StringBuilder
        sb.Append("Registration request for " & AppName & vbCrLf)
        sb.Append("Send to: " & RegEmail & vbCrLf & vbCrLf)
        sb.Append("User name: " & UserName & vbCrLf)
        sb.Append("Company: " & CompanyName & vbCrLf)
        sb.Append("Drive serial: " & DriveSerial.ToString() & vbCrLf)
        sb.Append("Street address: " & StreetAddress & vbCrLf)
        sb.Append("City: " & City & vbCrLf)
        sb.Append("State: " & State & vbCrLf)
        sb.Append("ZIP code: " & ZipCode & vbCrLf)
        sb.Append("Country: " & Country & vbCrLf)
        sb.Append("Telephone: " & Telephone & vbCrLf)
        sb.Append("Fax: " & Fax & vbCrLf)
        sb.Append("Email: " & Email & vbCrLf)
        sb.Append("VAT ID: " & VatId & vbCrLf)
        sb.Append("Dealer: " & Dealer & vbCrLf)
        sb.Append("Licence options:" & vbCrLf)
        sb.Append(LicenseOptionString)
        Return sb.ToString()
    End Function

End Class
