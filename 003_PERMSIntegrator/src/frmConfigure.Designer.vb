Partial Class frmConfigure
    Inherits PERMSIntegrator.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigure))
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.oFolderBrowserDlg = New System.Windows.Forms.FolderBrowserDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.tpSystem = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ckboxUsePdfToSendDocs = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtAcrobatReader = New System.Windows.Forms.TextBox()
        Me.cmdBrowsePDF = New System.Windows.Forms.Button()
        Me.ckboxLogData = New System.Windows.Forms.CheckBox()
        Me.txtWordPath = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmdButton_PathToWord = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtPrinterDriver = New System.Windows.Forms.TextBox()
        Me.txtPrinterPort = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lnkPrinter = New System.Windows.Forms.LinkLabel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ckBoxTiffdb = New System.Windows.Forms.CheckBox()
        Me.txtXMLImportDirectory = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.tpTypeMap = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.grdTypeMap = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ckBoxSplit = New System.Windows.Forms.CheckBox()
        Me.cmdCancelMILPOOrder = New System.Windows.Forms.Button()
        Me.cmdSaveMILPOOrder = New System.Windows.Forms.Button()
        Me.txtAmTypeValue = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmdOrderType = New System.Windows.Forms.Button()
        Me.txtTypeMapValue = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTypeMapType = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdSaveTypeMap = New System.Windows.Forms.Button()
        Me.tabConfigure = New System.Windows.Forms.TabControl()
        Me.tbDatabase = New System.Windows.Forms.TabPage()
        Me.cmdCancelDatabase = New System.Windows.Forms.Button()
        Me.cmdSaveDatabase = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnLinkedServerConnection = New System.Windows.Forms.RadioButton()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.rbtnDirectConnection = New System.Windows.Forms.RadioButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cboProvider = New System.Windows.Forms.ComboBox()
        Me.cmdTestOracle = New System.Windows.Forms.Button()
        Me.txtOraclePassword = New System.Windows.Forms.TextBox()
        Me.txtOracleLogin = New System.Windows.Forms.TextBox()
        Me.txtOracleServer = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.radAuthenticationMethodSQL = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.radAuthenticationMethodWindows = New System.Windows.Forms.RadioButton()
        Me.cmdTestSQLServer = New System.Windows.Forms.Button()
        Me.txtSQLPassword = New System.Windows.Forms.TextBox()
        Me.txtSQLLogin = New System.Windows.Forms.TextBox()
        Me.txtSQLServer = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.optAyeDt = New System.Windows.Forms.RadioButton()
        Me.optReportRunDt = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.optNGBRCAS8 = New System.Windows.Forms.RadioButton()
        Me.optNGBRCAS7 = New System.Windows.Forms.RadioButton()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtNGB23DocType = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmdCancelRPAM = New System.Windows.Forms.Button()
        Me.cmdSaveRPAM = New System.Windows.Forms.Button()
        Me.tpPQR = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtPQREnlistedDocType = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtPQROfficerDocType = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cmdCancelPQR = New System.Windows.Forms.Button()
        Me.cmdSavePQR = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.tpMOB = New System.Windows.Forms.TabPage()
        Me.pnlMOBTypes = New System.Windows.Forms.Panel()
        Me.cmdCancelAFCOS = New System.Windows.Forms.Button()
        Me.cmdSaveAFCOS = New System.Windows.Forms.Button()
        Me.cmdAFCOSAdd = New System.Windows.Forms.Button()
        Me.grdMOBTypeMap = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.pnlMOBTop = New System.Windows.Forms.Panel()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.txtAFCOSHeader = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.tbLicenseKey = New System.Windows.Forms.TabPage()
        Me.cmdCancelLicense = New System.Windows.Forms.Button()
        Me.cmdSaveLicense = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LblLicenseMsg = New System.Windows.Forms.Label()
        Me.cboState = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtLicense = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.oFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.tpSystem.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tpTypeMap.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.grdTypeMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.tabConfigure.SuspendLayout()
        Me.tbDatabase.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.tpPQR.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.tpMOB.SuspendLayout()
        Me.pnlMOBTypes.SuspendLayout()
        CType(Me.grdMOBTypeMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMOBTop.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.tbLicenseKey.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tpSystem
        '
        Me.tpSystem.BackColor = System.Drawing.SystemColors.Control
        Me.tpSystem.Controls.Add(Me.GroupBox9)
        Me.tpSystem.Controls.Add(Me.GroupBox3)
        Me.tpSystem.Controls.Add(Me.Label21)
        Me.tpSystem.Controls.Add(Me.Label17)
        Me.tpSystem.Controls.Add(Me.txtPrinterDriver)
        Me.tpSystem.Controls.Add(Me.txtPrinterPort)
        Me.tpSystem.Controls.Add(Me.Label16)
        Me.tpSystem.Controls.Add(Me.Label15)
        Me.tpSystem.Controls.Add(Me.lnkPrinter)
        Me.tpSystem.Controls.Add(Me.cmdCancel)
        Me.tpSystem.Controls.Add(Me.cmdSave)
        Me.tpSystem.Controls.Add(Me.Label6)
        Me.tpSystem.Controls.Add(Me.GroupBox4)
        Me.tpSystem.Controls.Add(Me.GroupBox5)
        Me.tpSystem.Location = New System.Drawing.Point(4, 25)
        Me.tpSystem.Name = "tpSystem"
        Me.tpSystem.Size = New System.Drawing.Size(627, 596)
        Me.tpSystem.TabIndex = 0
        Me.tpSystem.Text = "System"
        Me.tpSystem.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label5)
        Me.GroupBox9.Controls.Add(Me.ckboxUsePdfToSendDocs)
        Me.GroupBox9.Location = New System.Drawing.Point(29, 418)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(554, 103)
        Me.GroupBox9.TabIndex = 27
        Me.GroupBox9.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 43)
        Me.Label5.MaximumSize = New System.Drawing.Size(550, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(540, 39)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'ckboxUsePdfToSendDocs
        '
        Me.ckboxUsePdfToSendDocs.AutoSize = True
        Me.ckboxUsePdfToSendDocs.Location = New System.Drawing.Point(9, 19)
        Me.ckboxUsePdfToSendDocs.Name = "ckboxUsePdfToSendDocs"
        Me.ckboxUsePdfToSendDocs.Size = New System.Drawing.Size(378, 17)
        Me.ckboxUsePdfToSendDocs.TabIndex = 3
        Me.ckboxUsePdfToSendDocs.Text = "Use PDF to send documents to the PERMS Integrator printer instead of IE."
        Me.ckboxUsePdfToSendDocs.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.txtAcrobatReader)
        Me.GroupBox3.Controls.Add(Me.cmdBrowsePDF)
        Me.GroupBox3.Controls.Add(Me.ckboxLogData)
        Me.GroupBox3.Controls.Add(Me.txtWordPath)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.cmdButton_PathToWord)
        Me.GroupBox3.Location = New System.Drawing.Point(29, 299)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(554, 103)
        Me.GroupBox3.TabIndex = 26
        Me.GroupBox3.TabStop = False
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(7, 44)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(131, 16)
        Me.Label38.TabIndex = 26
        Me.Label38.Text = "Path to Adobe Acrobat:"
        '
        'txtAcrobatReader
        '
        Me.txtAcrobatReader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAcrobatReader.Location = New System.Drawing.Point(168, 45)
        Me.txtAcrobatReader.Name = "txtAcrobatReader"
        Me.txtAcrobatReader.Size = New System.Drawing.Size(284, 20)
        Me.txtAcrobatReader.TabIndex = 24
        '
        'cmdBrowsePDF
        '
        Me.cmdBrowsePDF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBrowsePDF.Location = New System.Drawing.Point(458, 45)
        Me.cmdBrowsePDF.Name = "cmdBrowsePDF"
        Me.cmdBrowsePDF.Size = New System.Drawing.Size(56, 21)
        Me.cmdBrowsePDF.TabIndex = 25
        Me.cmdBrowsePDF.Text = "&Browse"
        '
        'ckboxLogData
        '
        Me.ckboxLogData.AutoSize = True
        Me.ckboxLogData.Location = New System.Drawing.Point(10, 78)
        Me.ckboxLogData.Name = "ckboxLogData"
        Me.ckboxLogData.Size = New System.Drawing.Size(196, 17)
        Me.ckboxLogData.TabIndex = 3
        Me.ckboxLogData.Text = "Log data to PERMSIntegrator.txt file"
        Me.ckboxLogData.UseVisualStyleBackColor = True
        '
        'txtWordPath
        '
        Me.txtWordPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWordPath.Location = New System.Drawing.Point(168, 18)
        Me.txtWordPath.Name = "txtWordPath"
        Me.txtWordPath.Size = New System.Drawing.Size(284, 20)
        Me.txtWordPath.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(7, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(163, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Path to Microsoft Word:"
        '
        'cmdButton_PathToWord
        '
        Me.cmdButton_PathToWord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdButton_PathToWord.Location = New System.Drawing.Point(458, 18)
        Me.cmdButton_PathToWord.Name = "cmdButton_PathToWord"
        Me.cmdButton_PathToWord.Size = New System.Drawing.Size(56, 21)
        Me.cmdButton_PathToWord.TabIndex = 2
        Me.cmdButton_PathToWord.Text = "&Browse"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(36, 132)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(84, 16)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Kofax SetUp"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(36, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(119, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Printer SetUp"
        '
        'txtPrinterDriver
        '
        Me.txtPrinterDriver.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrinterDriver.Enabled = False
        Me.txtPrinterDriver.Location = New System.Drawing.Point(197, 93)
        Me.txtPrinterDriver.Name = "txtPrinterDriver"
        Me.txtPrinterDriver.Size = New System.Drawing.Size(217, 20)
        Me.txtPrinterDriver.TabIndex = 7
        '
        'txtPrinterPort
        '
        Me.txtPrinterPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrinterPort.Enabled = False
        Me.txtPrinterPort.Location = New System.Drawing.Point(197, 65)
        Me.txtPrinterPort.Name = "txtPrinterPort"
        Me.txtPrinterPort.Size = New System.Drawing.Size(217, 20)
        Me.txtPrinterPort.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(36, 97)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(119, 16)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Printer Driver:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(36, 69)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(119, 16)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Printer Port:"
        '
        'lnkPrinter
        '
        Me.lnkPrinter.Location = New System.Drawing.Point(197, 41)
        Me.lnkPrinter.Name = "lnkPrinter"
        Me.lnkPrinter.Size = New System.Drawing.Size(217, 14)
        Me.lnkPrinter.TabIndex = 3
        Me.lnkPrinter.TabStop = True
        Me.lnkPrinter.Text = "Select Printer"
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(247, 537)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Location = New System.Drawing.Point(163, 537)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 25
        Me.cmdSave.Text = "&Save"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(36, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Export Printer:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(29, 29)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(554, 91)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ckBoxTiffdb)
        Me.GroupBox5.Controls.Add(Me.txtXMLImportDirectory)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.chkBold)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.cmdBrowse)
        Me.GroupBox5.Location = New System.Drawing.Point(29, 151)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(554, 133)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        '
        'ckBoxTiffdb
        '
        Me.ckBoxTiffdb.AutoSize = True
        Me.ckBoxTiffdb.Location = New System.Drawing.Point(10, 110)
        Me.ckBoxTiffdb.Name = "ckBoxTiffdb"
        Me.ckBoxTiffdb.Size = New System.Drawing.Size(173, 17)
        Me.ckBoxTiffdb.TabIndex = 26
        Me.ckBoxTiffdb.Text = "Save TIFF Images in Database"
        Me.ckBoxTiffdb.UseVisualStyleBackColor = True
        '
        'txtXMLImportDirectory
        '
        Me.txtXMLImportDirectory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtXMLImportDirectory.Location = New System.Drawing.Point(168, 18)
        Me.txtXMLImportDirectory.Name = "txtXMLImportDirectory"
        Me.txtXMLImportDirectory.Size = New System.Drawing.Size(284, 20)
        Me.txtXMLImportDirectory.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 50)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "NOTE: this is the folder that" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PERMS monitors for XML" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "index files and TIFF imag" & _
            "es."
        '
        'chkBold
        '
        Me.chkBold.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBold.Location = New System.Drawing.Point(168, 44)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Size = New System.Drawing.Size(182, 21)
        Me.chkBold.TabIndex = 23
        Me.chkBold.Text = "Make Tiff output bolder"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(7, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(163, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "PERMS XML Import Directory:"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBrowse.Location = New System.Drawing.Point(458, 18)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(56, 21)
        Me.cmdBrowse.TabIndex = 2
        Me.cmdBrowse.Text = "&Browse"
        '
        'tpTypeMap
        '
        Me.tpTypeMap.Controls.Add(Me.Panel2)
        Me.tpTypeMap.Controls.Add(Me.Panel1)
        Me.tpTypeMap.Location = New System.Drawing.Point(4, 25)
        Me.tpTypeMap.Name = "tpTypeMap"
        Me.tpTypeMap.Size = New System.Drawing.Size(627, 596)
        Me.tpTypeMap.TabIndex = 1
        Me.tpTypeMap.Text = "MILPO Order"
        Me.tpTypeMap.UseVisualStyleBackColor = True
        Me.tpTypeMap.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.grdTypeMap)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(627, 384)
        Me.Panel2.TabIndex = 2
        '
        'grdTypeMap
        '
        Appearance8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grdTypeMap.DisplayLayout.Override.EditCellAppearance = Appearance8
        Me.grdTypeMap.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Vertical
        Me.grdTypeMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTypeMap.Location = New System.Drawing.Point(0, 0)
        Me.grdTypeMap.Name = "grdTypeMap"
        Me.grdTypeMap.Size = New System.Drawing.Size(627, 384)
        Me.grdTypeMap.TabIndex = 0
        Me.grdTypeMap.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ckBoxSplit)
        Me.Panel1.Controls.Add(Me.cmdCancelMILPOOrder)
        Me.Panel1.Controls.Add(Me.cmdSaveMILPOOrder)
        Me.Panel1.Controls.Add(Me.txtAmTypeValue)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.cmdOrderType)
        Me.Panel1.Controls.Add(Me.txtTypeMapValue)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtTypeMapType)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.cmdSaveTypeMap)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 384)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(627, 212)
        Me.Panel1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(39, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 16)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "*:"
        '
        'ckBoxSplit
        '
        Me.ckBoxSplit.AutoSize = True
        Me.ckBoxSplit.Location = New System.Drawing.Point(11, 133)
        Me.ckBoxSplit.Name = "ckBoxSplit"
        Me.ckBoxSplit.Size = New System.Drawing.Size(280, 17)
        Me.ckBoxSplit.TabIndex = 46
        Me.ckBoxSplit.Text = "Create a different PERMS batch for each organization"
        Me.ckBoxSplit.UseVisualStyleBackColor = True
        '
        'cmdCancelMILPOOrder
        '
        Me.cmdCancelMILPOOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelMILPOOrder.Location = New System.Drawing.Point(206, 166)
        Me.cmdCancelMILPOOrder.Name = "cmdCancelMILPOOrder"
        Me.cmdCancelMILPOOrder.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancelMILPOOrder.TabIndex = 45
        Me.cmdCancelMILPOOrder.Text = "&Cancel"
        '
        'cmdSaveMILPOOrder
        '
        Me.cmdSaveMILPOOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveMILPOOrder.Location = New System.Drawing.Point(125, 166)
        Me.cmdSaveMILPOOrder.Name = "cmdSaveMILPOOrder"
        Me.cmdSaveMILPOOrder.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveMILPOOrder.TabIndex = 44
        Me.cmdSaveMILPOOrder.Text = "&Save"
        '
        'txtAmTypeValue
        '
        Me.txtAmTypeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmTypeValue.Location = New System.Drawing.Point(126, 58)
        Me.txtAmTypeValue.Name = "txtAmTypeValue"
        Me.txtAmTypeValue.Size = New System.Drawing.Size(155, 20)
        Me.txtAmTypeValue.TabIndex = 4
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 58)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(121, 20)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "Amendment Doc Type:"
        '
        'cmdOrderType
        '
        Me.cmdOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOrderType.Location = New System.Drawing.Point(294, 4)
        Me.cmdOrderType.Name = "cmdOrderType"
        Me.cmdOrderType.Size = New System.Drawing.Size(75, 20)
        Me.cmdOrderType.TabIndex = 0
        Me.cmdOrderType.Text = "Lookup"
        '
        'txtTypeMapValue
        '
        Me.txtTypeMapValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTypeMapValue.Location = New System.Drawing.Point(126, 32)
        Me.txtTypeMapValue.Name = "txtTypeMapValue"
        Me.txtTypeMapValue.Size = New System.Drawing.Size(155, 20)
        Me.txtTypeMapValue.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Doc Type:"
        '
        'txtTypeMapType
        '
        Me.txtTypeMapType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTypeMapType.Enabled = False
        Me.txtTypeMapType.Location = New System.Drawing.Point(126, 4)
        Me.txtTypeMapType.Name = "txtTypeMapType"
        Me.txtTypeMapType.Size = New System.Drawing.Size(155, 20)
        Me.txtTypeMapType.TabIndex = 20
        Me.txtTypeMapType.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 16)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Type"
        '
        'cmdSaveTypeMap
        '
        Me.cmdSaveTypeMap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveTypeMap.Location = New System.Drawing.Point(126, 84)
        Me.cmdSaveTypeMap.Name = "cmdSaveTypeMap"
        Me.cmdSaveTypeMap.Size = New System.Drawing.Size(75, 21)
        Me.cmdSaveTypeMap.TabIndex = 2
        Me.cmdSaveTypeMap.Text = "Add"
        '
        'tabConfigure
        '
        Me.tabConfigure.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabConfigure.Controls.Add(Me.tpSystem)
        Me.tabConfigure.Controls.Add(Me.tbDatabase)
        Me.tabConfigure.Controls.Add(Me.TabPage2)
        Me.tabConfigure.Controls.Add(Me.tpPQR)
        Me.tabConfigure.Controls.Add(Me.tpTypeMap)
        Me.tabConfigure.Controls.Add(Me.tpMOB)
        Me.tabConfigure.Controls.Add(Me.tbLicenseKey)
        Me.tabConfigure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabConfigure.ItemSize = New System.Drawing.Size(46, 21)
        Me.tabConfigure.Location = New System.Drawing.Point(0, 0)
        Me.tabConfigure.Name = "tabConfigure"
        Me.tabConfigure.SelectedIndex = 0
        Me.tabConfigure.Size = New System.Drawing.Size(635, 625)
        Me.tabConfigure.TabIndex = 0
        '
        'tbDatabase
        '
        Me.tbDatabase.Controls.Add(Me.cmdCancelDatabase)
        Me.tbDatabase.Controls.Add(Me.cmdSaveDatabase)
        Me.tbDatabase.Controls.Add(Me.Label27)
        Me.tbDatabase.Controls.Add(Me.GroupBox2)
        Me.tbDatabase.Controls.Add(Me.Label36)
        Me.tbDatabase.Controls.Add(Me.GroupBox12)
        Me.tbDatabase.Location = New System.Drawing.Point(4, 25)
        Me.tbDatabase.Name = "tbDatabase"
        Me.tbDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.tbDatabase.Size = New System.Drawing.Size(627, 596)
        Me.tbDatabase.TabIndex = 8
        Me.tbDatabase.Text = "Database"
        Me.tbDatabase.UseVisualStyleBackColor = True
        '
        'cmdCancelDatabase
        '
        Me.cmdCancelDatabase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelDatabase.Location = New System.Drawing.Point(246, 514)
        Me.cmdCancelDatabase.Name = "cmdCancelDatabase"
        Me.cmdCancelDatabase.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancelDatabase.TabIndex = 25
        Me.cmdCancelDatabase.Text = "&Cancel"
        '
        'cmdSaveDatabase
        '
        Me.cmdSaveDatabase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveDatabase.Location = New System.Drawing.Point(165, 514)
        Me.cmdSaveDatabase.Name = "cmdSaveDatabase"
        Me.cmdSaveDatabase.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveDatabase.TabIndex = 24
        Me.cmdSaveDatabase.Text = "&Save"
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(22, 247)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(192, 16)
        Me.Label27.TabIndex = 22
        Me.Label27.Text = "Oracle Connection"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnLinkedServerConnection)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.rbtnDirectConnection)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.cboProvider)
        Me.GroupBox2.Controls.Add(Me.cmdTestOracle)
        Me.GroupBox2.Controls.Add(Me.txtOraclePassword)
        Me.GroupBox2.Controls.Add(Me.txtOracleLogin)
        Me.GroupBox2.Controls.Add(Me.txtOracleServer)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 266)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(554, 242)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        '
        'rbtnLinkedServerConnection
        '
        Me.rbtnLinkedServerConnection.AutoSize = True
        Me.rbtnLinkedServerConnection.Location = New System.Drawing.Point(99, 31)
        Me.rbtnLinkedServerConnection.Name = "rbtnLinkedServerConnection"
        Me.rbtnLinkedServerConnection.Size = New System.Drawing.Size(283, 17)
        Me.rbtnLinkedServerConnection.TabIndex = 16
        Me.rbtnLinkedServerConnection.Text = "Use the SQL Server linked server connection to RCAS"
        Me.rbtnLinkedServerConnection.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(86, 174)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 13)
        Me.Label29.TabIndex = 13
        Me.Label29.Text = "Server Password:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(106, 148)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(70, 13)
        Me.Label28.TabIndex = 12
        Me.Label28.Text = "Server Login:"
        '
        'rbtnDirectConnection
        '
        Me.rbtnDirectConnection.AutoSize = True
        Me.rbtnDirectConnection.Checked = True
        Me.rbtnDirectConnection.Location = New System.Drawing.Point(99, 54)
        Me.rbtnDirectConnection.Name = "rbtnDirectConnection"
        Me.rbtnDirectConnection.Size = New System.Drawing.Size(234, 17)
        Me.rbtnDirectConnection.TabIndex = 14
        Me.rbtnDirectConnection.TabStop = True
        Me.rbtnDirectConnection.Text = "Connect directly to RCAS from this computer"
        Me.rbtnDirectConnection.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(93, 89)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(83, 13)
        Me.Label30.TabIndex = 11
        Me.Label30.Text = "Oracle Provider:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(55, 122)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(121, 13)
        Me.Label23.TabIndex = 10
        Me.Label23.Text = "TNS Name Entry Name:"
        '
        'cboProvider
        '
        Me.cboProvider.Enabled = False
        Me.cboProvider.FormattingEnabled = True
        Me.cboProvider.Items.AddRange(New Object() {"OraOLEDB.Oracle"})
        Me.cboProvider.Location = New System.Drawing.Point(182, 89)
        Me.cboProvider.Name = "cboProvider"
        Me.cboProvider.Size = New System.Drawing.Size(216, 21)
        Me.cboProvider.TabIndex = 9
        '
        'cmdTestOracle
        '
        Me.cmdTestOracle.Location = New System.Drawing.Point(324, 200)
        Me.cmdTestOracle.Name = "cmdTestOracle"
        Me.cmdTestOracle.Size = New System.Drawing.Size(75, 23)
        Me.cmdTestOracle.TabIndex = 8
        Me.cmdTestOracle.Text = "Test"
        Me.cmdTestOracle.UseVisualStyleBackColor = True
        '
        'txtOraclePassword
        '
        Me.txtOraclePassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOraclePassword.Location = New System.Drawing.Point(182, 174)
        Me.txtOraclePassword.Name = "txtOraclePassword"
        Me.txtOraclePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOraclePassword.Size = New System.Drawing.Size(217, 20)
        Me.txtOraclePassword.TabIndex = 7
        '
        'txtOracleLogin
        '
        Me.txtOracleLogin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOracleLogin.Location = New System.Drawing.Point(182, 148)
        Me.txtOracleLogin.Name = "txtOracleLogin"
        Me.txtOracleLogin.Size = New System.Drawing.Size(217, 20)
        Me.txtOracleLogin.TabIndex = 5
        '
        'txtOracleServer
        '
        Me.txtOracleServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOracleServer.Location = New System.Drawing.Point(182, 122)
        Me.txtOracleServer.Name = "txtOracleServer"
        Me.txtOracleServer.Size = New System.Drawing.Size(217, 20)
        Me.txtOracleServer.TabIndex = 3
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(22, 20)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(316, 16)
        Me.Label36.TabIndex = 20
        Me.Label36.Text = "SQL Server Connection"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label37)
        Me.GroupBox12.Controls.Add(Me.Label32)
        Me.GroupBox12.Controls.Add(Me.Label31)
        Me.GroupBox12.Controls.Add(Me.radAuthenticationMethodSQL)
        Me.GroupBox12.Controls.Add(Me.Label10)
        Me.GroupBox12.Controls.Add(Me.radAuthenticationMethodWindows)
        Me.GroupBox12.Controls.Add(Me.cmdTestSQLServer)
        Me.GroupBox12.Controls.Add(Me.txtSQLPassword)
        Me.GroupBox12.Controls.Add(Me.txtSQLLogin)
        Me.GroupBox12.Controls.Add(Me.txtSQLServer)
        Me.GroupBox12.Location = New System.Drawing.Point(16, 39)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(554, 185)
        Me.GroupBox12.TabIndex = 21
        Me.GroupBox12.TabStop = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(62, 112)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(114, 13)
        Me.Label37.TabIndex = 29
        Me.Label37.Text = "SQL Server Password:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(82, 84)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(94, 13)
        Me.Label32.TabIndex = 28
        Me.Label32.Text = "SQL Server Login:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(80, 14)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(96, 13)
        Me.Label31.TabIndex = 27
        Me.Label31.Text = "SQL Server Name:"
        '
        'radAuthenticationMethodSQL
        '
        Me.radAuthenticationMethodSQL.AutoSize = True
        Me.radAuthenticationMethodSQL.Location = New System.Drawing.Point(182, 63)
        Me.radAuthenticationMethodSQL.Name = "radAuthenticationMethodSQL"
        Me.radAuthenticationMethodSQL.Size = New System.Drawing.Size(151, 17)
        Me.radAuthenticationMethodSQL.TabIndex = 26
        Me.radAuthenticationMethodSQL.Text = "&SQL Server Authentication"
        Me.radAuthenticationMethodSQL.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(59, 46)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(117, 13)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Authentication Method:"
        '
        'radAuthenticationMethodWindows
        '
        Me.radAuthenticationMethodWindows.AutoSize = True
        Me.radAuthenticationMethodWindows.Checked = True
        Me.radAuthenticationMethodWindows.Location = New System.Drawing.Point(182, 44)
        Me.radAuthenticationMethodWindows.Name = "radAuthenticationMethodWindows"
        Me.radAuthenticationMethodWindows.Size = New System.Drawing.Size(120, 17)
        Me.radAuthenticationMethodWindows.TabIndex = 25
        Me.radAuthenticationMethodWindows.TabStop = True
        Me.radAuthenticationMethodWindows.Text = "&Integrated Windows"
        Me.radAuthenticationMethodWindows.UseVisualStyleBackColor = True
        '
        'cmdTestSQLServer
        '
        Me.cmdTestSQLServer.Location = New System.Drawing.Point(324, 139)
        Me.cmdTestSQLServer.Name = "cmdTestSQLServer"
        Me.cmdTestSQLServer.Size = New System.Drawing.Size(75, 23)
        Me.cmdTestSQLServer.TabIndex = 23
        Me.cmdTestSQLServer.Text = "Test"
        Me.cmdTestSQLServer.UseVisualStyleBackColor = True
        '
        'txtSQLPassword
        '
        Me.txtSQLPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSQLPassword.Location = New System.Drawing.Point(182, 112)
        Me.txtSQLPassword.Name = "txtSQLPassword"
        Me.txtSQLPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSQLPassword.Size = New System.Drawing.Size(217, 20)
        Me.txtSQLPassword.TabIndex = 22
        '
        'txtSQLLogin
        '
        Me.txtSQLLogin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSQLLogin.Location = New System.Drawing.Point(182, 84)
        Me.txtSQLLogin.Name = "txtSQLLogin"
        Me.txtSQLLogin.Size = New System.Drawing.Size(217, 20)
        Me.txtSQLLogin.TabIndex = 20
        '
        'txtSQLServer
        '
        Me.txtSQLServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSQLServer.Location = New System.Drawing.Point(182, 14)
        Me.txtSQLServer.Name = "txtSQLServer"
        Me.txtSQLServer.Size = New System.Drawing.Size(217, 20)
        Me.txtSQLServer.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.GroupBox10)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.cmdCancelRPAM)
        Me.TabPage2.Controls.Add(Me.cmdSaveRPAM)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(627, 596)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "RPAM"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.optAyeDt)
        Me.GroupBox6.Controls.Add(Me.optReportRunDt)
        Me.GroupBox6.Location = New System.Drawing.Point(28, 166)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(554, 34)
        Me.GroupBox6.TabIndex = 45
        Me.GroupBox6.TabStop = False
        '
        'optAyeDt
        '
        Me.optAyeDt.Location = New System.Drawing.Point(159, 8)
        Me.optAyeDt.Name = "optAyeDt"
        Me.optAyeDt.Size = New System.Drawing.Size(150, 24)
        Me.optAyeDt.TabIndex = 1
        Me.optAyeDt.Text = "LAST_CLOSE_AYEDT"
        '
        'optReportRunDt
        '
        Me.optReportRunDt.Checked = True
        Me.optReportRunDt.Location = New System.Drawing.Point(16, 8)
        Me.optReportRunDt.Name = "optReportRunDt"
        Me.optReportRunDt.Size = New System.Drawing.Size(123, 24)
        Me.optReportRunDt.TabIndex = 0
        Me.optReportRunDt.TabStop = True
        Me.optReportRunDt.Text = "REPORT_RUN_DT"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(35, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(450, 16)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Select the date you want to use as the Effective Date for RPAM NGB23s"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.optNGBRCAS8)
        Me.GroupBox10.Controls.Add(Me.optNGBRCAS7)
        Me.GroupBox10.Location = New System.Drawing.Point(28, 105)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(554, 34)
        Me.GroupBox10.TabIndex = 43
        Me.GroupBox10.TabStop = False
        '
        'optNGBRCAS8
        '
        Me.optNGBRCAS8.Checked = True
        Me.optNGBRCAS8.Location = New System.Drawing.Point(159, 8)
        Me.optNGBRCAS8.Name = "optNGBRCAS8"
        Me.optNGBRCAS8.Size = New System.Drawing.Size(103, 24)
        Me.optNGBRCAS8.TabIndex = 1
        Me.optNGBRCAS8.TabStop = True
        Me.optNGBRCAS8.Text = "RCAS8.1"
        '
        'optNGBRCAS7
        '
        Me.optNGBRCAS7.Location = New System.Drawing.Point(16, 8)
        Me.optNGBRCAS7.Name = "optNGBRCAS7"
        Me.optNGBRCAS7.Size = New System.Drawing.Size(123, 24)
        Me.optNGBRCAS7.TabIndex = 0
        Me.optNGBRCAS7.Text = "Prior to RCAS8.1"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(35, 91)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(104, 16)
        Me.Label33.TabIndex = 42
        Me.Label33.Text = "Default Version"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.txtNGB23DocType)
        Me.GroupBox8.Location = New System.Drawing.Point(28, 42)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(554, 42)
        Me.GroupBox8.TabIndex = 41
        Me.GroupBox8.TabStop = False
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(119, 16)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "NGB23 Doc Type:"
        '
        'txtNGB23DocType
        '
        Me.txtNGB23DocType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNGB23DocType.Location = New System.Drawing.Point(144, 16)
        Me.txtNGB23DocType.Name = "txtNGB23DocType"
        Me.txtNGB23DocType.Size = New System.Drawing.Size(264, 20)
        Me.txtNGB23DocType.TabIndex = 0
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(35, 21)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(154, 16)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "RPAM Application SetUp"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCancelRPAM
        '
        Me.cmdCancelRPAM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelRPAM.Location = New System.Drawing.Point(246, 455)
        Me.cmdCancelRPAM.Name = "cmdCancelRPAM"
        Me.cmdCancelRPAM.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancelRPAM.TabIndex = 2
        Me.cmdCancelRPAM.Text = "&Cancel"
        '
        'cmdSaveRPAM
        '
        Me.cmdSaveRPAM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveRPAM.Location = New System.Drawing.Point(162, 455)
        Me.cmdSaveRPAM.Name = "cmdSaveRPAM"
        Me.cmdSaveRPAM.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveRPAM.TabIndex = 1
        Me.cmdSaveRPAM.Text = "&Save"
        '
        'tpPQR
        '
        Me.tpPQR.Controls.Add(Me.GroupBox7)
        Me.tpPQR.Controls.Add(Me.cmdCancelPQR)
        Me.tpPQR.Controls.Add(Me.cmdSavePQR)
        Me.tpPQR.Controls.Add(Me.Label24)
        Me.tpPQR.Location = New System.Drawing.Point(4, 25)
        Me.tpPQR.Name = "tpPQR"
        Me.tpPQR.Size = New System.Drawing.Size(627, 596)
        Me.tpPQR.TabIndex = 5
        Me.tpPQR.Text = "PQR"
        Me.tpPQR.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtPQREnlistedDocType)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.txtPQROfficerDocType)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Location = New System.Drawing.Point(32, 40)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(554, 80)
        Me.GroupBox7.TabIndex = 40
        Me.GroupBox7.TabStop = False
        '
        'txtPQREnlistedDocType
        '
        Me.txtPQREnlistedDocType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPQREnlistedDocType.Location = New System.Drawing.Point(144, 48)
        Me.txtPQREnlistedDocType.Name = "txtPQREnlistedDocType"
        Me.txtPQREnlistedDocType.Size = New System.Drawing.Size(264, 20)
        Me.txtPQREnlistedDocType.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(122, 16)
        Me.Label25.TabIndex = 36
        Me.Label25.Text = "Officer Doc Type:"
        '
        'txtPQROfficerDocType
        '
        Me.txtPQROfficerDocType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPQROfficerDocType.Location = New System.Drawing.Point(144, 16)
        Me.txtPQROfficerDocType.Name = "txtPQROfficerDocType"
        Me.txtPQROfficerDocType.Size = New System.Drawing.Size(264, 20)
        Me.txtPQROfficerDocType.TabIndex = 0
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 48)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(122, 16)
        Me.Label26.TabIndex = 38
        Me.Label26.Text = "Enlisted Doc Type:"
        '
        'cmdCancelPQR
        '
        Me.cmdCancelPQR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelPQR.Location = New System.Drawing.Point(246, 455)
        Me.cmdCancelPQR.Name = "cmdCancelPQR"
        Me.cmdCancelPQR.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancelPQR.TabIndex = 3
        Me.cmdCancelPQR.Text = "&Cancel"
        '
        'cmdSavePQR
        '
        Me.cmdSavePQR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSavePQR.Location = New System.Drawing.Point(162, 455)
        Me.cmdSavePQR.Name = "cmdSavePQR"
        Me.cmdSavePQR.Size = New System.Drawing.Size(75, 23)
        Me.cmdSavePQR.TabIndex = 2
        Me.cmdSavePQR.Text = "&Save"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(40, 21)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(104, 16)
        Me.Label24.TabIndex = 24
        Me.Label24.Text = "PQR Setup"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpMOB
        '
        Me.tpMOB.Controls.Add(Me.pnlMOBTypes)
        Me.tpMOB.Controls.Add(Me.pnlMOBTop)
        Me.tpMOB.Location = New System.Drawing.Point(4, 25)
        Me.tpMOB.Name = "tpMOB"
        Me.tpMOB.Size = New System.Drawing.Size(627, 596)
        Me.tpMOB.TabIndex = 7
        Me.tpMOB.Text = "AFCOS"
        Me.tpMOB.UseVisualStyleBackColor = True
        '
        'pnlMOBTypes
        '
        Me.pnlMOBTypes.Controls.Add(Me.cmdCancelAFCOS)
        Me.pnlMOBTypes.Controls.Add(Me.cmdSaveAFCOS)
        Me.pnlMOBTypes.Controls.Add(Me.cmdAFCOSAdd)
        Me.pnlMOBTypes.Controls.Add(Me.grdMOBTypeMap)
        Me.pnlMOBTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMOBTypes.Location = New System.Drawing.Point(0, 157)
        Me.pnlMOBTypes.Name = "pnlMOBTypes"
        Me.pnlMOBTypes.Size = New System.Drawing.Size(627, 439)
        Me.pnlMOBTypes.TabIndex = 29
        '
        'cmdCancelAFCOS
        '
        Me.cmdCancelAFCOS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelAFCOS.Location = New System.Drawing.Point(245, 366)
        Me.cmdCancelAFCOS.Name = "cmdCancelAFCOS"
        Me.cmdCancelAFCOS.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancelAFCOS.TabIndex = 6
        Me.cmdCancelAFCOS.Text = "&Cancel"
        '
        'cmdSaveAFCOS
        '
        Me.cmdSaveAFCOS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveAFCOS.Location = New System.Drawing.Point(161, 366)
        Me.cmdSaveAFCOS.Name = "cmdSaveAFCOS"
        Me.cmdSaveAFCOS.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveAFCOS.TabIndex = 5
        Me.cmdSaveAFCOS.Text = "&Save"
        '
        'cmdAFCOSAdd
        '
        Me.cmdAFCOSAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAFCOSAdd.Location = New System.Drawing.Point(0, 244)
        Me.cmdAFCOSAdd.Name = "cmdAFCOSAdd"
        Me.cmdAFCOSAdd.Size = New System.Drawing.Size(56, 21)
        Me.cmdAFCOSAdd.TabIndex = 4
        Me.cmdAFCOSAdd.Text = "&Add"
        '
        'grdMOBTypeMap
        '
        Me.grdMOBTypeMap.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Vertical
        Me.grdMOBTypeMap.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdMOBTypeMap.Location = New System.Drawing.Point(0, 0)
        Me.grdMOBTypeMap.Name = "grdMOBTypeMap"
        Me.grdMOBTypeMap.Size = New System.Drawing.Size(627, 238)
        Me.grdMOBTypeMap.TabIndex = 1
        Me.grdMOBTypeMap.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'pnlMOBTop
        '
        Me.pnlMOBTop.Controls.Add(Me.GroupBox11)
        Me.pnlMOBTop.Controls.Add(Me.Label35)
        Me.pnlMOBTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMOBTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlMOBTop.Name = "pnlMOBTop"
        Me.pnlMOBTop.Size = New System.Drawing.Size(627, 157)
        Me.pnlMOBTop.TabIndex = 28
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtAFCOSHeader)
        Me.GroupBox11.Controls.Add(Me.Label34)
        Me.GroupBox11.Location = New System.Drawing.Point(0, 32)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(554, 122)
        Me.GroupBox11.TabIndex = 2
        Me.GroupBox11.TabStop = False
        '
        'txtAFCOSHeader
        '
        Me.txtAFCOSHeader.Location = New System.Drawing.Point(88, 16)
        Me.txtAFCOSHeader.Multiline = True
        Me.txtAFCOSHeader.Name = "txtAFCOSHeader"
        Me.txtAFCOSHeader.Size = New System.Drawing.Size(384, 99)
        Me.txtAFCOSHeader.TabIndex = 0
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 20)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(72, 16)
        Me.Label34.TabIndex = 1
        Me.Label34.Text = "Header:"
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(0, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(175, 16)
        Me.Label35.TabIndex = 27
        Me.Label35.Text = "AFCOS Application SetUp"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbLicenseKey
        '
        Me.tbLicenseKey.Controls.Add(Me.cmdCancelLicense)
        Me.tbLicenseKey.Controls.Add(Me.cmdSaveLicense)
        Me.tbLicenseKey.Controls.Add(Me.GroupBox1)
        Me.tbLicenseKey.Controls.Add(Me.Label13)
        Me.tbLicenseKey.Location = New System.Drawing.Point(4, 25)
        Me.tbLicenseKey.Name = "tbLicenseKey"
        Me.tbLicenseKey.Size = New System.Drawing.Size(627, 596)
        Me.tbLicenseKey.TabIndex = 9
        Me.tbLicenseKey.Text = "License Key"
        Me.tbLicenseKey.UseVisualStyleBackColor = True
        '
        'cmdCancelLicense
        '
        Me.cmdCancelLicense.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelLicense.Location = New System.Drawing.Point(246, 455)
        Me.cmdCancelLicense.Name = "cmdCancelLicense"
        Me.cmdCancelLicense.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancelLicense.TabIndex = 44
        Me.cmdCancelLicense.Text = "&Cancel"
        '
        'cmdSaveLicense
        '
        Me.cmdSaveLicense.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveLicense.Location = New System.Drawing.Point(162, 455)
        Me.cmdSaveLicense.Name = "cmdSaveLicense"
        Me.cmdSaveLicense.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveLicense.TabIndex = 43
        Me.cmdSaveLicense.Text = "&Save"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LblLicenseMsg)
        Me.GroupBox1.Controls.Add(Me.cboState)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtLicense)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(554, 115)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        '
        'LblLicenseMsg
        '
        Me.LblLicenseMsg.ForeColor = System.Drawing.Color.Red
        Me.LblLicenseMsg.Location = New System.Drawing.Point(11, 78)
        Me.LblLicenseMsg.Name = "LblLicenseMsg"
        Me.LblLicenseMsg.Size = New System.Drawing.Size(380, 30)
        Me.LblLicenseMsg.TabIndex = 36
        '
        'cboState
        '
        Me.cboState.FormattingEnabled = True
        Me.cboState.Items.AddRange(New Object() {"AK-ARNG", "AL-ARNG", "AR-ARNG", "AZ-ARNG", "CA-ARNG", "CO-ARNG", "CT-ARNG", "DC-ARNG", "DE-ARNG", "FL-ARNG", "GA-ARNG", "GQ-ARNG", "HI-ARNG", "IA-ARNG", "ID-ARNG", "IL-ARNG", "IN-ARNG", "KS-ARNG", "KY-ARNG", _
            "LA-ARNG", "MA-ARNG", "MD-ARNG", "ME-ARNG", "MI-ARNG", "MN-ARNG", "MO-ARNG", "MS-ARNG", "MT-ARNG", "NC-ARNG", "ND-ARNG", "NE-ARNG", "NH-ARNG", "NJ-ARNG", "NM-ARNG", "NV-ARNG", "NY-ARNG", "OH-ARNG", "OK-ARNG", "OR-ARNG", "PA-ARNG", "PR-ARNG", _
            "RI-ARNG", "RQ-ARNG", "SC-ARNG", "SD-ARNG", "TN-ARNG", "TX-ARNG", "UT-ARNG", "VA-ARNG", "VI-ARNG", "VQ-ARNG", "VT-ARNG", "WA-ARNG", "WI-ARNG", "WV-ARNG", "WY-ARNG"})
        Me.cboState.Location = New System.Drawing.Point(144, 10)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(82, 21)
        Me.cboState.TabIndex = 35
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "State:"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 16)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "License Key:"
        '
        'txtLicense
        '
        Me.txtLicense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLicense.Location = New System.Drawing.Point(144, 43)
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.Size = New System.Drawing.Size(251, 20)
        Me.txtLicense.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(18, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(175, 16)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "License Key Registration"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'oFileDialog
        '
        Me.oFileDialog.RestoreDirectory = True
        '
        'frmConfigure
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(635, 625)
        Me.Controls.Add(Me.tabConfigure)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConfigure"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuration"
        Me.tpSystem.ResumeLayout(False)
        Me.tpSystem.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.tpTypeMap.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.grdTypeMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tabConfigure.ResumeLayout(False)
        Me.tbDatabase.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.tpPQR.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.tpMOB.ResumeLayout(False)
        Me.pnlMOBTypes.ResumeLayout(False)
        CType(Me.grdMOBTypeMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMOBTop.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.tbLicenseKey.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
