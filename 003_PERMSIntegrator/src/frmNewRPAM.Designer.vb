<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewRPAM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewRPAM))
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.dtEndRange = New System.Windows.Forms.DateTimePicker()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.pnlGridContainer = New System.Windows.Forms.Panel()
        Me.grdRPAMs = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.sbMILPOOrders = New System.Windows.Forms.StatusBar()
        Me.sbpDirections = New System.Windows.Forms.StatusBarPanel()
        Me.sbpLastOrder = New System.Windows.Forms.StatusBarPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUPC = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.btnSQL = New System.Windows.Forms.Button()
        Me.txtSeqCode = New System.Windows.Forms.TextBox()
        Me.ckboxIncludeSubordinates = New System.Windows.Forms.CheckBox()
        Me.txtSoldierName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.dtStartRange = New System.Windows.Forms.DateTimePicker()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdFindOrganization = New System.Windows.Forms.Button()
        Me.RPAMMainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuXML = New System.Windows.Forms.MenuItem()
        Me.mnuPrint = New System.Windows.Forms.MenuItem()
        Me.cboOrderType = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.pnlBody.SuspendLayout()
        Me.pnlGridContainer.SuspendLayout()
        CType(Me.grdRPAMs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLastOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        CType(Me.cboOrderType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdFind
        '
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Location = New System.Drawing.Point(91, 72)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 15
        Me.cmdFind.Text = "&Search"
        '
        'dtEndRange
        '
        Me.dtEndRange.Checked = False
        Me.dtEndRange.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEndRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dtEndRange.Location = New System.Drawing.Point(202, 44)
        Me.dtEndRange.Name = "dtEndRange"
        Me.dtEndRange.ShowCheckBox = True
        Me.dtEndRange.Size = New System.Drawing.Size(105, 20)
        Me.dtEndRange.TabIndex = 11
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.pnlGridContainer)
        Me.pnlBody.Controls.Add(Me.sbMILPOOrders)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 105)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(984, 529)
        Me.pnlBody.TabIndex = 15
        '
        'pnlGridContainer
        '
        Me.pnlGridContainer.Controls.Add(Me.grdRPAMs)
        Me.pnlGridContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGridContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlGridContainer.Name = "pnlGridContainer"
        Me.pnlGridContainer.Size = New System.Drawing.Size(984, 507)
        Me.pnlGridContainer.TabIndex = 2
        '
        'grdRPAMs
        '
        Me.grdRPAMs.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdRPAMs.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdRPAMs.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Automatic
        Me.grdRPAMs.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdRPAMs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRPAMs.Location = New System.Drawing.Point(0, 0)
        Me.grdRPAMs.Name = "grdRPAMs"
        Me.grdRPAMs.Size = New System.Drawing.Size(984, 507)
        Me.grdRPAMs.TabIndex = 0
        Me.grdRPAMs.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'sbMILPOOrders
        '
        Me.sbMILPOOrders.Location = New System.Drawing.Point(0, 507)
        Me.sbMILPOOrders.Name = "sbMILPOOrders"
        Me.sbMILPOOrders.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpDirections, Me.sbpLastOrder})
        Me.sbMILPOOrders.ShowPanels = True
        Me.sbMILPOOrders.Size = New System.Drawing.Size(984, 22)
        Me.sbMILPOOrders.TabIndex = 1
        Me.sbMILPOOrders.Text = "Order"
        '
        'sbpDirections
        '
        Me.sbpDirections.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpDirections.Name = "sbpDirections"
        Me.sbpDirections.Text = "To begin export click File -> Export"
        Me.sbpDirections.Width = 768
        '
        'sbpLastOrder
        '
        Me.sbpLastOrder.MinWidth = 200
        Me.sbpLastOrder.Name = "sbpLastOrder"
        Me.sbpLastOrder.Text = "Last Order"
        Me.sbpLastOrder.ToolTipText = "This is the last order that was exported by PERMS Integrator."
        Me.sbpLastOrder.Width = 200
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 21)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Date Range:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUPC
        '
        Me.txtUPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUPC.Location = New System.Drawing.Point(558, 12)
        Me.txtUPC.Name = "txtUPC"
        Me.txtUPC.Size = New System.Drawing.Size(83, 20)
        Me.txtUPC.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(514, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 21)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "UPC:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.btnSQL)
        Me.pnlSearch.Controls.Add(Me.txtSeqCode)
        Me.pnlSearch.Controls.Add(Me.ckboxIncludeSubordinates)
        Me.pnlSearch.Controls.Add(Me.cmdFind)
        Me.pnlSearch.Controls.Add(Me.dtEndRange)
        Me.pnlSearch.Controls.Add(Me.Label4)
        Me.pnlSearch.Controls.Add(Me.txtUPC)
        Me.pnlSearch.Controls.Add(Me.Label3)
        Me.pnlSearch.Controls.Add(Me.txtSoldierName)
        Me.pnlSearch.Controls.Add(Me.lblName)
        Me.pnlSearch.Controls.Add(Me.dtStartRange)
        Me.pnlSearch.Controls.Add(Me.cmdClear)
        Me.pnlSearch.Controls.Add(Me.cmdFindOrganization)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(984, 105)
        Me.pnlSearch.TabIndex = 14
        '
        'btnSQL
        '
        Me.btnSQL.Location = New System.Drawing.Point(175, 72)
        Me.btnSQL.Name = "btnSQL"
        Me.btnSQL.Size = New System.Drawing.Size(148, 23)
        Me.btnSQL.TabIndex = 18
        Me.btnSQL.Text = "Get Oracle Command"
        Me.btnSQL.UseVisualStyleBackColor = True
        Me.btnSQL.Visible = False
        '
        'txtSeqCode
        '
        Me.txtSeqCode.Location = New System.Drawing.Point(558, 11)
        Me.txtSeqCode.Name = "txtSeqCode"
        Me.txtSeqCode.Size = New System.Drawing.Size(35, 20)
        Me.txtSeqCode.TabIndex = 17
        Me.txtSeqCode.Visible = False
        '
        'ckboxIncludeSubordinates
        '
        Me.ckboxIncludeSubordinates.AutoSize = True
        Me.ckboxIncludeSubordinates.Location = New System.Drawing.Point(517, 40)
        Me.ckboxIncludeSubordinates.Name = "ckboxIncludeSubordinates"
        Me.ckboxIncludeSubordinates.Size = New System.Drawing.Size(173, 17)
        Me.ckboxIncludeSubordinates.TabIndex = 16
        Me.ckboxIncludeSubordinates.Text = "Include subordinate commands"
        Me.ckboxIncludeSubordinates.UseVisualStyleBackColor = True
        '
        'txtSoldierName
        '
        Me.txtSoldierName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSoldierName.Location = New System.Drawing.Point(94, 12)
        Me.txtSoldierName.Name = "txtSoldierName"
        Me.txtSoldierName.Size = New System.Drawing.Size(390, 20)
        Me.txtSoldierName.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(7, 11)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(56, 21)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Soldier:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtStartRange
        '
        Me.dtStartRange.Checked = False
        Me.dtStartRange.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtStartRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dtStartRange.Location = New System.Drawing.Point(94, 44)
        Me.dtStartRange.Name = "dtStartRange"
        Me.dtStartRange.ShowCheckBox = True
        Me.dtStartRange.Size = New System.Drawing.Size(105, 20)
        Me.dtStartRange.TabIndex = 10
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClear.Location = New System.Drawing.Point(7, 72)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdClear.TabIndex = 14
        Me.cmdClear.Text = "Clear"
        '
        'cmdFindOrganization
        '
        Me.cmdFindOrganization.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFindOrganization.Location = New System.Drawing.Point(647, 12)
        Me.cmdFindOrganization.Name = "cmdFindOrganization"
        Me.cmdFindOrganization.Size = New System.Drawing.Size(28, 21)
        Me.cmdFindOrganization.TabIndex = 8
        Me.cmdFindOrganization.Text = "..."
        '
        'RPAMMainMenu
        '
        Me.RPAMMainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuXML, Me.mnuPrint})
        Me.mnuFile.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuFile.Text = "&File"
        '
        'mnuXML
        '
        Me.mnuXML.Index = 0
        Me.mnuXML.MergeOrder = 10
        Me.mnuXML.Text = "XML"
        Me.mnuXML.Visible = False
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 1
        Me.mnuPrint.MergeOrder = 2
        Me.mnuPrint.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuPrint.Text = "&Export"
        '
        'cboOrderType
        '
        Me.cboOrderType.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.[Suggest]
        Me.cboOrderType.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.cboOrderType.DropDownWidth = 0
        Me.cboOrderType.Location = New System.Drawing.Point(391, 42)
        Me.cboOrderType.Name = "cboOrderType"
        Me.cboOrderType.Size = New System.Drawing.Size(152, 20)
        Me.cboOrderType.TabIndex = 16
        Me.cboOrderType.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'frmNewRPAM
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(984, 634)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.cboOrderType)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.RPAMMainMenu
        Me.Name = "frmNewRPAM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RPAM Export"
        Me.TransparencyKey = System.Drawing.Color.Transparent
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlBody.ResumeLayout(False)
        Me.pnlGridContainer.ResumeLayout(False)
        CType(Me.grdRPAMs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLastOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        CType(Me.cboOrderType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents dtEndRange As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents pnlGridContainer As System.Windows.Forms.Panel
    Friend WithEvents grdRPAMs As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents sbMILPOOrders As System.Windows.Forms.StatusBar
    Friend WithEvents sbpDirections As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLastOrder As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUPC As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents txtSoldierName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents dtStartRange As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdFindOrganization As System.Windows.Forms.Button
    Friend WithEvents RPAMMainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuXML As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents cboOrderType As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents ckboxIncludeSubordinates As System.Windows.Forms.CheckBox
    Friend WithEvents txtSeqCode As System.Windows.Forms.TextBox
    Friend WithEvents btnSQL As System.Windows.Forms.Button
End Class
