<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDA21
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

    Friend WithEvents DA21MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents pnSearch As System.Windows.Forms.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtSoldierName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSoldierSSN As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUPC As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindOrganization As System.Windows.Forms.Button
    Friend WithEvents btnSSNList As System.Windows.Forms.Button
    Friend WithEvents lblListElements As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtModifiedStart As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtModifiedEnd As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtStartDate As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEndDate As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents pnGrid As System.Windows.Forms.Panel
    Friend WithEvents grdDA21 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents sbDA2_1 As System.Windows.Forms.StatusBar
    Friend WithEvents sbpDirections As System.Windows.Forms.StatusBarPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDA21))
        Me.DA21MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuPrint = New System.Windows.Forms.MenuItem()
        Me.pnSearch = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtSoldierName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSoldierSSN = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtUPC = New System.Windows.Forms.TextBox()
        Me.cmdFindOrganization = New System.Windows.Forms.Button()
        Me.btnSSNList = New System.Windows.Forms.Button()
        Me.lblListElements = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtModifiedStart = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtModifiedEnd = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtStartDate = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEndDate = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.pnGrid = New System.Windows.Forms.Panel()
        Me.grdDA21 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.sbDA2_1 = New System.Windows.Forms.StatusBar()
        Me.sbpDirections = New System.Windows.Forms.StatusBarPanel()
        Me.pnSearch.SuspendLayout()
        Me.pnGrid.SuspendLayout()
        CType(Me.grdDA21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DA21MainMenu
        '
        Me.DA21MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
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
        Me.mnuPrint.MergeOrder = 2
        Me.mnuPrint.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuPrint.Text = "&Export"
        '
        'pnSearch
        '
        Me.pnSearch.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblName, Me.txtSoldierName, Me.Label1, Me.txtSoldierSSN, Me.Label3, Me.txtUPC, Me.cmdFindOrganization, Me.btnSSNList, Me.lblListElements, Me.Label2, Me.txtModifiedStart, Me.Label5, Me.txtModifiedEnd, Me.Label4, Me.txtStartDate, Me.Label6, Me.txtEndDate, Me.Label7, Me.cboStatus, Me.cmdClear, Me.cmdFind})
        Me.pnSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnSearch.Name = "pnSearch"
        Me.pnSearch.Size = New System.Drawing.Size(840, 124)
        Me.pnSearch.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblName.Location = New System.Drawing.Point(8, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(104, 21)
        Me.lblName.Text = "Soldier Name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSoldierName
        '
        Me.txtSoldierName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSoldierName.Location = New System.Drawing.Point(112, 8)
        Me.txtSoldierName.Name = "txtSoldierName"
        Me.txtSoldierName.Size = New System.Drawing.Size(176, 20)
        Me.txtSoldierName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(304, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 21)
        Me.Label1.Text = "SSN:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSoldierSSN
        '
        Me.txtSoldierSSN.InputMask = "###-##-####"
        Me.txtSoldierSSN.Location = New System.Drawing.Point(344, 8)
        Me.txtSoldierSSN.Name = "txtSoldierSSN"
        Me.txtSoldierSSN.Size = New System.Drawing.Size(80, 20)
        Me.txtSoldierSSN.TabIndex = 2
        Me.txtSoldierSSN.Text = "--"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(440, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 21)
        Me.Label3.Text = "UPC:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUPC
        '
        Me.txtUPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUPC.Location = New System.Drawing.Point(480, 8)
        Me.txtUPC.Name = "txtUPC"
        Me.txtUPC.Size = New System.Drawing.Size(120, 20)
        Me.txtUPC.TabIndex = 3
        '
        'cmdFindOrganization
        '
        Me.cmdFindOrganization.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFindOrganization.Location = New System.Drawing.Point(608, 8)
        Me.cmdFindOrganization.Name = "cmdFindOrganization"
        Me.cmdFindOrganization.Size = New System.Drawing.Size(28, 21)
        Me.cmdFindOrganization.TabIndex = 4
        Me.cmdFindOrganization.Text = "..."
        '
        'btnSSNList
        '
        Me.btnSSNList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSSNList.Location = New System.Drawing.Point(652, 8)
        Me.btnSSNList.Name = "btnSSNList"
        Me.btnSSNList.Size = New System.Drawing.Size(75, 23)
        Me.btnSSNList.TabIndex = 5
        Me.btnSSNList.Text = "SSN List"
        '
        'lblListElements
        '
        Me.lblListElements.Location = New System.Drawing.Point(736, 12)
        Me.lblListElements.Name = "lblListElements"
        Me.lblListElements.Size = New System.Drawing.Size(64, 16)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 21)
        Me.Label2.Text = "Date Modified:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtModifiedStart
        '
        Me.txtModifiedStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtModifiedStart.Location = New System.Drawing.Point(112, 36)
        Me.txtModifiedStart.Name = "txtModifiedStart"
        Me.txtModifiedStart.Size = New System.Drawing.Size(80, 20)
        Me.txtModifiedStart.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(200, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.Text = "To"
        '
        'txtModifiedEnd
        '
        Me.txtModifiedEnd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtModifiedEnd.Location = New System.Drawing.Point(224, 36)
        Me.txtModifiedEnd.Name = "txtModifiedEnd"
        Me.txtModifiedEnd.Size = New System.Drawing.Size(80, 20)
        Me.txtModifiedEnd.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(336, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 21)
        Me.Label4.Text = "RYE Date Range:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStartDate
        '
        Me.txtStartDate.InputMask = "##/##"
        Me.txtStartDate.Location = New System.Drawing.Point(440, 36)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(40, 20)
        Me.txtStartDate.TabIndex = 8
        Me.txtStartDate.Text = "/"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(488, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 16)
        Me.Label6.Text = "To"
        '
        'txtEndDate
        '
        Me.txtEndDate.InputMask = "##/##"
        Me.txtEndDate.Location = New System.Drawing.Point(512, 36)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(40, 20)
        Me.txtEndDate.TabIndex = 9
        Me.txtEndDate.Text = "/"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(8, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 21)
        Me.Label7.Text = "Status:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Location = New System.Drawing.Point(112, 64)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(176, 21)
        Me.cboStatus.TabIndex = 10
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClear.Location = New System.Drawing.Point(8, 94)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdClear.TabIndex = 11
        Me.cmdClear.Text = "Clear"
        '
        'cmdFind
        '
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Location = New System.Drawing.Point(88, 94)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 12
        Me.cmdFind.Text = "Find"
        '
        'pnGrid
        '
        Me.pnGrid.Controls.Add(Me.grdDA21)
        Me.pnGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnGrid.Name = "pnGrid"
        Me.pnGrid.TabIndex = 1
        '
        'grdDA21
        '
        Me.grdDA21.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdDA21.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdDA21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDA21.Name = "grdDA21"
        Me.grdDA21.TabIndex = 0
        Me.grdDA21.Text = "Results"
        '
        'sbDA2_1
        '
        Me.sbDA2_1.Name = "sbDA2_1"
        Me.sbDA2_1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpDirections})
        Me.sbDA2_1.ShowPanels = True
        Me.sbDA2_1.Size = New System.Drawing.Size(840, 21)
        Me.sbDA2_1.Text = "DA2-1"
        '
        'sbpDirections
        '
        Me.sbpDirections.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpDirections.Name = "sbpDirections"
        Me.sbpDirections.Text = "To begin export click File -> Export"
        '
        'frmDA21
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(840, 561)
        Me.Controls.Add(Me.pnGrid)
        Me.Controls.Add(Me.sbDA2_1)
        Me.Controls.Add(Me.pnSearch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.DA21MainMenu
        Me.Name = "frmDA21"
        Me.Text = "DA 2-1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnSearch.ResumeLayout(False)
        Me.pnSearch.PerformLayout()
        Me.pnGrid.ResumeLayout(False)
        CType(Me.grdDA21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
