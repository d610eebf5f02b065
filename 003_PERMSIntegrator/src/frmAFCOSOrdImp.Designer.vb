<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAFCOSOrdImp
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAFCOSOrdImp))
        Me.pnlQuery = New System.Windows.Forms.Panel
        Me.btnVErrLog = New System.Windows.Forms.Button
        Me.btnViewErrorLog = New System.Windows.Forms.Button
        Me.chkSkipOrders = New System.Windows.Forms.CheckBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtDocumentType = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtEffectiveTo = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtEffectiveFrom = New System.Windows.Forms.DateTimePicker
        Me.txtSoldierSSN = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnImport = New System.Windows.Forms.Button
        Me.cboRank = New System.Windows.Forms.ComboBox
        Me.lblRank = New System.Windows.Forms.Label
        Me.txtFileSpec = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.cmdFind = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.lbPath = New System.Windows.Forms.Label
        Me.lblAlert = New System.Windows.Forms.RichTextBox
        Me.sbDA2_1 = New System.Windows.Forms.StatusBar
        Me.sbpDirections = New System.Windows.Forms.StatusBarPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grdMOBs = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.oFolderBrowserDlg = New System.Windows.Forms.FolderBrowserDialog
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.chkSkipFiles = New System.Windows.Forms.CheckBox
        Me.pnlQuery.SuspendLayout()
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.grdMOBs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlQuery
        '
        Me.pnlQuery.Controls.Add(Me.chkSkipFiles)
        Me.pnlQuery.Controls.Add(Me.btnVErrLog)
        Me.pnlQuery.Controls.Add(Me.btnViewErrorLog)
        Me.pnlQuery.Controls.Add(Me.chkSkipOrders)
        Me.pnlQuery.Controls.Add(Me.btnSearch)
        Me.pnlQuery.Controls.Add(Me.txtDocumentType)
        Me.pnlQuery.Controls.Add(Me.Label3)
        Me.pnlQuery.Controls.Add(Me.dtEffectiveTo)
        Me.pnlQuery.Controls.Add(Me.Label2)
        Me.pnlQuery.Controls.Add(Me.dtEffectiveFrom)
        Me.pnlQuery.Controls.Add(Me.txtSoldierSSN)
        Me.pnlQuery.Controls.Add(Me.Label4)
        Me.pnlQuery.Controls.Add(Me.btnImport)
        Me.pnlQuery.Controls.Add(Me.cboRank)
        Me.pnlQuery.Controls.Add(Me.lblRank)
        Me.pnlQuery.Controls.Add(Me.txtFileSpec)
        Me.pnlQuery.Controls.Add(Me.Label1)
        Me.pnlQuery.Controls.Add(Me.cmdBrowse)
        Me.pnlQuery.Controls.Add(Me.cmdFind)
        Me.pnlQuery.Controls.Add(Me.cmdClear)
        Me.pnlQuery.Controls.Add(Me.txtPath)
        Me.pnlQuery.Controls.Add(Me.lbPath)
        Me.pnlQuery.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlQuery.Location = New System.Drawing.Point(0, 42)
        Me.pnlQuery.Name = "pnlQuery"
        Me.pnlQuery.Size = New System.Drawing.Size(807, 91)
        Me.pnlQuery.TabIndex = 0
        '
        'btnVErrLog
        '
        Me.btnVErrLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVErrLog.Location = New System.Drawing.Point(174, 38)
        Me.btnVErrLog.Name = "btnVErrLog"
        Me.btnVErrLog.Size = New System.Drawing.Size(96, 23)
        Me.btnVErrLog.TabIndex = 33
        Me.btnVErrLog.Text = "View Error Log"
        '
        'btnViewErrorLog
        '
        Me.btnViewErrorLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewErrorLog.Location = New System.Drawing.Point(93, 38)
        Me.btnViewErrorLog.Name = "btnViewErrorLog"
        Me.btnViewErrorLog.Size = New System.Drawing.Size(75, 23)
        Me.btnViewErrorLog.TabIndex = 32
        Me.btnViewErrorLog.Text = "View Log"
        '
        'chkSkipOrders
        '
        Me.chkSkipOrders.AutoSize = True
        Me.chkSkipOrders.Checked = True
        Me.chkSkipOrders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSkipOrders.Location = New System.Drawing.Point(12, 67)
        Me.chkSkipOrders.Name = "chkSkipOrders"
        Me.chkSkipOrders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSkipOrders.Size = New System.Drawing.Size(236, 17)
        Me.chkSkipOrders.TabIndex = 31
        Me.chkSkipOrders.Text = "Skip Orders that have already been imported"
        Me.chkSkipOrders.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Location = New System.Drawing.Point(12, 38)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSearch.TabIndex = 29
        Me.btnSearch.Text = "Search"
        '
        'txtDocumentType
        '
        Me.txtDocumentType.Location = New System.Drawing.Point(505, 40)
        Me.txtDocumentType.Name = "txtDocumentType"
        Me.txtDocumentType.Size = New System.Drawing.Size(234, 20)
        Me.txtDocumentType.TabIndex = 28
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(361, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Document Type:"
        '
        'dtEffectiveTo
        '
        Me.dtEffectiveTo.Checked = False
        Me.dtEffectiveTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEffectiveTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dtEffectiveTo.Location = New System.Drawing.Point(625, 5)
        Me.dtEffectiveTo.Name = "dtEffectiveTo"
        Me.dtEffectiveTo.ShowCheckBox = True
        Me.dtEffectiveTo.Size = New System.Drawing.Size(114, 20)
        Me.dtEffectiveTo.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(361, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 21)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Effective Date Range:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtEffectiveFrom
        '
        Me.dtEffectiveFrom.Checked = False
        Me.dtEffectiveFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEffectiveFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dtEffectiveFrom.Location = New System.Drawing.Point(505, 5)
        Me.dtEffectiveFrom.Name = "dtEffectiveFrom"
        Me.dtEffectiveFrom.ShowCheckBox = True
        Me.dtEffectiveFrom.Size = New System.Drawing.Size(114, 20)
        Me.dtEffectiveFrom.TabIndex = 25
        '
        'txtSoldierSSN
        '
        Me.txtSoldierSSN.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.String
        Me.txtSoldierSSN.InputMask = "###-##-####"
        Me.txtSoldierSSN.Location = New System.Drawing.Point(250, 8)
        Me.txtSoldierSSN.Name = "txtSoldierSSN"
        Me.txtSoldierSSN.NonAutoSizeHeight = 20
        Me.txtSoldierSSN.Size = New System.Drawing.Size(70, 20)
        Me.txtSoldierSSN.TabIndex = 23
        Me.txtSoldierSSN.Text = "--"
        Me.txtSoldierSSN.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(193, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 21)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "SSN:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnImport
        '
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImport.Location = New System.Drawing.Point(12, 6)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 9
        Me.btnImport.Text = "Import"
        '
        'cboRank
        '
        Me.cboRank.FormattingEnabled = True
        Me.cboRank.Location = New System.Drawing.Point(601, 180)
        Me.cboRank.Name = "cboRank"
        Me.cboRank.Size = New System.Drawing.Size(87, 21)
        Me.cboRank.TabIndex = 8
        Me.cboRank.Visible = False
        '
        'lblRank
        '
        Me.lblRank.AutoSize = True
        Me.lblRank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRank.Location = New System.Drawing.Point(554, 184)
        Me.lblRank.Name = "lblRank"
        Me.lblRank.Size = New System.Drawing.Size(41, 13)
        Me.lblRank.TabIndex = 7
        Me.lblRank.Text = "Rank:"
        Me.lblRank.Visible = False
        '
        'txtFileSpec
        '
        Me.txtFileSpec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileSpec.Location = New System.Drawing.Point(90, 170)
        Me.txtFileSpec.Name = "txtFileSpec"
        Me.txtFileSpec.Size = New System.Drawing.Size(235, 20)
        Me.txtFileSpec.TabIndex = 4
        Me.txtFileSpec.Text = "*.doc"
        Me.txtFileSpec.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 170)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "File Spec:"
        Me.Label1.Visible = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBrowse.Location = New System.Drawing.Point(557, 169)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(56, 21)
        Me.cmdBrowse.TabIndex = 2
        Me.cmdBrowse.Text = "&Browse"
        Me.cmdBrowse.Visible = False
        '
        'cmdFind
        '
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Location = New System.Drawing.Point(635, 167)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 6
        Me.cmdFind.Text = "Find"
        Me.cmdFind.Visible = False
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClear.Location = New System.Drawing.Point(331, 167)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdClear.TabIndex = 5
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.Visible = False
        '
        'txtPath
        '
        Me.txtPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPath.Location = New System.Drawing.Point(90, 182)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(396, 20)
        Me.txtPath.TabIndex = 1
        Me.txtPath.Visible = False
        '
        'lbPath
        '
        Me.lbPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPath.Location = New System.Drawing.Point(18, 186)
        Me.lbPath.Name = "lbPath"
        Me.lbPath.Size = New System.Drawing.Size(37, 16)
        Me.lbPath.TabIndex = 0
        Me.lbPath.Text = "Path:"
        Me.lbPath.Visible = False
        '
        'lblAlert
        '
        Me.lblAlert.BackColor = System.Drawing.SystemColors.Control
        Me.lblAlert.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAlert.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlert.Location = New System.Drawing.Point(0, 0)
        Me.lblAlert.Name = "lblAlert"
        Me.lblAlert.ReadOnly = True
        Me.lblAlert.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.lblAlert.Size = New System.Drawing.Size(807, 42)
        Me.lblAlert.TabIndex = 33
        Me.lblAlert.Text = resources.GetString("lblAlert.Text")
        '
        'sbDA2_1
        '
        Me.sbDA2_1.Location = New System.Drawing.Point(0, 474)
        Me.sbDA2_1.Name = "sbDA2_1"
        Me.sbDA2_1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpDirections})
        Me.sbDA2_1.ShowPanels = True
        Me.sbDA2_1.Size = New System.Drawing.Size(807, 22)
        Me.sbDA2_1.TabIndex = 20
        Me.sbDA2_1.Text = "DA2-1"
        '
        'sbpDirections
        '
        Me.sbpDirections.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpDirections.Name = "sbpDirections"
        Me.sbpDirections.Text = "MOB folder Import"
        Me.sbpDirections.Width = 791
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grdMOBs)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 133)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(807, 341)
        Me.Panel1.TabIndex = 21
        '
        'grdMOBs
        '
        Me.grdMOBs.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdMOBs.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdMOBs.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Vertical
        Me.grdMOBs.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdMOBs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMOBs.Location = New System.Drawing.Point(0, 0)
        Me.grdMOBs.Name = "grdMOBs"
        Me.grdMOBs.Size = New System.Drawing.Size(807, 341)
        Me.grdMOBs.TabIndex = 0
        Me.grdMOBs.Text = "Results"
        Me.grdMOBs.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrint})
        Me.mnuFile.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuFile.Text = "&File"
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 0
        Me.mnuPrint.MergeOrder = 2
        Me.mnuPrint.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuPrint.Text = "&Export"
        '
        'chkSkipFiles
        '
        Me.chkSkipFiles.AutoSize = True
        Me.chkSkipFiles.Checked = True
        Me.chkSkipFiles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSkipFiles.Location = New System.Drawing.Point(276, 67)
        Me.chkSkipFiles.Name = "chkSkipFiles"
        Me.chkSkipFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSkipFiles.Size = New System.Drawing.Size(223, 17)
        Me.chkSkipFiles.TabIndex = 34
        Me.chkSkipFiles.Text = "Skip files that have already been imported"
        Me.chkSkipFiles.UseVisualStyleBackColor = True
        '
        'frmAFCOSOrdImp
        '
        Me.AcceptButton = Me.cmdFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(807, 496)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.sbDA2_1)
        Me.Controls.Add(Me.pnlQuery)
        Me.Controls.Add(Me.lblAlert)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmAFCOSOrdImp"
        Me.Text = "AFCOS Orders Import"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlQuery.ResumeLayout(False)
        Me.pnlQuery.PerformLayout()
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.grdMOBs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents pnlQuery As System.Windows.Forms.Panel
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents lbPath As System.Windows.Forms.Label
    Friend WithEvents sbDA2_1 As System.Windows.Forms.StatusBar
    Friend WithEvents sbpDirections As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents oFolderBrowserDlg As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents grdMOBs As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents txtFileSpec As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboRank As System.Windows.Forms.ComboBox
    Friend WithEvents lblRank As System.Windows.Forms.Label
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtDocumentType As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtEffectiveTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtEffectiveFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSoldierSSN As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkSkipOrders As System.Windows.Forms.CheckBox
    Friend WithEvents btnViewErrorLog As System.Windows.Forms.Button
    Friend WithEvents lblAlert As System.Windows.Forms.RichTextBox
    Friend WithEvents btnVErrLog As System.Windows.Forms.Button
    Friend WithEvents chkSkipFiles As System.Windows.Forms.CheckBox
End Class
