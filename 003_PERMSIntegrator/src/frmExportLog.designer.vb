<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportLog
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
    Friend WithEvents grdLogs As Infragistics.Win.UltraWinGrid.UltraGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents txtSoldierName As System.Windows.Forms.TextBox
    Friend WithEvents txtSoldierSSN As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents dtEndRange As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStartRange As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents pnlGridContainer As System.Windows.Forms.Panel
    Friend WithEvents sbExportlog As System.Windows.Forms.StatusBar
    Friend WithEvents sbpDirections As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLastOrder As System.Windows.Forms.StatusBarPanel
    Private WithEvents cboDocType As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ExportDate_end As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ExportDate_start As System.Windows.Forms.DateTimePicker
    Private WithEvents Cbo_Operator As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("", -1)
        Dim UltraGridBand2 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("", -1)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportLog))
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.pnlGridContainer = New System.Windows.Forms.Panel()
        Me.grdLogs = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.sbExportlog = New System.Windows.Forms.StatusBar()
        Me.sbpDirections = New System.Windows.Forms.StatusBarPanel()
        Me.sbpLastOrder = New System.Windows.Forms.StatusBarPanel()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.Cbo_Operator = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.ExportDate_end = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ExportDate_start = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboDocType = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.dtEndRange = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSoldierSSN = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSoldierName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.dtStartRange = New System.Windows.Forms.DateTimePicker()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.pnlBody.SuspendLayout()
        Me.pnlGridContainer.SuspendLayout()
        CType(Me.grdLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLastOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        CType(Me.Cbo_Operator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDocType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.pnlGridContainer)
        Me.pnlBody.Controls.Add(Me.sbExportlog)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 120)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(988, 528)
        Me.pnlBody.TabIndex = 1
        '
        'pnlGridContainer
        '
        Me.pnlGridContainer.Controls.Add(Me.grdLogs)
        Me.pnlGridContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGridContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlGridContainer.Name = "pnlGridContainer"
        Me.pnlGridContainer.Size = New System.Drawing.Size(988, 507)
        Me.pnlGridContainer.TabIndex = 2
        '
        'grdLogs
        '
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdLogs.DisplayLayout.Appearance = Appearance1
        Me.grdLogs.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdLogs.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.grdLogs.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdLogs.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.grdLogs.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdLogs.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.grdLogs.DisplayLayout.MaxColScrollRegions = 1
        Me.grdLogs.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdLogs.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdLogs.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.grdLogs.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdLogs.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.grdLogs.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdLogs.DisplayLayout.Override.CellAppearance = Appearance8
        Me.grdLogs.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdLogs.DisplayLayout.Override.CellPadding = 0
        Appearance9.BackColor = System.Drawing.SystemColors.Control
        Appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance9.BorderColor = System.Drawing.SystemColors.Window
        Me.grdLogs.DisplayLayout.Override.GroupByRowAppearance = Appearance9
        Appearance10.TextHAlignAsString = "Left"
        Me.grdLogs.DisplayLayout.Override.HeaderAppearance = Appearance10
        Me.grdLogs.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdLogs.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Me.grdLogs.DisplayLayout.Override.RowAppearance = Appearance11
        Me.grdLogs.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdLogs.DisplayLayout.Override.TemplateAddRowAppearance = Appearance12
        Me.grdLogs.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdLogs.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdLogs.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLogs.Location = New System.Drawing.Point(0, 0)
        Me.grdLogs.Name = "grdLogs"
        Me.grdLogs.Size = New System.Drawing.Size(988, 507)
        Me.grdLogs.TabIndex = 0
        Me.grdLogs.Text = "UltraGrid1"
        '
        'sbExportlog
        '
        Me.sbExportlog.Location = New System.Drawing.Point(0, 507)
        Me.sbExportlog.Name = "sbExportlog"
        Me.sbExportlog.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpDirections, Me.sbpLastOrder})
        Me.sbExportlog.ShowPanels = True
        Me.sbExportlog.Size = New System.Drawing.Size(988, 21)
        Me.sbExportlog.TabIndex = 1
        Me.sbExportlog.Text = "Order"
        '
        'sbpDirections
        '
        Me.sbpDirections.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpDirections.Name = "sbpDirections"
        Me.sbpDirections.Text = "Export Log"
        Me.sbpDirections.Width = 852
        '
        'sbpLastOrder
        '
        Me.sbpLastOrder.Name = "sbpLastOrder"
        Me.sbpLastOrder.Text = "Export log"
        Me.sbpLastOrder.Width = 120
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.Cbo_Operator)
        Me.pnlSearch.Controls.Add(Me.ExportDate_end)
        Me.pnlSearch.Controls.Add(Me.Label3)
        Me.pnlSearch.Controls.Add(Me.ExportDate_start)
        Me.pnlSearch.Controls.Add(Me.Label2)
        Me.pnlSearch.Controls.Add(Me.cboDocType)
        Me.pnlSearch.Controls.Add(Me.Label5)
        Me.pnlSearch.Controls.Add(Me.cmdFind)
        Me.pnlSearch.Controls.Add(Me.dtEndRange)
        Me.pnlSearch.Controls.Add(Me.Label4)
        Me.pnlSearch.Controls.Add(Me.txtSoldierSSN)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.txtSoldierName)
        Me.pnlSearch.Controls.Add(Me.lblName)
        Me.pnlSearch.Controls.Add(Me.dtStartRange)
        Me.pnlSearch.Controls.Add(Me.cmdClear)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(988, 120)
        Me.pnlSearch.TabIndex = 2
        '
        'Cbo_Operator
        '
        Me.Cbo_Operator.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        Me.Cbo_Operator.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridBand1.ColHeadersVisible = False
        Me.Cbo_Operator.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.Cbo_Operator.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.Cbo_Operator.DropDownWidth = 0
        Me.Cbo_Operator.Location = New System.Drawing.Point(642, 13)
        Me.Cbo_Operator.Name = "Cbo_Operator"
        Me.Cbo_Operator.Size = New System.Drawing.Size(113, 20)
        Me.Cbo_Operator.TabIndex = 20
        Me.Cbo_Operator.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'ExportDate_end
        '
        Me.ExportDate_end.Checked = False
        Me.ExportDate_end.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ExportDate_end.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ExportDate_end.Location = New System.Drawing.Point(642, 70)
        Me.ExportDate_end.Name = "ExportDate_end"
        Me.ExportDate_end.ShowCheckBox = True
        Me.ExportDate_end.Size = New System.Drawing.Size(113, 20)
        Me.ExportDate_end.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(552, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 34)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Exported Date Range:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ExportDate_start
        '
        Me.ExportDate_start.Checked = False
        Me.ExportDate_start.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ExportDate_start.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ExportDate_start.Location = New System.Drawing.Point(642, 44)
        Me.ExportDate_start.Name = "ExportDate_start"
        Me.ExportDate_start.ShowCheckBox = True
        Me.ExportDate_start.Size = New System.Drawing.Size(113, 20)
        Me.ExportDate_start.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(552, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 21)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Operator:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDocType
        '
        Me.cboDocType.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        Me.cboDocType.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridBand2.ColHeadersVisible = False
        Me.cboDocType.DisplayLayout.BandsSerializer.Add(UltraGridBand2)
        Me.cboDocType.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.cboDocType.DropDownWidth = 0
        Me.cboDocType.Location = New System.Drawing.Point(395, 55)
        Me.cboDocType.Name = "cboDocType"
        Me.cboDocType.Size = New System.Drawing.Size(113, 20)
        Me.cboDocType.TabIndex = 14
        Me.cboDocType.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(326, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 21)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Doc Type:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFind
        '
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Location = New System.Drawing.Point(94, 91)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 13
        Me.cmdFind.Text = "Find"
        '
        'dtEndRange
        '
        Me.dtEndRange.Checked = False
        Me.dtEndRange.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEndRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dtEndRange.Location = New System.Drawing.Point(97, 65)
        Me.dtEndRange.Name = "dtEndRange"
        Me.dtEndRange.ShowCheckBox = True
        Me.dtEndRange.Size = New System.Drawing.Size(114, 20)
        Me.dtEndRange.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 34)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Effective Date Range:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSoldierSSN
        '
        Me.txtSoldierSSN.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.txtSoldierSSN.InputMask = "###-##-####"
        Me.txtSoldierSSN.Location = New System.Drawing.Point(395, 13)
        Me.txtSoldierSSN.Name = "txtSoldierSSN"
        Me.txtSoldierSSN.Size = New System.Drawing.Size(70, 20)
        Me.txtSoldierSSN.TabIndex = 8
        Me.txtSoldierSSN.Text = "--"
        Me.txtSoldierSSN.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(342, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "SSN:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSoldierName
        '
        Me.txtSoldierName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSoldierName.Location = New System.Drawing.Point(98, 13)
        Me.txtSoldierName.Name = "txtSoldierName"
        Me.txtSoldierName.Size = New System.Drawing.Size(188, 20)
        Me.txtSoldierName.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(7, 13)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(110, 21)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Soldier Name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtStartRange
        '
        Me.dtStartRange.Checked = False
        Me.dtStartRange.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtStartRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dtStartRange.Location = New System.Drawing.Point(97, 42)
        Me.dtStartRange.Name = "dtStartRange"
        Me.dtStartRange.ShowCheckBox = True
        Me.dtStartRange.Size = New System.Drawing.Size(114, 20)
        Me.dtStartRange.TabIndex = 12
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClear.Location = New System.Drawing.Point(10, 91)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdClear.TabIndex = 13
        Me.cmdClear.Text = "Clear"
        '
        'frmExportLog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(988, 648)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlSearch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExportLog"
        Me.Text = "Export History"
        Me.TransparencyKey = System.Drawing.Color.Transparent
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlBody.ResumeLayout(False)
        Me.pnlGridContainer.ResumeLayout(False)
        CType(Me.grdLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLastOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        CType(Me.Cbo_Operator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDocType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
