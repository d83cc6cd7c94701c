''' <summary>
''' Lets the user pick a way to register: sending registration info, entering a key, or neither.
''' Clicking OK opens the matching dialog and records the outcome in private fields, then closes the
''' form. Callers read License, licenseOption and UserName after the form closes. License stays "Not
''' registered" unless an entered key passes IsCompatible.
''' </summary>
Public Class frmRegOption

    Public Sub New(ByVal strAppName As String, ByVal strRegKeyName As String, ByVal strRegEmail As String, ByVal strLanguage As String)
        MyBase.New()

        mstrLanguage = strLanguage
        ' The UI culture is set before InitializeComponent so the designer resources and warning
        ' strings load in the chosen language; a name CultureInfo does not recognize throws here.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLanguage)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mstrRegKeyName = strRegKeyName
        mstrAppName = strAppName
        mstrRegEmail = strRegEmail

    End Sub

    Private mstrRegKeyName As String
    Private mstrAppName As String
    Private mstrRegEmail As String
    Private mstrLicense As String = "Not registered"
    Private mintLicenseOption As Integer
    Private mstrUserName As String
    Private mstrLanguage As String

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Reset on each click so a result from an earlier click does not carry over.
        mstrLicense = "Not registered"

        If radSendRegInfo.Checked = True Then
            ' Show the send registry info form
            Dim frmRegInfo As New frmRegInfo(mstrAppName, mstrRegEmail, mstrLanguage)
            ' The send-info path always leaves the "Demo" user and an unregistered License.
            frmRegInfo.objRegInfo.UserName = "Demo"
            mstrUserName = "Demo"
            frmRegInfo.ShowDialog()
        ElseIf (radInputRegKey.Checked = True) Then
            ' Show the input registry key form

            Dim frmRegKey As New frmRegKey(mstrAppName, mstrRegKeyName, mstrLanguage)
            If frmRegKey.ShowDialog() = DialogResult.OK Then
                ' Only a compatible key changes the license fields; otherwise License keeps "Not
                ' registered".
                If frmRegKey.objRegInfo.IsCompatible() Then
                    ' License text is the user name and company name joined by a comma and a
                    ' space.
                    mstrLicense = frmRegKey.objRegInfo.UserName & ", " & _
                                    frmRegKey.objRegInfo.CompanyName
                    mintLicenseOption = frmRegKey.objRegInfo.LicenseOption
                    mstrUserName = frmRegKey.objRegInfo.UserName
                End If
            Else
                mstrUserName = "Demo"
                ' strRegWarning is looked up in the culture set in the constructor.
                Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager("Registration.Registration", GetType(frmRegOption).Assembly)

                MsgBox(resources.GetString("strRegWarning"), MsgBoxStyle.Information, mstrAppName)
            End If
        Else
            mstrUserName = "Demo"
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager("Registration.Registration", GetType(frmRegOption).Assembly)

            MsgBox(resources.GetString("strRegWarning"), MsgBoxStyle.Information, mstrAppName)
        End If

        ' Every branch reaches this line, so the form always closes after OK.
        Me.Close()

    End Sub

    ReadOnly Property License() As String
        Get
            License = mstrLicense
        End Get
    End Property

    ReadOnly Property licenseOption() As Integer
        Get
            ' Stays zero unless a compatible key has been accepted.
            licenseOption = mintLicenseOption
        End Get
    End Property
    ReadOnly Property UserName() As String
        Get
            UserName = mstrUserName
        End Get
    End Property
End Class
