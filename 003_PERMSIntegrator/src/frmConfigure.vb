' Edits the integrator's settings, one tab per area (system, database, RPAM/NGB23, PQR, MILPO
' order types, AFCOS formats, licence). Each tab's Save writes only that tab's keys through
' SetValue and then closes the form; the shared Cancel sets bCancel and closes. Load reads every
' key through GetValue, then fills the import folder, the order type map and the AFCOSType grid.
' The order type map lives either in the MILPO_Order_Types table or in two XML files beside the
' program, chosen by the stored RCAS8 setting, and LoadTypeMap rebuilds the grid from that source
' after each map save. AFCOS formats are edited in memory in moAFCOSTypes through frmMOBConfig.
' SaveAFCOSTypes writes the rows added or changed, either from the AFCOS Save or when the form
' closes without Cancel.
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
    ''' Order type picked in frmFindOrderType, used as FormatNumber in MILPO_Order_Types or as
    ''' OrderTypeID in the type map files. cmdSaveTypeMap resets it to 0 after each save; that
    ''' save's guard tests txtTypeMapType, not this field.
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
    Friend WithEvents txtOraclePassword As System.Windows.Forms.TextBox
    Friend WithEvents txtOracleLogin As System.Windows.Forms.TextBox
    Friend WithEvents txtOracleServer As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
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
    Friend WithEvents radAuthenticationMethodSQL As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents radAuthenticationMethodWindows As System.Windows.Forms.RadioButton
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtAcrobatReader As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowsePDF As System.Windows.Forms.Button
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
    ''' user32 system menu calls with their flag values. MF_BYPOSITION makes nPosition a zero-based
    ''' item position rather than a command id.
    ''' </summary>
    Private Declare Function RemoveMenu Lib "user32" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Long) As IntPtr
    Private Declare Function GetSystemMenu Lib "user32" (ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
    Private Declare Function GetMenuItemCount Lib "user32" (ByVal hMenu As IntPtr) As Integer
    Private Const MF_BYPOSITION As Integer = 1024
    Private Const MF_REMOVE As Integer = 4096
    Private Const MF_DISABLED As Integer = 2
    Private Declare Function DrawMenuBar Lib "user32" (ByVal hwnd As IntPtr) As Boolean

#End Region

    ''' <summary>
    ''' Set only by cmdCancel_Click and read by frmConfigure_Closing. Every other close, including
    ''' each tab's Save, leaves it False, so pending AFCOS rows are offered for saving then.
    ''' </summary>
    Private bCancel As Boolean

    ''' <summary>
    ''' The AFCOS formats (table AFCOSType) shown in grdMOBTypeMap. Rows added or changed through
    ''' frmMOBConfig are stored by the AFCOS tab's Save.
    ''' </summary>
    Private moAFCOSTypes As DataTable

    ''' <summary>
    ''' The AFCOSType columns in the order of the frmMOBConfig boxes (AFCOSTypeBoxes); DocName last,
    ''' so that an UPDATE can take the old DocName as its one further parameter.
    ''' </summary>
    Private Shared ReadOnly masAFCOSColumns() As String = {"DocType", "SearchText", "SubSearchText", "EffectiveDateSearchText", "EffectiveDateMaxLength", "DocName"}

    ''' <summary>
    ''' The text of lnkPrinter until an export printer is chosen.
    ''' </summary>
    Private Const SELECT_PRINTER As String = "Select Printer"

#Region " Load and close "

    ''' <summary>
    ''' Fills every tab with the stored settings, the order type map and the AFCOS formats.
    ''' </summary>
    Private Sub frmConfigure_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Both the success path and the Catch put the arrow back, so a failed load does not
            ' leave the wait cursor.
            Me.Cursor = Cursors.WaitCursor

            'System
            ckBoxTiffdb.Checked = (GetValue(enConfigKey.TIFFDB) = "True")
            ' VB's ">" with "" is True for any non-empty text, so an empty setting keeps the
            ' SELECT_PRINTER text. Setting the text raises lnkPrinter_TextChanged, which fills
            ' driver and port from the registry; the next two lines then overwrite them with the
            ' stored values, so at load the stored driver and port win.
            If GetValue(enConfigKey.EXPORT_PRINTER) > "" Then lnkPrinter.Text = GetValue(enConfigKey.EXPORT_PRINTER)
            txtPrinterDriver.Text = GetValue(enConfigKey.EXPORT_PRINTER_DRIVER)
            txtPrinterPort.Text = GetValue(enConfigKey.EXPORT_PRINTER_PORT)
            txtAcrobatReader.Text = GetValue(enConfigKey.ACROBAT_READER_PATH)
            ' The match is exact and case-sensitive, like the other "True" checks here.
            ' Boolean.ToString, as the Save handlers use it, writes exactly "True" or "False".
            ckboxLogData.Checked = (GetValue(enConfigKey.LOGTOFILE) = "True")
            txtWordPath.Text = GetValue(enConfigKey.WORD_PATH)
            chkBold.Checked = (GetValue(enConfigKey.TIFF_BOLD) = "True")
            ckboxUsePdfToSendDocs.Checked = (GetValue(enConfigKey.USE_PDF_TO_SEND_DOCS) = "True")

            'Database
            txtSQLServer.Text = GetValue(enConfigKey.SQL_SERVER)
            ' cmdSaveDatabase stores "SSPI" or "False". Only the exact text "False" checks SQL
            ' sign-in; "SSPI", an empty value or anything else leaves that button unchecked.
            radAuthenticationMethodSQL.Checked = (GetValue(enConfigKey.SQL_INTEGRATED) = "False")
            ' Assigning Checked its current value raises no CheckedChanged. Calling the handler
            ' directly makes the login and password boxes' Enabled state follow the stored setting
            ' either way.
            radAuthenticationMethod_CheckedChanged(Me, EventArgs.Empty)
            txtSQLLogin.Text = GetValue(enConfigKey.SQL_LOGIN)
            txtSQLPassword.Text = GetValue(enConfigKey.SQL_PASSWORD)
            ' cmdSaveDatabase stores "DirectToRCAS" or "LinkedServer". When this assignment
            ' changes the button, CheckedChanged runs rbtnConnection_CheckedChanged, which enables
            ' or disables the Oracle boxes.
            rbtnLinkedServerConnection.Checked = (GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer")
            cboProvider.Text = GetValue(enConfigKey.ORACLE_PROVIDER)
            ' An empty stored provider falls back to the first list entry; the combo must hold at
            ' least one item for index 0 to exist.
            If cboProvider.Text = "" Then cboProvider.SelectedIndex = 0
            txtOracleServer.Text = GetValue(enConfigKey.ORACLE_SERVER)
            txtOracleLogin.Text = GetValue(enConfigKey.ORACLE_LOGIN)
            txtOraclePassword.Text = GetValue(enConfigKey.ORACLE_PASSWORD)

            'RPAM
            txtNGB23DocType.Text = GetValue(enConfigKey.NGB23_DOC_TYPE)
            ' cmdSaveRPAM_Click writes NGB_VERSION as "2" when RCAS8 is chosen and "1" otherwise,
            ' so "1" selects the RCAS7 option.
            optNGBRCAS7.Checked = (GetValue(enConfigKey.NGB_VERSION) = "1")
            ' The other stored value, "REPORT_RUN_DT", leaves optAyeDt unchecked.
            optAyeDt.Checked = (GetValue(enConfigKey.EFFECTIVEDATEFORRPAMNGB23) = "LAST_CLOSE_AYEDT")

            'PQR
            txtPQROfficerDocType.Text = GetValue(enConfigKey.PQROFFICER_DOCTYPE)
            txtPQREnlistedDocType.Text = GetValue(enConfigKey.PQRENLISTED_DOCTYPE)

            'MILPO Order
            ckBoxSplit.Checked = (GetValue(enConfigKey.SPLIT_BATCHES).ToUpper = "TRUE")

            'AFCOS
            txtAFCOSHeader.Text = GetValue(enConfigKey.AFCOS_HEADER)

            'License
            txtLicense.Text = GetValue(enConfigKey.LICENSE_KEY)
            cboState.Text = GetValue(enConfigKey.LICENSEE_STATE)
            ' Runs only here, so typing a new key into txtLicense does not refresh LblLicenseMsg
            ' until the form is opened again.
            ShowLicenseState()

            ' What the database holds comes last, so that the settings above show even when the
            ' database can't be reached.
            txtXMLImportDirectory.Text = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
            ' LoadTypeMap rethrows its errors, so a failure there lands in this Catch and the
            ' AFCOS grid below stays unfilled.
            LoadTypeMap()
            ' The grid is bound to the table itself, so edits in the grid and through frmMOBConfig
            ' both mark its rows, and GetChanges finds them later.
            moAFCOSTypes = DataSQL(sCN(), "SELECT * FROM AFCOSType", CommandType.Text).Tables(0)
            grdMOBTypeMap.DataSource = moAFCOSTypes
            FormatGrid(grdMOBTypeMap)

            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            ' A Source already starting with "*" was tagged by a deeper method (LoadTypeMap does
            ' this before rethrowing) and is kept, so HandleEx sees the innermost place. Otherwise
            ' the form and method name are recorded. Every handler below follows this pattern.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".frmConfigure_Load"
            ' Erl gives the last numbered line reached; these methods carry no line numbers, so it
            ' passes 0.
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Closing by the window's close box stores nothing typed, as Cancel does; AFCOS formats added
    ''' or changed and not yet saved are offered for saving first.
    ''' </summary>
    Private Sub frmConfigure_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Nothing is offered after Cancel, when Load failed before moAFCOSTypes was filled, or
            ' when no row was added, changed or deleted.
            If bCancel OrElse moAFCOSTypes Is Nothing OrElse moAFCOSTypes.GetChanges() Is Nothing Then Exit Sub

            ' The handler never sets e.Cancel, so the form closes whatever is answered. Answering
            ' No, or a failing save, loses the pending rows.
            If MessageBox.Show("Save the AFCOS formats added or changed?", "AFCOS", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                SaveAFCOSTypes()
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".frmConfigure_Closing"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Every tab's Cancel: closes and stores nothing.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click, cmdCancelDatabase.Click, cmdCancelRPAM.Click, cmdCancelPQR.Click, cmdCancelMILPOOrder.Click, cmdCancelAFCOS.Click, cmdCancelLicense.Click
        Try
            ' Close raises Closing before returning, and Closing reads bCancel, so the flag must
            ' be set first.
            bCancel = True
            Me.Close()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdCancel_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

#End Region

#Region " System "

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Try
            ' The dialog opens at the folder already typed.
            oFolderBrowserDlg.SelectedPath = txtXMLImportDirectory.Text
            ' Cancelling the dialog keeps the current text.
            If oFolderBrowserDlg.ShowDialog(Me) = DialogResult.OK Then txtXMLImportDirectory.Text = oFolderBrowserDlg.SelectedPath

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdBrowse_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub cmdBrowsePDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowsePDF.Click
        Try
            BrowseForProgram(txtAcrobatReader)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdBrowsePDF_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub cmdButton_PathToWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton_PathToWord.Click
        Try
            BrowseForProgram(txtWordPath)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdButton_PathToWord_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a program file; the path chosen goes into oTextBox.
    ''' </summary>
    Private Sub BrowseForProgram(ByVal oTextBox As TextBox)
        ' Executables are the first filter and so the default, with All Files as a fallback.
        oFileDialog.Filter = "Programs (*.exe)|*.exe|All Files (*.*)|*.*"
        ' Seeding FileName opens the dialog at the program already configured; Cancel leaves the
        ' box unchanged.
        oFileDialog.FileName = oTextBox.Text
        If oFileDialog.ShowDialog(Me) = DialogResult.OK Then oTextBox.Text = oFileDialog.FileName
    End Sub

    Private Sub lnkPrinter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPrinter.LinkClicked
        Try
            Dim ofrmSelectPrinter As New frmSelectPrinter

            ofrmSelectPrinter.ShowDialog(Me)
            ' An empty Printer means nothing was chosen and the link keeps its text. A new name
            ' raises lnkPrinter_TextChanged below, which refreshes driver and port.
            If ofrmSelectPrinter.Printer > "" Then lnkPrinter.Text = ofrmSelectPrinter.Printer

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".lnkPrinter_LinkClicked"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the driver and port of the printer chosen, as Windows lists them ("driver,port") under
    ''' Devices; both stay empty for a printer with no such entry.
    ''' </summary>
    Private Sub lnkPrinter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkPrinter.TextChanged
        Try
            ' These defaults leave both boxes empty when no usable registry entry exists, for
            ' example while the link still shows SELECT_PRINTER.
            Dim asDevice() As String = {"", ""}

            ' OpenSubKey returns Nothing when the key is missing, which the Nothing check handles;
            ' Using releases the key handle.
            Using oKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows NT\CurrentVersion\Devices")
                ' The "" default turns a missing value into empty text. Requiring a comma
                ' guarantees Split yields at least two parts, so index 1 below exists.
                If oKey IsNot Nothing AndAlso CStr(oKey.GetValue(lnkPrinter.Text, "")).Contains(",") Then
                    ' For a value "winspool,Ne01:" the driver becomes "winspool" and the port
                    ' "Ne01:"; any parts after a second comma are ignored.
                    asDevice = CStr(oKey.GetValue(lnkPrinter.Text)).Split(","c)
                End If
            End Using
            txtPrinterDriver.Text = asDevice(0)
            txtPrinterPort.Text = asDevice(1)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".lnkPrinter_TextChanged"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' The import folder is read from the database; the config file keeps it too, as the
            ' installer writes both.
            SetValue(enConfigKey.XML_IMPORT_DIRECTORY, txtXMLImportDirectory.Text)
            ' This is the same key with the extra True argument that Load uses when reading the
            ' folder.
            SetValue(enConfigKey.XML_IMPORT_DIRECTORY, txtXMLImportDirectory.Text, True)
            SetValue(enConfigKey.TIFFDB, ckBoxTiffdb.Checked.ToString)
            ' The placeholder text is never stored as a printer name, while driver and port are
            ' stored either way.
            If lnkPrinter.Text <> SELECT_PRINTER Then SetValue(enConfigKey.EXPORT_PRINTER, lnkPrinter.Text)
            SetValue(enConfigKey.EXPORT_PRINTER_DRIVER, txtPrinterDriver.Text)
            SetValue(enConfigKey.EXPORT_PRINTER_PORT, txtPrinterPort.Text)
            SetValue(enConfigKey.ACROBAT_READER_PATH, txtAcrobatReader.Text)
            SetValue(enConfigKey.LOGTOFILE, ckboxLogData.Checked.ToString)
            SetValue(enConfigKey.WORD_PATH, txtWordPath.Text)
            SetValue(enConfigKey.TIFF_BOLD, chkBold.Checked.ToString)
            SetValue(enConfigKey.USE_PDF_TO_SEND_DOCS, ckboxUsePdfToSendDocs.Checked.ToString)
            Me.Close()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSave_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

#End Region

#Region " Database "

    ''' <summary>
    ''' The SQL login and password are used only with SQL Server sign-in.
    ''' </summary>
    Private Sub radAuthenticationMethod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radAuthenticationMethodSQL.CheckedChanged, radAuthenticationMethodWindows.CheckedChanged
        Try
            ' Windows sign-in greys out both boxes. Their text stays, and cmdSaveDatabase still
            ' stores it.
            txtSQLLogin.Enabled = radAuthenticationMethodSQL.Checked
            txtSQLPassword.Enabled = radAuthenticationMethodSQL.Checked

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".radAuthenticationMethod_CheckedChanged"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' The Oracle server, login and password (and their test) serve only the direct connection;
    ''' the linked server is reached through the SQL Server connection.
    ''' </summary>
    Private Sub rbtnConnection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnDirectConnection.CheckedChanged, rbtnLinkedServerConnection.CheckedChanged
        Try
            txtOracleServer.Enabled = rbtnDirectConnection.Checked
            txtOracleLogin.Enabled = rbtnDirectConnection.Checked
            txtOraclePassword.Enabled = rbtnDirectConnection.Checked
            cmdTestOracle.Enabled = rbtnDirectConnection.Checked

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".rbtnConnection_CheckedChanged"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the PERMSIntegrator database with the server and sign-in typed.
    ''' </summary>
    Private Sub cmdTestSQLServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestSQLServer.Click
        Try
            ' The builder quotes values containing ";" or "=", so typed server names and passwords
            ' keep the string well formed.
            Dim oCNNBldr As New SqlConnectionStringBuilder()

            oCNNBldr.DataSource = txtSQLServer.Text
            ' The test always targets the PERMSIntegrator catalog, whatever database the stored
            ' settings name.
            oCNNBldr.InitialCatalog = "PERMSIntegrator"
            ' With integrated security the builder leaves out user and password, which are set
            ' only for SQL sign-in.
            oCNNBldr.IntegratedSecurity = radAuthenticationMethodWindows.Checked
            If radAuthenticationMethodSQL.Checked Then
                oCNNBldr.UserID = txtSQLLogin.Text
                oCNNBldr.Password = txtSQLPassword.Text
            End If
            ' The test uses only what is typed; nothing is stored until cmdSaveDatabase.
            TestConnection(New SqlConnection(oCNNBldr.ConnectionString), "SQL Server")

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdTestSQLServer_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the direct Oracle connection typed, as the MILPO and RPAM searches build it.
    ''' </summary>
    Private Sub cmdTestOracle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestOracle.Click
        Try
            ' The string is built by hand. With provider "P", server "S", login "u" and an empty
            ' password, it reads "Provider=P;Data Source=S;User Id=u".
            Dim sConnection As String = "Provider=" & cboProvider.Text & ";Data Source=" & txtOracleServer.Text

            ' An empty login or password is left out entirely rather than sent as an empty value.
            If txtOracleLogin.Text > "" Then sConnection &= ";User Id=" & txtOracleLogin.Text
            If txtOraclePassword.Text > "" Then sConnection &= ";Password=" & txtOraclePassword.Text
            TestConnection(New OleDb.OleDbConnection(sConnection), "Oracle")

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdTestOracle_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Opens and closes oConnection and tells the user whether that worked.
    ''' </summary>
    Private Sub TestConnection(ByVal oConnection As IDbConnection, ByVal sServer As String)
        ' Errors are caught here and shown as a failure message, so a refused connection never
        ' reaches HandleEx.
        Try
            Me.Cursor = Cursors.WaitCursor
            oConnection.Open()
            ' The connection is closed straight away; only a successful Open matters for the test.
            oConnection.Close()
            Me.Cursor = Cursors.Arrow
            MessageBox.Show("The connection to " & sServer & " succeeded.", "Test " & sServer, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' The cursor is reset before the message so the wait cursor does not stay during the
            ' dialog.
            Me.Cursor = Cursors.Arrow
            MessageBox.Show("The connection to " & sServer & " failed: " & ex.Message, "Test " & sServer, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSaveDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveDatabase.Click
        Try
            SetValue(enConfigKey.SQL_SERVER, txtSQLServer.Text)
            ' "SSPI" and "False" are the two values Load's check for "False" tells apart.
            SetValue(enConfigKey.SQL_INTEGRATED, If(radAuthenticationMethodWindows.Checked, "SSPI", "False"))
            SetValue(enConfigKey.SQL_LOGIN, txtSQLLogin.Text)
            SetValue(enConfigKey.SQL_PASSWORD, txtSQLPassword.Text)
            ' Load checks only for "LinkedServer", so "DirectToRCAS" is read back as anything
            ' else.
            SetValue(enConfigKey.ORACLECNNTYPE, If(rbtnDirectConnection.Checked, "DirectToRCAS", "LinkedServer"))
            SetValue(enConfigKey.ORACLE_PROVIDER, cboProvider.Text)
            SetValue(enConfigKey.ORACLE_SERVER, txtOracleServer.Text)
            SetValue(enConfigKey.ORACLE_LOGIN, txtOracleLogin.Text)
            SetValue(enConfigKey.ORACLE_PASSWORD, txtOraclePassword.Text)
            Me.Close()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSaveDatabase_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

#End Region

#Region " RPAM and PQR "

    Private Sub cmdSaveRPAM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveRPAM.Click
        Try
            SetValue(enConfigKey.NGB23_DOC_TYPE, txtNGB23DocType.Text)
            ' NGB_VERSION and RCAS8 both come from the same option. RCAS8 also decides where the
            ' MILPO type map is kept, so that tab switches source only after this Save, and its
            ' grid shows the new source only when the form is opened again.
            SetValue(enConfigKey.NGB_VERSION, If(optNGBRCAS8.Checked, "2", "1"))
            SetValue(enConfigKey.RCAS8, optNGBRCAS8.Checked.ToString)
            ' The two stored values are the ones Load compares against for optAyeDt.
            SetValue(enConfigKey.EFFECTIVEDATEFORRPAMNGB23, If(optAyeDt.Checked, "LAST_CLOSE_AYEDT", "REPORT_RUN_DT"))
            Me.Close()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSaveRPAM_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub cmdSavePQR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSavePQR.Click
        Try
            SetValue(enConfigKey.PQROFFICER_DOCTYPE, txtPQROfficerDocType.Text)
            SetValue(enConfigKey.PQRENLISTED_DOCTYPE, txtPQREnlistedDocType.Text)
            Me.Close()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSavePQR_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

#End Region

#Region " MILPO Order "

    Private Sub cmdOrderType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOrderType.Click
        Try
            Dim ofrmFindOrderType As New frmFindOrderType

            ofrmFindOrderType.ShowDialog(Me)
            ' Closing the finder without Select keeps the previous pick and ID.
            If ofrmFindOrderType.SelectClicked Then
                miOrderTypeID = ofrmFindOrderType.OrderTypeId
                txtTypeMapType.Text = ofrmFindOrderType.OrderType
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdOrderType_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the doc type and amendment doc type of the order type looked up, where the MILPO
    ''' export reads them: MILPO_Order_Types with RCAS8, else typemap.xml and amtypemap.xml.
    ''' </summary>
    Private Sub cmdSaveTypeMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveTypeMap.Click
        Try
            ' An empty type box means no order type was looked up since the last save, which also
            ' reset miOrderTypeID to 0.
            If txtTypeMapType.Text = "" Then
                MessageBox.Show("Look up the order type first.", "MILPO Order", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The stored setting is read, not the RPAM tab's option, so an unsaved change there
            ' has no effect here.
            If GetValue(enConfigKey.RCAS8).ToUpper = "TRUE" Then
                ' The connection is used as an open one: ExecuteNonQuery runs on it with no Open
                ' call here.
                Dim oCnn As OleDb.OleDbConnection = CNN(sCN())
                Try
                    ' OleDb binds "?" placeholders by position and ignores the parameter names, so
                    ' the order of AddWithValue calls must follow the placeholders.
                    Dim oCmd As New OleDb.OleDbCommand("UPDATE MILPO_Order_Types SET DocType = ?, AmendmentDocType = ? WHERE FormatNumber = ?", oCnn)
                    oCmd.Parameters.AddWithValue("@DocType", txtTypeMapValue.Text)
                    oCmd.Parameters.AddWithValue("@AmendmentDocType", txtAmTypeValue.Text)
                    oCmd.Parameters.AddWithValue("@FormatNumber", miOrderTypeID)
                    ' Zero rows updated means the format number has no row yet. The INSERT reuses
                    ' the same three parameters, whose order fits it too. For example, with order
                    ' type 12 absent, the UPDATE touches nothing and the INSERT adds (doc type,
                    ' amendment type, 12).
                    If oCmd.ExecuteNonQuery() = 0 Then
                        oCmd.CommandText = "INSERT INTO MILPO_Order_Types (DocType, AmendmentDocType, FormatNumber) VALUES (?, ?, ?)"
                        oCmd.ExecuteNonQuery()
                    End If
                Finally
                    ' Finally closes the connection even when a command fails; the error then
                    ' reaches the outer Catch.
                    oCnn.Close()
                End Try
            Else
                ' Each file keeps one value per order type: the doc type in typemap.xml and the
                ' amendment doc type in amtypemap.xml.
                SaveTypeMapFile("typemap.xml", txtTypeMapValue.Text)
                SaveTypeMapFile("amtypemap.xml", txtAmTypeValue.Text)
            End If

            ' Clearing the pick makes another Save without a new lookup stop at the guard above.
            miOrderTypeID = 0
            txtTypeMapType.Text = ""
            txtTypeMapValue.Text = ""
            txtAmTypeValue.Text = ""
            ' Reloading shows the saved mapping from whichever source was written.
            LoadTypeMap()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSaveTypeMap_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the order types mapped: FormatNumber, DocType and AmendmentDocType.
    ''' </summary>
    Private Sub LoadTypeMap()
        Try
            Dim oTypes As DataTable

            ' Both branches produce the same three columns, so the grid looks the same whichever
            ' source is active.
            If GetValue(enConfigKey.RCAS8).ToUpper = "TRUE" Then
                oTypes = DataSQL(sCN(), "SELECT FormatNumber, DocType, AmendmentDocType FROM MILPO_Order_Types ORDER BY FormatNumber", CommandType.Text).Tables(0)
            Else
                ' Amendment values are looked up per order type from this table instead of being
                ' joined by position.
                Dim oAmendments As DataTable = ReadTypeMapFile("amtypemap.xml").Tables("TypeMap")

                ' Untyped columns hold text, matching what the XML files give.
                oTypes = New DataTable
                oTypes.Columns.Add("FormatNumber")
                oTypes.Columns.Add("DocType")
                oTypes.Columns.Add("AmendmentDocType")
                For Each oType As DataRow In ReadTypeMapFile("typemap.xml").Tables("TypeMap").Rows
                    ' The ID is quoted because the file column holds text; order type 7 becomes
                    ' the filter "OrderTypeID = '7'".
                    Dim aoAmendment() As DataRow = oAmendments.Select("OrderTypeID = '" & oType("OrderTypeID").ToString & "'")
                    ' An order type with no amendment entry shows "". Amendment entries with no
                    ' typemap.xml row are not listed.
                    oTypes.Rows.Add(oType("OrderTypeID"), oType("Value"), If(aoAmendment.Length > 0, aoAmendment(0)("Value"), ""))
                Next
            End If

            grdTypeMap.DataSource = oTypes
            FormatGrid(grdTypeMap)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".LoadTypeMap"
            ' Rethrown rather than handled, so Load and cmdSaveTypeMap report the error through
            ' their own Catch.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' A type map file of the program folder (TypeMap rows of OrderTypeID and Value).
    ''' </summary>
    Private Function ReadTypeMapFile(ByVal sFile As String) As DataSet
        Dim oDS As New DataSet

        ' The file is read from the program's folder; ReadXml throws when it is missing. Auto mode
        ' uses a schema written into the file, such as the one SaveTypeMapFile writes.
        oDS.ReadXml(Application.StartupPath & "\" & sFile, XmlReadMode.Auto)
        Return oDS
    End Function

    ''' <summary>
    ''' Sets sValue for the order type looked up in a type map file, adding its row when missing.
    ''' </summary>
    Private Sub SaveTypeMapFile(ByVal sFile As String, ByVal sValue As String)
        Dim oDS As DataSet = ReadTypeMapFile(sFile)
        ' The ID is quoted, as in LoadTypeMap, to match the text column.
        Dim aoRows() As DataRow = oDS.Tables("TypeMap").Select("OrderTypeID = '" & miOrderTypeID & "'")

        If aoRows.Length > 0 Then
            aoRows(0)("Value") = sValue
        Else
            ' Values are placed by column position, so the table must have OrderTypeID first and
            ' Value second.
            oDS.Tables("TypeMap").Rows.Add(miOrderTypeID.ToString, sValue)
        End If
        ' The whole file is rewritten with its schema inline, so the next read restores the same
        ' columns.
        oDS.WriteXml(Application.StartupPath & "\" & sFile, XmlWriteMode.WriteSchema)
    End Sub

    Private Sub cmdSaveMILPOOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveMILPOOrder.Click
        Try
            ' Boolean.ToString writes "True" or "False"; Load compares this key without regard to
            ' case.
            SetValue(enConfigKey.SPLIT_BATCHES, ckBoxSplit.Checked.ToString)
            Me.Close()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSaveMILPOOrder_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

#End Region

#Region " AFCOS "

    Private Sub cmdAFCOSAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAFCOSAdd.Click
        Try
            Dim ofrmMOBConfig As New frmMOBConfig
            ' The boxes belong to the dialog form. ShowDialog hides the form rather than disposing
            ' it, so they can still be read after it closes.
            Dim aoBoxes() As TextBox = AFCOSTypeBoxes(ofrmMOBConfig)

            If ofrmMOBConfig.ShowDialog(Me) = DialogResult.OK Then
                ' NewRow is not in the table until Rows.Add, after which its Added state makes
                ' SaveAFCOSTypes INSERT it. Cancelling the dialog adds nothing.
                Dim oRow As DataRow = moAFCOSTypes.NewRow
                For i As Integer = 0 To aoBoxes.Length - 1
                    ' Boxes and columns are paired by index, which is why AFCOSTypeBoxes and
                    ' masAFCOSColumns must keep the same order.
                    oRow(masAFCOSColumns(i)) = AFCOSTypeValue(aoBoxes(i))
                Next
                moAFCOSTypes.Rows.Add(oRow)
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdAFCOSAdd_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Edits the format double-clicked in frmMOBConfig.
    ''' </summary>
    Private Sub grdMOBTypeMap_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMOBTypeMap.DoubleClick
        Try
            ' Only a double-click inside a row edits it, not one on a header or a scrollbar.
            Dim oElement As Infragistics.Win.UIElement = grdMOBTypeMap.DisplayLayout.UIElement.ElementFromPoint(grdMOBTypeMap.PointToClient(Control.MousePosition))
            ' Without an active row, or when no row element lies under the pointer, nothing opens.
            If grdMOBTypeMap.ActiveRow Is Nothing OrElse oElement Is Nothing OrElse oElement.GetAncestor(GetType(RowUIElement)) Is Nothing Then Exit Sub

            Dim ofrmMOBConfig As New frmMOBConfig
            Dim aoBoxes() As TextBox = AFCOSTypeBoxes(ofrmMOBConfig)

            For i As Integer = 0 To aoBoxes.Length - 1
                ' Cell.Text is the shown text, so a NULL fills its box with "", and AFCOSTypeValue
                ' turns an unchanged empty box back into NULL.
                aoBoxes(i).Text = grdMOBTypeMap.ActiveRow.Cells(masAFCOSColumns(i)).Text
            Next
            If ofrmMOBConfig.ShowDialog(Me) = DialogResult.OK Then
                For i As Integer = 0 To aoBoxes.Length - 1
                    ' Setting Value marks an unchanged row Modified and keeps its original DocName
                    ' for the UPDATE's WHERE. A row still Added stays Added and is inserted with
                    ' the edited values.
                    grdMOBTypeMap.ActiveRow.Cells(masAFCOSColumns(i)).Value = AFCOSTypeValue(aoBoxes(i))
                Next
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".grdMOBTypeMap_DoubleClick"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' The boxes of frmMOBConfig in the order of masAFCOSColumns.
    ''' </summary>
    Private Function AFCOSTypeBoxes(ByVal ofrmMOBConfig As frmMOBConfig) As TextBox()
        With ofrmMOBConfig
            ' Changing this list or masAFCOSColumns means changing the other, since both are
            ' matched by index in the add, edit and save code.
            Return New TextBox() {.txtDocType, .txtSearchText, .txtSubSearchText, .txtEffectiveDateSearch, .txtEffectiveDateMaxLength, .txtDocName}
        End With
    End Function

    ''' <summary>
    ''' A box left empty stores NULL.
    ''' </summary>
    Private Function AFCOSTypeValue(ByVal oTextBox As TextBox) As Object
        ' Only a truly empty box becomes NULL; a box holding spaces is stored as typed.
        If oTextBox.Text = "" Then Return DBNull.Value
        Return oTextBox.Text
    End Function

    ''' <summary>
    ''' Writes the formats added or changed to AFCOSType.
    ''' </summary>
    Private Sub SaveAFCOSTypes()
        ' GetChanges returns a copy holding only added and modified rows, with their RowState and
        ' original values, or Nothing when there are none.
        Dim oChanges As DataTable = moAFCOSTypes.GetChanges(DataRowState.Added Or DataRowState.Modified)
        If oChanges Is Nothing Then Exit Sub

        Dim oCnn As OleDb.OleDbConnection = CNN(sCN())
        Try
            For Each oRow As DataRow In oChanges.Rows
                ' INSERT is the default; modified rows switch the text to UPDATE below.
                Dim oCmd As New OleDb.OleDbCommand("INSERT INTO AFCOSType (DocType, SearchText, SubSearchText, EffectiveDateSearchText, EffectiveDateMaxLength, DocName) VALUES (?, ?, ?, ?, ?, ?)", oCnn)

                If oRow.RowState = DataRowState.Modified Then
                    oCmd.CommandText = "UPDATE AFCOSType SET DocType = ?, SearchText = ?, SubSearchText = ?, EffectiveDateSearchText = ?, EffectiveDateMaxLength = ?, DocName = ? WHERE DocName = ?"
                End If
                ' Parameters follow masAFCOSColumns, which matches the "?" order in both
                ' statements; the UPDATE's extra placeholder is filled after the loop.
                For Each sColumn As String In masAFCOSColumns
                    oCmd.Parameters.AddWithValue("@" & sColumn, oRow(sColumn))
                Next
                ' The original DocName locates the stored row. Renaming "A" to "B" runs SET ...
                ' DocName = 'B' WHERE DocName = 'A'.
                If oRow.RowState = DataRowState.Modified Then oCmd.Parameters.AddWithValue("@OldDocName", oRow("DocName", DataRowVersion.Original))
                oCmd.ExecuteNonQuery()
            Next
            ' Runs only after every command succeeds. It marks the bound table unchanged, so
            ' frmConfigure_Closing no longer offers to save.
            moAFCOSTypes.AcceptChanges()
        Finally
            ' The connection is closed even when a command fails; the error then goes to the
            ' caller's Catch.
            oCnn.Close()
        End Try
    End Sub

    Private Sub cmdSaveAFCOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAFCOS.Click
        Try
            ' The header is stored before the formats. If SaveAFCOSTypes throws, the header stays
            ' saved, Close is skipped and the form stays open with its rows still pending.
            SetValue(enConfigKey.AFCOS_HEADER, txtAFCOSHeader.Text)
            SaveAFCOSTypes()
            Me.Close()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSaveAFCOS_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

#End Region

#Region " License "

    ''' <summary>
    ''' Says why the stored licence key does not pass twLicenseKey's check; empty when it does.
    ''' </summary>
    Private Sub ShowLicenseState()
        Dim oLicense As New twLicenseKey

        ' Expiry is checked only for a key that fails the check, so an expired key gets its own
        ' message before the general one.
        If oLicense.CheckValidLicense Then
            LblLicenseMsg.Text = ""
        ElseIf oLicense.LicenseExpired Then
            LblLicenseMsg.Text = "The license key has expired."
        Else
            LblLicenseMsg.Text = "The license key is not valid."
        End If
    End Sub

    Private Sub cmdSaveLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveLicense.Click
        Try
            SetValue(enConfigKey.LICENSE_KEY, txtLicense.Text)
            ' The state is taken from the combo's text, so a value typed rather than picked is
            ' stored as well.
            SetValue(enConfigKey.LICENSEE_STATE, cboState.Text)
            Me.Close()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSaveLicense_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

#End Region

End Class
