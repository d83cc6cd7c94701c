' A registration dialog that collects a user name, company and key and pairs them with the serial
' number of the drive the program runs from, all held in objRegInfo. The constructor sets the UI
' culture before the controls are built. Load records the drive serial. OK writes to the registry
' only for a compatible key, and Cancel may show a warning first.
Imports Scripting
Imports System.Resources
Imports System.Globalization
Imports System.Threading
Imports Microsoft.VisualBasic.Compatibility.VB6

Public Class frmRegKey
    Inherits System.Windows.Forms.Form

    Public objRegInfo As clsRegInfo = New clsRegInfo

    Sub New(ByVal strAppName As String, ByVal strRegKeyName As String, ByVal strLanguage As String)
        MyBase.New()

        ' Set before InitializeComponent so resources looked up later, including the message
        ' strings, follow strLanguage.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(strLanguage)
        InitializeComponent()

        objRegInfo.AppName = strAppName
        objRegInfo.RegKeyName = strRegKeyName
        Me.Text = "DraveRa Registration Key"

    End Sub

    Private Sub frmRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objFileSystem As New Scripting.FileSystemObject
        objFileSystem = CreateObject("Scripting.FileSystemObject")
        Dim objDrive As Drive

        ' Takes the first two characters of GetPath, such as "C:" from "C:\App", and resolves them
        ' to a drive.
        objDrive = objFileSystem.GetDrive(objFileSystem.GetDriveName(objFileSystem.GetAbsolutePathName(Strings.Left(GetPath, 2))))
        objRegInfo.DriveSerial = objDrive.SerialNumber
        Me.txtDriveSerial.Text = objDrive.SerialNumber

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        objRegInfo.UserName = Me.txtUserName.Text
        objRegInfo.CompanyName = Me.txtCompany.Text
        objRegInfo.RegKeyValue = Me.txtRegKey.Text
        Dim oResManger As New ResourceManager("Registration.Registration", GetType(frmRegKey).Assembly)

        ' A failed check leaves the dialog open, with no DialogResult set.
        If objRegInfo.IsCompatible Then
            objRegInfo.WriteRegInfoRegistry(objRegInfo.RegKeyName)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox(oResManger.GetString("strKeyFail"), MsgBoxStyle.Critical, objRegInfo.AppName)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Tests the name already stored in objRegInfo, not the text box.
        If objRegInfo.UserName = "Demo" Then
            Dim oResManger As New ResourceManager("Registration.Registration", GetType(frmRegKey).Assembly)
            MsgBox(oResManger.GetString("strRegWarning"), MsgBoxStyle.Information, objRegInfo.AppName)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
