<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentQueue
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
        Me.lblName = New System.Windows.Forms.Label
        Me.txtSoldierName = New System.Windows.Forms.TextBox
        Me.lblSSN = New System.Windows.Forms.Label
        Me.txtSoldierSSN = New System.Windows.Forms.TextBox
        Me.lblDocType = New System.Windows.Forms.Label
        Me.txtDocType = New System.Windows.Forms.TextBox
        Me.lblEffectiveDate = New System.Windows.Forms.Label
        Me.dtStartEffective = New System.Windows.Forms.DateTimePicker
        Me.dtEndEffective = New System.Windows.Forms.DateTimePicker
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdFind = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.sbpDirections = New System.Windows.Forms.StatusBarPanel
        Me.sbQueue = New System.Windows.Forms.StatusBar
        Me.grdQueue = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.pnlGridContainer = New System.Windows.Forms.Panel
        Me.pnlBody = New System.Windows.Forms.Panel
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.oFileDialog = New System.Windows.Forms.OpenFileDialog
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdQueue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGridContainer.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(7, 13)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(89, 21)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSoldierName
        '
        Me.txtSoldierName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSoldierName.Location = New System.Drawing.Point(98, 13)
        Me.txtSoldierName.Name = "txtSoldierName"
        Me.txtSoldierName.Size = New System.Drawing.Size(234, 20)
        Me.txtSoldierName.TabIndex = 1
        '
        'lblSSN
        '
        Me.lblSSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSN.Location = New System.Drawing.Point(350, 13)
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Size = New System.Drawing.Size(110, 21)
        Me.lblSSN.TabIndex = 2
        Me.lblSSN.Text = "SSN:"
        Me.lblSSN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSoldierSSN
        '
        Me.txtSoldierSSN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSoldierSSN.Location = New System.Drawing.Point(462, 13)
        Me.txtSoldierSSN.Name = "txtSoldierSSN"
        Me.txtSoldierSSN.Size = New System.Drawing.Size(114, 20)
        Me.txtSoldierSSN.TabIndex = 3
        '
        'lblDocType
        '
        Me.lblDocType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocType.Location = New System.Drawing.Point(350, 43)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(110, 21)
        Me.lblDocType.TabIndex = 6
        Me.lblDocType.Text = "PERMS Doc Type:"
        Me.lblDocType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDocType
        '
        Me.txtDocType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDocType.Location = New System.Drawing.Point(462, 43)
        Me.txtDocType.Name = "txtDocType"
        Me.txtDocType.Size = New System.Drawing.Size(234, 20)
        Me.txtDocType.TabIndex = 7
        '
        'lblEffectiveDate
        '
        Me.lblEffectiveDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEffectiveDate.Location = New System.Drawing.Point(7, 41)
        Me.lblEffectiveDate.Name = "lblEffectiveDate"
        Me.lblEffectiveDate.Size = New System.Drawing.Size(89, 34)
        Me.lblEffectiveDate.TabIndex = 4
        Me.lblEffectiveDate.Text = "Effective Date Range:"
        Me.lblEffectiveDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtStartEffective
        '
        Me.dtStartEffective.Checked = False
        Me.dtStartEffective.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtStartEffective.Location = New System.Drawing.Point(98, 43)
        Me.dtStartEffective.Name = "dtStartEffective"
        Me.dtStartEffective.ShowCheckBox = True
        Me.dtStartEffective.Size = New System.Drawing.Size(114, 20)
        Me.dtStartEffective.TabIndex = 5
        '
        'dtEndEffective
        '
        Me.dtEndEffective.Checked = False
        Me.dtEndEffective.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEndEffective.Location = New System.Drawing.Point(218, 43)
        Me.dtEndEffective.Name = "dtEndEffective"
        Me.dtEndEffective.ShowCheckBox = True
        Me.dtEndEffective.Size = New System.Drawing.Size(114, 20)
        Me.dtEndEffective.TabIndex = 5
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClear.Location = New System.Drawing.Point(7, 87)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdClear.TabIndex = 8
        Me.cmdClear.Text = "Clear"
        '
        'cmdFind
        '
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Location = New System.Drawing.Point(86, 87)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 9
        Me.cmdFind.Text = "Find"
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdd.Location = New System.Drawing.Point(200, 87)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdd.TabIndex = 10
        Me.cmdAdd.Text = "Add..."
        '
        'cmdDelete
        '
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Location = New System.Drawing.Point(279, 87)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 11
        Me.cmdDelete.Text = "Delete"
        '
        'sbpDirections
        '
        Me.sbpDirections.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpDirections.Name = "sbpDirections"
        Me.sbpDirections.Text = "Add queues a document. Double-click a document to change its order data."
        Me.sbpDirections.Width = 988
        '
        'sbQueue
        '
        Me.sbQueue.Location = New System.Drawing.Point(0, 507)
        Me.sbQueue.Name = "sbQueue"
        Me.sbQueue.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpDirections})
        Me.sbQueue.ShowPanels = True
        Me.sbQueue.Size = New System.Drawing.Size(988, 21)
        Me.sbQueue.TabIndex = 1
        '
        'grdQueue
        '
        Me.grdQueue.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdQueue.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdQueue.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Automatic
        Me.grdQueue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdQueue.Location = New System.Drawing.Point(0, 0)
        Me.grdQueue.Name = "grdQueue"
        Me.grdQueue.Size = New System.Drawing.Size(988, 507)
        Me.grdQueue.TabIndex = 0
        '
        'pnlGridContainer
        '
        Me.pnlGridContainer.Controls.Add(Me.grdQueue)
        Me.pnlGridContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGridContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlGridContainer.Name = "pnlGridContainer"
        Me.pnlGridContainer.Size = New System.Drawing.Size(988, 507)
        Me.pnlGridContainer.TabIndex = 2
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.pnlGridContainer)
        Me.pnlBody.Controls.Add(Me.sbQueue)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 120)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(988, 528)
        Me.pnlBody.TabIndex = 3
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.lblName)
        Me.pnlSearch.Controls.Add(Me.txtSoldierName)
        Me.pnlSearch.Controls.Add(Me.lblSSN)
        Me.pnlSearch.Controls.Add(Me.txtSoldierSSN)
        Me.pnlSearch.Controls.Add(Me.lblEffectiveDate)
        Me.pnlSearch.Controls.Add(Me.dtStartEffective)
        Me.pnlSearch.Controls.Add(Me.dtEndEffective)
        Me.pnlSearch.Controls.Add(Me.lblDocType)
        Me.pnlSearch.Controls.Add(Me.txtDocType)
        Me.pnlSearch.Controls.Add(Me.cmdClear)
        Me.pnlSearch.Controls.Add(Me.cmdFind)
        Me.pnlSearch.Controls.Add(Me.cmdAdd)
        Me.pnlSearch.Controls.Add(Me.cmdDelete)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(988, 120)
        Me.pnlSearch.TabIndex = 4
        '
        'oFileDialog
        '
        Me.oFileDialog.Filter = "Documents (*.pdf;*.tif;*.tiff)|*.pdf;*.tif;*.tiff"
        Me.oFileDialog.Title = "Document to queue"
        '
        'frmDocumentQueue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(988, 648)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlSearch)
        Me.Name = "frmDocumentQueue"
        Me.Text = "Document Queue"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.sbpDirections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdQueue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGridContainer.ResumeLayout(False)
        Me.pnlBody.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtSoldierName As System.Windows.Forms.TextBox
    Friend WithEvents lblSSN As System.Windows.Forms.Label
    Friend WithEvents txtSoldierSSN As System.Windows.Forms.TextBox
    Friend WithEvents lblDocType As System.Windows.Forms.Label
    Friend WithEvents txtDocType As System.Windows.Forms.TextBox
    Friend WithEvents lblEffectiveDate As System.Windows.Forms.Label
    Friend WithEvents dtStartEffective As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtEndEffective As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents sbpDirections As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbQueue As System.Windows.Forms.StatusBar
    Friend WithEvents pnlGridContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents grdQueue As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents oFileDialog As System.Windows.Forms.OpenFileDialog
End Class
