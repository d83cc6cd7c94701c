Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents mnuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRegInfo As System.Windows.Forms.MenuItem
    Public WithEvents chkUseParFanuc As System.Windows.Forms.CheckBox
    Public WithEvents cmbF00Magnification As System.Windows.Forms.ComboBox
    Public WithEvents imgList As AxMSComctlLib.AxImageList
    Public WithEvents tlbMain As AxMSComctlLib.AxToolbar
    Public WithEvents frmLicense As System.Windows.Forms.Panel
    Public WithEvents lblLicenseTo As System.Windows.Forms.Label
    Public WithEvents chkBothDirection As System.Windows.Forms.CheckBox
    Public WithEvents chkInterpolation As System.Windows.Forms.CheckBox
    Public WithEvents cmbFanucAx As System.Windows.Forms.ComboBox
    Public WithEvents txtUnitFanuc As System.Windows.Forms.TextBox
    Public WithEvents txtIntervalFanuc As System.Windows.Forms.TextBox
    Public WithEvents txtOffSetFanuc As System.Windows.Forms.TextBox
    Public WithEvents txtDUnitFanuc As System.Windows.Forms.TextBox
    Public WithEvents txtMagFanuc As System.Windows.Forms.TextBox
    Public WithEvents _lblItem_10 As System.Windows.Forms.Label
    Public WithEvents lblOffsetNegative As System.Windows.Forms.Label
    Public WithEvents txtOffsetFanucNegative As System.Windows.Forms.TextBox
    Public WithEvents cmbRefDir As System.Windows.Forms.ComboBox
    Public WithEvents lblRefDir As System.Windows.Forms.Label
    Public WithEvents frmBeckhoff As System.Windows.Forms.GroupBox
    Public WithEvents chkBeckhoffAccumulative As System.Windows.Forms.CheckBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents chkBeckhoffBidirectional As System.Windows.Forms.CheckBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents cmbBeckhoffAxis As System.Windows.Forms.ComboBox
    Public WithEvents txtBeckhoffAxisName As System.Windows.Forms.TextBox
    Public WithEvents chkBeckhoffModulo As System.Windows.Forms.CheckBox
    Public WithEvents txtBeckhoffModuloLength As System.Windows.Forms.TextBox
    Public WithEvents lblBeckhoffModuloLength As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Private WithEvents txtEncoder840D As System.Windows.Forms.TextBox
    Private WithEvents txtAccuracy840D As System.Windows.Forms.TextBox
    Private WithEvents txtInterval840D As System.Windows.Forms.TextBox
    Private WithEvents txtAxName840D As System.Windows.Forms.TextBox
    Public WithEvents txtModuloLength840D As System.Windows.Forms.TextBox
    Public WithEvents lblModuloLength840D As System.Windows.Forms.Label
    Public WithEvents chkModulo840D As System.Windows.Forms.CheckBox
    Public WithEvents _lblUnitmm840DModulo As System.Windows.Forms.Label
    Public WithEvents _lblUnitmmBeckhoffModulo As System.Windows.Forms.Label
    Public WithEvents chkAccumulative840D As System.Windows.Forms.CheckBox
    Public WithEvents chkBacklash As System.Windows.Forms.CheckBox
#End Region
End Class
