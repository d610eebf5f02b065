#Region " Imported Namespaces "

Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Db = PERMS.Database.SqlHelper
Imports Microsoft.Win32
Imports PERMS.Constants

#End Region

Partial Public Class frmConfigure
    Inherits frmBase

#Region " Private Declarations"

    ''' <summary>
    ''' Order type id held while this window is open.
    ''' </summary>
    Private miOrderTypeID As Integer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents oFolderBrowserDlg As FolderBrowserDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents tpSystem As System.Windows.Forms.TabPage
    Friend WithEvents txtPrinterDriver As System.Windows.Forms.TextBox
    Friend WithEvents txtPrinterPort As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkBold As System.Windows.Forms.CheckBox
    Friend WithEvents lnkPrinter As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtXMLImportDirectory As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    'GENERAL ADDITION People Soft to Integration
    Friend WithEvents tpTypeMap As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdOrderType As System.Windows.Forms.Button
    Friend WithEvents txtTypeMapValue As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTypeMapType As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdSaveTypeMap As System.Windows.Forms.Button
    Friend WithEvents tabConfigure As System.Windows.Forms.TabControl
    'NGB23
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtNGB23DocType As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelRPAM As System.Windows.Forms.Button
    Friend WithEvents cmdSaveRPAM As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtAmTypeValue As System.Windows.Forms.TextBox
    'ENL PQR
    Friend WithEvents tpPQR As System.Windows.Forms.TabPage
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtPQREnlistedDocType As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtPQROfficerDocType As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelPQR As System.Windows.Forms.Button
    Friend WithEvents cmdSavePQR As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents optNGBRCAS8 As System.Windows.Forms.RadioButton
    Friend WithEvents optNGBRCAS7 As System.Windows.Forms.RadioButton
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    'MOB
    Friend WithEvents tpMOB As System.Windows.Forms.TabPage
    Friend WithEvents pnlMOBTop As System.Windows.Forms.Panel
    Friend WithEvents pnlMOBTypes As System.Windows.Forms.Panel
    Friend WithEvents txtAFCOSHeader As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancelAFCOS As System.Windows.Forms.Button
    Friend WithEvents cmdSaveAFCOS As System.Windows.Forms.Button
    Friend WithEvents cmdCancelMILPOOrder As System.Windows.Forms.Button
    Friend WithEvents cmdSaveMILPOOrder As System.Windows.Forms.Button
    'database connection
    Friend WithEvents tbDatabase As System.Windows.Forms.TabPage
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The Oracle password is entered here as typed, like the login and server beside it.
    ''' </summary>
    Friend WithEvents txtOraclePassword As System.Windows.Forms.TextBox
    Friend WithEvents txtOracleLogin As System.Windows.Forms.TextBox
    Friend WithEvents txtOracleServer As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Used with the SQL login only when SQL Server sign-in is chosen rather than Windows sign-in.
    ''' </summary>
    Friend WithEvents txtSQLPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtSQLLogin As System.Windows.Forms.TextBox
    Friend WithEvents txtSQLServer As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancelDatabase As System.Windows.Forms.Button
    Friend WithEvents cmdSaveDatabase As System.Windows.Forms.Button
    Friend WithEvents cmdTestOracle As System.Windows.Forms.Button
    Friend WithEvents cmdTestSQLServer As System.Windows.Forms.Button
    Friend WithEvents tbLicenseKey As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboState As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtLicense As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelLicense As System.Windows.Forms.Button
    Friend WithEvents cmdSaveLicense As System.Windows.Forms.Button
    Friend WithEvents LblLicenseMsg As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents oFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ckBoxSplit As System.Windows.Forms.CheckBox
    Friend WithEvents ckBoxTiffdb As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboProvider As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWordPath As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdButton_PathToWord As System.Windows.Forms.Button
    Friend WithEvents ckboxLogData As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' This button and radAuthenticationMethodWindows pick how the SQL Server connection signs in.
    ''' </summary>
    Friend WithEvents radAuthenticationMethodSQL As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents radAuthenticationMethodWindows As System.Windows.Forms.RadioButton
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtAcrobatReader As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowsePDF As System.Windows.Forms.Button
    ''' <summary>
    ''' This button and rbtnDirectConnection pick how the connection is made.
    ''' </summary>
    Friend WithEvents rbtnLinkedServerConnection As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnDirectConnection As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents optAyeDt As System.Windows.Forms.RadioButton
    Friend WithEvents optReportRunDt As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ckboxUsePdfToSendDocs As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAFCOSAdd As Button

#End Region

#Region " Disable system window close "

    ''' <summary>
    ''' Removes one item from a window menu. Pass the handle from GetSystemMenu with MF_BYPOSITION,
    ''' so nPosition is a zero-based index rather than a command ID. Removing the Close item also
    ''' disables the caption's close button.
    ''' </summary>
    Private Declare Function RemoveMenu Lib "user32" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Long) As IntPtr
    ''' <summary>
    ''' With bRevert False this returns a copy of the window menu that this window may change. With
    ''' True it puts back the default menu and returns no handle, which undoes any earlier removal.
    ''' </summary>
    Private Declare Function GetSystemMenu Lib "user32" (ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
    ''' <summary>
    ''' Returns -1 on failure. On success the last item sits at count minus one, so a menu of 7
    ''' items has its last entry at position 6.
    ''' </summary>
    Private Declare Function GetMenuItemCount Lib "user32" (ByVal hMenu As IntPtr) As Integer
    ''' <summary>
    ''' Makes RemoveMenu read nPosition as a zero-based position. Without it, the number is taken as
    ''' a command ID and would match a different item or none.
    ''' </summary>
    Private Const MF_BYPOSITION As Integer = 1024
    ''' <summary>
    ''' Combine with MF_BYPOSITION using Or, giving 5120 in all, when one call both picks an item by
    ''' position and removes it.
    ''' </summary>
    Private Const MF_REMOVE As Integer = 4096
    ''' <summary>
    ''' Disables an item without greying it.
    ''' </summary>
    Private Const MF_DISABLED As Integer = 2
    ''' <summary>
    ''' Call this after changing the window menu so the title bar is redrawn to match. Otherwise the
    ''' close button can keep its old look until the window repaints.
    ''' </summary>
    Private Declare Function DrawMenuBar Lib "user32" (ByVal hwnd As IntPtr) As Boolean

#End Region

    ''' <summary>
    ''' Flag set when an action on this window is cancelled.
    ''' </summary>
    Private bCancel As Boolean

End Class
