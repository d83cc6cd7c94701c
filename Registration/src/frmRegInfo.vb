' Builds a registration form whose constructor first switches the current thread's UI culture to
' the given language name, then creates the controls, so anything culture-dependent done while
' building them sees that language. Only after the controls exist does it fill the shared
' objRegInfo with the application name and registration email and prefix the caption with the
' application name. The culture change applies to the whole calling thread and remains in place
' after the form closes.
Partial Public Class frmRegInfo
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Created together with the form and public, so code holding the form can read the values the
    ''' constructor copies in.
    ''' </summary>
    Public objRegInfo As New clsRegInfo
	
    Public Sub New(ByVal strAppName As String, ByVal strRegEmail As String, ByVal strLanguage As String)
        MyBase.New()

        ' Constructing the CultureInfo throws if strLanguage is Nothing or not a recognised
        ' culture name, and then the form is never built.
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLanguage)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

        objRegInfo.AppName = strAppName
        objRegInfo.RegEmail = strRegEmail
        ' This must follow InitializeComponent, which sets the designer caption; for example, app
        ' name "Tool" and caption "Registration" give "Tool Registration".
        Me.Text = strAppName & " " & Me.Text

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When called from the finalizer, disposing is False and the managed components are left
        ' alone; components stays Nothing if no designer component was ever added to it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on both paths, whether or not components existed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields, and assigning a new control to a field
    ''' moves those handlers onto it.
    ''' </summary>
    Friend WithEvents btnSaveFile As System.Windows.Forms.Button
    Friend WithEvents btnSendMail As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' The ErrorProvider shows an error icon beside whichever control it is given an error text
    ''' for.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDriveSerial As System.Windows.Forms.TextBox
    Friend WithEvents lblDriveSerial As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStreetAddr As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents radDealer As System.Windows.Forms.RadioButton
    Friend WithEvents radWeb As System.Windows.Forms.RadioButton
    Friend WithEvents lblPriceSum As System.Windows.Forms.Label
    Friend WithEvents lblVATNo As System.Windows.Forms.Label
    Friend WithEvents lblVATNotIncluded As System.Windows.Forms.Label
    Friend WithEvents boxLicenseOption As System.Windows.Forms.GroupBox
    Friend WithEvents txtDealer As System.Windows.Forms.TextBox
    Friend WithEvents txtVatId As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
End Class
