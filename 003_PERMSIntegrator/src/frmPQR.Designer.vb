<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPQR
    Inherits PERMSIntegrator.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents txtSoldierName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSoldierSSN As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents sbDA2_1 As System.Windows.Forms.StatusBar
    Friend WithEvents sbpDirections As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnSearch As System.Windows.Forms.Panel
    Friend WithEvents pnGrid As System.Windows.Forms.Panel
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUPC As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindOrganization As System.Windows.Forms.Button
    Friend WithEvents chkPQROfficer As System.Windows.Forms.RadioButton
    Friend WithEvents PQRMainMenu As System.Windows.Forms.MainMenu
    Private WithEvents grdPQR As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents chkPQREnlisted As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEndDate As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents txtStartDate As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSSNList As System.Windows.Forms.Button
    Friend WithEvents lblListElements As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPQR))
        Me.lblName = New System.Windows.Forms.Label()
        Me.PQRMainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuPrint = New System.Windows.Forms.MenuItem()
        Me.txtSoldierName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSoldierSSN = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.sbDA2_1 = New System.Windows.Forms.StatusBar()
        Me.sbpDirections = New System.Windows.Forms.StatusBarPanel()
        Me.pnSearch = New System.Windows.Forms.Panel()
        Me.lblListElements = New System.Windows.Forms.Label()
        Me.btnSSNList = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEndDate = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit()
        Me.txtStartDate = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkPQROfficer = New System.Windows.Forms.RadioButton()
        Me.chkPQREnlisted = New System.Windows.Forms.RadioButton()
        Me.cmdFindOrganization = New System.Windows.Forms.Button()
        Me.txtUPC = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnGrid = New System.Windows.Forms.Panel()
        Me.grdPQR = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnSearch.SuspendLayout()
        Me.pnGrid.SuspendLayout()
        CType(Me.grdPQR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(8, 28)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(84, 21)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Soldier Name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PQRMainMenu
        '
        Me.PQRMainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrint})
        Me.MenuItem1.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.MenuItem1.Text = "&File"
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 0
        Me.mnuPrint.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuPrint.Text = "&Export"
        '
        'txtSoldierName
        '
        Me.txtSoldierName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSoldierName.Location = New System.Drawing.Point(104, 28)
        Me.txtSoldierName.Name = "txtSoldierName"
        Me.txtSoldierName.Size = New System.Drawing.Size(176, 20)
        Me.txtSoldierName.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(296, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 21)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "SSN:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSoldierSSN
        '
        Me.txtSoldierSSN.EditAs = CType(1, Infragistics.Win.UltraWinMaskedEdit.EditAsType)
        Me.txtSoldierSSN.InputMask = "###-##-####"
        Me.txtSoldierSSN.Location = New System.Drawing.Point(336, 28)
        Me.txtSoldierSSN.Name = "txtSoldierSSN"
        Me.txtSoldierSSN.Size = New System.Drawing.Size(64, 20)
        Me.txtSoldierSSN.TabIndex = 9
        Me.txtSoldierSSN.Text = "--"
        Me.txtSoldierSSN.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClear.Location = New System.Drawing.Point(8, 80)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdClear.TabIndex = 14
        Me.cmdClear.Text = "Clear"
        '
        'cmdFind
        '
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Location = New System.Drawing.Point(88, 80)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 15
        Me.cmdFind.Text = "Find"
        '
        'sbDA2_1
        '
        Me.sbDA2_1.Location = New System.Drawing.Point(0, 540)
        Me.sbDA2_1.Name = "sbDA2_1"
        Me.sbDA2_1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpDirections})
        Me.sbDA2_1.ShowPanels = True
        Me.sbDA2_1.Size = New System.Drawing.Size(840, 21)
        Me.sbDA2_1.TabIndex = 16
        Me.sbDA2_1.Text = "DA2-1"
        '
        'sbpDirections
        '
        Me.sbpDirections.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpDirections.Name = "sbpDirections"
        Me.sbpDirections.Text = "To begin export click File -> Export"
        Me.sbpDirections.Width = 824
        '
        'pnSearch
        '
        Me.pnSearch.Controls.Add(Me.lblListElements)
        Me.pnSearch.Controls.Add(Me.btnSSNList)
        Me.pnSearch.Controls.Add(Me.Label6)
        Me.pnSearch.Controls.Add(Me.Label5)
        Me.pnSearch.Controls.Add(Me.Label2)
        Me.pnSearch.Controls.Add(Me.txtEndDate)
        Me.pnSearch.Controls.Add(Me.txtStartDate)
        Me.pnSearch.Controls.Add(Me.Label4)
        Me.pnSearch.Controls.Add(Me.chkPQROfficer)
        Me.pnSearch.Controls.Add(Me.chkPQREnlisted)
        Me.pnSearch.Controls.Add(Me.cmdFindOrganization)
        Me.pnSearch.Controls.Add(Me.txtUPC)
        Me.pnSearch.Controls.Add(Me.Label3)
        Me.pnSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnSearch.Name = "pnSearch"
        Me.pnSearch.Size = New System.Drawing.Size(840, 112)
        Me.pnSearch.TabIndex = 17
        '
        'lblListElements
        '
        Me.lblListElements.Location = New System.Drawing.Point(728, 83)
        Me.lblListElements.Name = "lblListElements"
        Me.lblListElements.Size = New System.Drawing.Size(64, 16)
        Me.lblListElements.TabIndex = 30
        '
        'btnSSNList
        '
        Me.btnSSNList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSSNList.Location = New System.Drawing.Point(652, 28)
        Me.btnSSNList.Name = "btnSSNList"
        Me.btnSSNList.Size = New System.Drawing.Size(75, 23)
        Me.btnSSNList.TabIndex = 27
        Me.btnSSNList.Text = "SSN List"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(128, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 16)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "From"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(224, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "To"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(328, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 16)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "(Dates are mm/dd format. NOT required)"
        '
        'txtEndDate
        '
        Me.txtEndDate.EditAs = CType(1, Infragistics.Win.UltraWinMaskedEdit.EditAsType)
        Me.txtEndDate.InputMask = "##/##"
        Me.txtEndDate.Location = New System.Drawing.Point(264, 53)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(40, 20)
        Me.txtEndDate.TabIndex = 23
        Me.txtEndDate.Text = "mmdd"
        Me.ToolTip1.SetToolTip(Me.txtEndDate, "End date in format mm/dd")
        Me.txtEndDate.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'txtStartDate
        '
        Me.txtStartDate.EditAs = CType(1, Infragistics.Win.UltraWinMaskedEdit.EditAsType)
        Me.txtStartDate.InputMask = "##/##"
        Me.txtStartDate.Location = New System.Drawing.Point(168, 53)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(40, 20)
        Me.txtStartDate.TabIndex = 22
        Me.txtStartDate.Text = "/"
        Me.ToolTip1.SetToolTip(Me.txtStartDate, "Enter start date in format mm/dd")
        Me.txtStartDate.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 21)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "RYE Date Range:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPQROfficer
        '
        Me.chkPQROfficer.Checked = True
        Me.chkPQROfficer.Location = New System.Drawing.Point(8, 7)
        Me.chkPQROfficer.Name = "chkPQROfficer"
        Me.chkPQROfficer.Size = New System.Drawing.Size(88, 16)
        Me.chkPQROfficer.TabIndex = 18
        Me.chkPQROfficer.TabStop = True
        Me.chkPQROfficer.Text = "PQR Officer"
        '
        'chkPQREnlisted
        '
        Me.chkPQREnlisted.Location = New System.Drawing.Point(96, 7)
        Me.chkPQREnlisted.Name = "chkPQREnlisted"
        Me.chkPQREnlisted.Size = New System.Drawing.Size(91, 16)
        Me.chkPQREnlisted.TabIndex = 17
        Me.chkPQREnlisted.Text = "PQR Enlisted"
        '
        'cmdFindOrganization
        '
        Me.cmdFindOrganization.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFindOrganization.Location = New System.Drawing.Point(600, 28)
        Me.cmdFindOrganization.Name = "cmdFindOrganization"
        Me.cmdFindOrganization.Size = New System.Drawing.Size(28, 21)
        Me.cmdFindOrganization.TabIndex = 14
        Me.cmdFindOrganization.Text = "..."
        '
        'txtUPC
        '
        Me.txtUPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUPC.Location = New System.Drawing.Point(472, 28)
        Me.txtUPC.Name = "txtUPC"
        Me.txtUPC.Size = New System.Drawing.Size(120, 20)
        Me.txtUPC.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(432, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 21)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "UPC:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnGrid
        '
        Me.pnGrid.Controls.Add(Me.grdPQR)
        Me.pnGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnGrid.Location = New System.Drawing.Point(0, 112)
        Me.pnGrid.Name = "pnGrid"
        Me.pnGrid.Size = New System.Drawing.Size(840, 428)
        Me.pnGrid.TabIndex = 18
        '
        'grdPQR
        '
        Me.grdPQR.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdPQR.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdPQR.DisplayLayout.Scrollbars = CType(2, Infragistics.Win.UltraWinGrid.Scrollbars)
        Me.grdPQR.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.[OutlookGroupBy]
        Me.grdPQR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPQR.Location = New System.Drawing.Point(0, 0)
        Me.grdPQR.Name = "grdPQR"
        Me.grdPQR.Size = New System.Drawing.Size(840, 428)
        Me.grdPQR.TabIndex = 1
        Me.grdPQR.Text = "Results"
        Me.grdPQR.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'frmPQR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(840, 561)
        Me.Controls.Add(Me.pnGrid)
        Me.Controls.Add(Me.sbDA2_1)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.txtSoldierSSN)
        Me.Controls.Add(Me.txtSoldierName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.pnSearch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.PQRMainMenu
        Me.Name = "frmPQR"
        Me.Text = "PQR Reports"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnSearch.ResumeLayout(False)
        Me.pnSearch.PerformLayout()
        Me.pnGrid.ResumeLayout(False)
        CType(Me.grdPQR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
