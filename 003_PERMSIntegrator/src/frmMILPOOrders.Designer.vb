<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMILPOOrders
    Inherits PERMSIntegrator.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMILPOOrders))
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtSoldierName = New System.Windows.Forms.TextBox()
        Me.lblSSN = New System.Windows.Forms.Label()
        Me.txtSSN = New System.Windows.Forms.TextBox()
        Me.lblOrderNumber = New System.Windows.Forms.Label()
        Me.txtOrderNumber = New System.Windows.Forms.TextBox()
        Me.lblRank = New System.Windows.Forms.Label()
        Me.cboRank = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtStartRange = New System.Windows.Forms.DateTimePicker()
        Me.dtEndRange = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtUPC = New System.Windows.Forms.TextBox()
        Me.cmdFindOrganization = New System.Windows.Forms.Button()
        Me.lblOrderType = New System.Windows.Forms.Label()
        Me.txtOrderType = New System.Windows.Forms.TextBox()
        Me.cmdFindOrderType = New System.Windows.Forms.Button()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.grdOrders = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.sbMILPOOrders = New System.Windows.Forms.StatusBar()
        Me.sbpDirections = New System.Windows.Forms.StatusBarPanel()
        Me.sbpLastOrder = New System.Windows.Forms.StatusBarPanel()
        Me.MILPOMainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuPrint = New System.Windows.Forms.MenuItem()
        Me.pnlSearch.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        CType(Me.grdOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLastOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.lblName)
        Me.pnlSearch.Controls.Add(Me.txtSoldierName)
        Me.pnlSearch.Controls.Add(Me.lblSSN)
        Me.pnlSearch.Controls.Add(Me.txtSSN)
        Me.pnlSearch.Controls.Add(Me.lblOrderNumber)
        Me.pnlSearch.Controls.Add(Me.txtOrderNumber)
        Me.pnlSearch.Controls.Add(Me.lblRank)
        Me.pnlSearch.Controls.Add(Me.cboRank)
        Me.pnlSearch.Controls.Add(Me.Label4)
        Me.pnlSearch.Controls.Add(Me.dtStartRange)
        Me.pnlSearch.Controls.Add(Me.dtEndRange)
        Me.pnlSearch.Controls.Add(Me.Label3)
        Me.pnlSearch.Controls.Add(Me.txtUPC)
        Me.pnlSearch.Controls.Add(Me.cmdFindOrganization)
        Me.pnlSearch.Controls.Add(Me.lblOrderType)
        Me.pnlSearch.Controls.Add(Me.txtOrderType)
        Me.pnlSearch.Controls.Add(Me.cmdFindOrderType)
        Me.pnlSearch.Controls.Add(Me.cmdClear)
        Me.pnlSearch.Controls.Add(Me.cmdFind)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(984, 105)
        Me.pnlSearch.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(7, 11)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(80, 21)
        Me.lblName.Text = "Soldier:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSoldierName
        '
        Me.txtSoldierName.Location = New System.Drawing.Point(94, 12)
        Me.txtSoldierName.Name = "txtSoldierName"
        Me.txtSoldierName.Size = New System.Drawing.Size(210, 20)
        Me.txtSoldierName.TabIndex = 1
        '
        'lblSSN
        '
        Me.lblSSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSN.Location = New System.Drawing.Point(316, 11)
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Size = New System.Drawing.Size(44, 21)
        Me.lblSSN.Text = "SSN:"
        Me.lblSSN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSSN
        '
        Me.txtSSN.Location = New System.Drawing.Point(362, 12)
        Me.txtSSN.Name = "txtSSN"
        Me.txtSSN.Size = New System.Drawing.Size(90, 20)
        Me.txtSSN.TabIndex = 2
        '
        'lblOrderNumber
        '
        Me.lblOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderNumber.Location = New System.Drawing.Point(466, 11)
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(64, 21)
        Me.lblOrderNumber.Text = "Order #:"
        Me.lblOrderNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.Location = New System.Drawing.Point(532, 12)
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtOrderNumber.TabIndex = 3
        '
        'lblRank
        '
        Me.lblRank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRank.Location = New System.Drawing.Point(646, 11)
        Me.lblRank.Name = "lblRank"
        Me.lblRank.Size = New System.Drawing.Size(44, 21)
        Me.lblRank.Text = "Rank:"
        Me.lblRank.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRank
        '
        Me.cboRank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRank.Location = New System.Drawing.Point(692, 11)
        Me.cboRank.Name = "cboRank"
        Me.cboRank.Size = New System.Drawing.Size(90, 21)
        Me.cboRank.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 21)
        Me.Label4.Text = "Published:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtStartRange
        '
        Me.dtStartRange.Checked = False
        Me.dtStartRange.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtStartRange.Location = New System.Drawing.Point(94, 44)
        Me.dtStartRange.Name = "dtStartRange"
        Me.dtStartRange.ShowCheckBox = True
        Me.dtStartRange.Size = New System.Drawing.Size(105, 20)
        Me.dtStartRange.TabIndex = 5
        '
        'dtEndRange
        '
        Me.dtEndRange.Checked = False
        Me.dtEndRange.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEndRange.Location = New System.Drawing.Point(202, 44)
        Me.dtEndRange.Name = "dtEndRange"
        Me.dtEndRange.ShowCheckBox = True
        Me.dtEndRange.Size = New System.Drawing.Size(105, 20)
        Me.dtEndRange.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(316, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 21)
        Me.Label3.Text = "UPC:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUPC
        '
        Me.txtUPC.Location = New System.Drawing.Point(362, 44)
        Me.txtUPC.Name = "txtUPC"
        Me.txtUPC.Size = New System.Drawing.Size(90, 20)
        Me.txtUPC.TabIndex = 7
        '
        'cmdFindOrganization
        '
        Me.cmdFindOrganization.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFindOrganization.Location = New System.Drawing.Point(456, 44)
        Me.cmdFindOrganization.Name = "cmdFindOrganization"
        Me.cmdFindOrganization.Size = New System.Drawing.Size(28, 21)
        Me.cmdFindOrganization.TabIndex = 8
        Me.cmdFindOrganization.Text = "..."
        '
        'lblOrderType
        '
        Me.lblOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderType.Location = New System.Drawing.Point(496, 43)
        Me.lblOrderType.Name = "lblOrderType"
        Me.lblOrderType.Size = New System.Drawing.Size(84, 21)
        Me.lblOrderType.Text = "Order Type:"
        Me.lblOrderType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOrderType
        '
        Me.txtOrderType.Location = New System.Drawing.Point(582, 44)
        Me.txtOrderType.Name = "txtOrderType"
        Me.txtOrderType.ReadOnly = True
        Me.txtOrderType.Size = New System.Drawing.Size(166, 20)
        Me.txtOrderType.TabStop = False
        '
        'cmdFindOrderType
        '
        Me.cmdFindOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFindOrderType.Location = New System.Drawing.Point(754, 44)
        Me.cmdFindOrderType.Name = "cmdFindOrderType"
        Me.cmdFindOrderType.Size = New System.Drawing.Size(28, 21)
        Me.cmdFindOrderType.TabIndex = 9
        Me.cmdFindOrderType.Text = "..."
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClear.Location = New System.Drawing.Point(7, 72)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdClear.TabIndex = 11
        Me.cmdClear.Text = "Clear"
        '
        'cmdFind
        '
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Location = New System.Drawing.Point(91, 72)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 10
        Me.cmdFind.Text = "&Find"
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.grdOrders)
        Me.pnlBody.Controls.Add(Me.sbMILPOOrders)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 105)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(984, 529)
        Me.pnlBody.TabIndex = 1
        '
        'grdOrders
        '
        Me.grdOrders.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdOrders.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdOrders.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Automatic
        Me.grdOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOrders.Location = New System.Drawing.Point(0, 0)
        Me.grdOrders.Name = "grdOrders"
        Me.grdOrders.Size = New System.Drawing.Size(984, 507)
        Me.grdOrders.TabIndex = 0
        Me.grdOrders.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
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
        'MILPOMainMenu
        '
        Me.MILPOMainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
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
        'frmMILPOOrders
        '
        Me.AcceptButton = Me.cmdFind
        Me.ClientSize = New System.Drawing.Size(984, 634)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlSearch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MILPOMainMenu
        Me.Name = "frmMILPOOrders"
        Me.Text = "MILPO Orders"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlBody.ResumeLayout(False)
        CType(Me.grdOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLastOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtSoldierName As System.Windows.Forms.TextBox
    Friend WithEvents lblSSN As System.Windows.Forms.Label
    Friend WithEvents txtSSN As System.Windows.Forms.TextBox
    Friend WithEvents lblOrderNumber As System.Windows.Forms.Label
    Friend WithEvents txtOrderNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblRank As System.Windows.Forms.Label
    Friend WithEvents cboRank As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtStartRange As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtEndRange As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUPC As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindOrganization As System.Windows.Forms.Button
    Friend WithEvents lblOrderType As System.Windows.Forms.Label
    Friend WithEvents txtOrderType As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindOrderType As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents grdOrders As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents sbMILPOOrders As System.Windows.Forms.StatusBar
    Friend WithEvents sbpDirections As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLastOrder As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MILPOMainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
End Class
