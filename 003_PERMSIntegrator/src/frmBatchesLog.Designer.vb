<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatchesLog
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.cmdFind = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtBatchName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.dtStartCreated = New System.Windows.Forms.DateTimePicker
        Me.cmdClear = New System.Windows.Forms.Button
        Me.sbpDirections = New System.Windows.Forms.StatusBarPanel
        Me.sbExportlog = New System.Windows.Forms.StatusBar
        Me.sbpLastOrder = New System.Windows.Forms.StatusBarPanel
        Me.grdLogs = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.pnlGridContainer = New System.Windows.Forms.Panel
        Me.pnlBody = New System.Windows.Forms.Panel
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.dtEndCreated = New System.Windows.Forms.DateTimePicker
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLastOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGridContainer.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFind
        '
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Location = New System.Drawing.Point(86, 87)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 13
        Me.cmdFind.Text = "Find"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 34)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Date Created Range:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBatchName
        '
        Me.txtBatchName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBatchName.Location = New System.Drawing.Point(98, 13)
        Me.txtBatchName.Name = "txtBatchName"
        Me.txtBatchName.Size = New System.Drawing.Size(813, 20)
        Me.txtBatchName.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(7, 13)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(110, 21)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Batch Name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtStartCreated
        '
        Me.dtStartCreated.Checked = False
        Me.dtStartCreated.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtStartCreated.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dtStartCreated.Location = New System.Drawing.Point(98, 43)
        Me.dtStartCreated.Name = "dtStartCreated"
        Me.dtStartCreated.ShowCheckBox = True
        Me.dtStartCreated.Size = New System.Drawing.Size(114, 20)
        Me.dtStartCreated.TabIndex = 12
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClear.Location = New System.Drawing.Point(7, 87)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdClear.TabIndex = 13
        Me.cmdClear.Text = "Clear"
        '
        'sbpDirections
        '
        Me.sbpDirections.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpDirections.Name = "sbpDirections"
        Me.sbpDirections.Text = "Export Log"
        Me.sbpDirections.Width = 852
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
        'sbpLastOrder
        '
        Me.sbpLastOrder.Name = "sbpLastOrder"
        Me.sbpLastOrder.Text = "Export log"
        Me.sbpLastOrder.Width = 120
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
        'pnlGridContainer
        '
        Me.pnlGridContainer.Controls.Add(Me.grdLogs)
        Me.pnlGridContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGridContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlGridContainer.Name = "pnlGridContainer"
        Me.pnlGridContainer.Size = New System.Drawing.Size(988, 507)
        Me.pnlGridContainer.TabIndex = 2
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.pnlGridContainer)
        Me.pnlBody.Controls.Add(Me.sbExportlog)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 120)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(988, 528)
        Me.pnlBody.TabIndex = 3
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.dtEndCreated)
        Me.pnlSearch.Controls.Add(Me.cmdFind)
        Me.pnlSearch.Controls.Add(Me.Label4)
        Me.pnlSearch.Controls.Add(Me.txtBatchName)
        Me.pnlSearch.Controls.Add(Me.lblName)
        Me.pnlSearch.Controls.Add(Me.dtStartCreated)
        Me.pnlSearch.Controls.Add(Me.cmdClear)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(988, 120)
        Me.pnlSearch.TabIndex = 4
        '
        'dtEndCreated
        '
        Me.dtEndCreated.Checked = False
        Me.dtEndCreated.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEndCreated.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dtEndCreated.Location = New System.Drawing.Point(218, 43)
        Me.dtEndCreated.Name = "dtEndCreated"
        Me.dtEndCreated.ShowCheckBox = True
        Me.dtEndCreated.Size = New System.Drawing.Size(114, 20)
        Me.dtEndCreated.TabIndex = 14
        '
        'frmBatchesLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(988, 648)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlSearch)
        Me.Name = "frmBatchesLog"
        Me.Text = "Batches History"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLastOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLogs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGridContainer.ResumeLayout(False)
        Me.pnlBody.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBatchName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents dtStartCreated As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents sbpDirections As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbExportlog As System.Windows.Forms.StatusBar
    Friend WithEvents sbpLastOrder As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlGridContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents dtEndCreated As System.Windows.Forms.DateTimePicker
    Private WithEvents grdLogs As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
