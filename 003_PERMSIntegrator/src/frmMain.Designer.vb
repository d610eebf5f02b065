<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuConfiguration = New System.Windows.Forms.MenuItem()
        Me.mnuFileSeparator = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuDocuments = New System.Windows.Forms.MenuItem()
        Me.mnuAFCOSOrders = New System.Windows.Forms.MenuItem()
        Me.mnuRPAM = New System.Windows.Forms.MenuItem()
        Me.mnuPQR = New System.Windows.Forms.MenuItem()
        Me.mnuDA21 = New System.Windows.Forms.MenuItem()
        Me.mnuDocumentQueue = New System.Windows.Forms.MenuItem()
        Me.mnuMILPOOrders = New System.Windows.Forms.MenuItem()
        Me.mnuHistory = New System.Windows.Forms.MenuItem()
        Me.mnuExportHistory = New System.Windows.Forms.MenuItem()
        Me.mnuBatchesHistory = New System.Windows.Forms.MenuItem()
        Me.mnuDatabase = New System.Windows.Forms.MenuItem()
        Me.mnuUpdateDatabase = New System.Windows.Forms.MenuItem()
        Me.statusStripBottom = New System.Windows.Forms.StatusBar()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuDocuments, Me.mnuHistory, Me.mnuDatabase})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConfiguration, Me.mnuFileSeparator, Me.mnuExit})
        Me.mnuFile.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuFile.Text = "&File"
        '
        'mnuConfiguration
        '
        Me.mnuConfiguration.Index = 0
        Me.mnuConfiguration.MergeOrder = 1
        Me.mnuConfiguration.Text = "&Configuration..."
        '
        'mnuFileSeparator
        '
        Me.mnuFileSeparator.Index = 1
        Me.mnuFileSeparator.MergeOrder = 20
        Me.mnuFileSeparator.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 2
        Me.mnuExit.MergeOrder = 21
        Me.mnuExit.Text = "E&xit"
        '
        'mnuDocuments
        '
        Me.mnuDocuments.Index = 1
        Me.mnuDocuments.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAFCOSOrders, Me.mnuRPAM, Me.mnuPQR, Me.mnuDA21, Me.mnuDocumentQueue, Me.mnuMILPOOrders})
        Me.mnuDocuments.MergeOrder = 1
        Me.mnuDocuments.Text = "&Documents"
        '
        'mnuAFCOSOrders
        '
        Me.mnuAFCOSOrders.Index = 0
        Me.mnuAFCOSOrders.Text = "&AFCOS Orders Import"
        '
        'mnuRPAM
        '
        Me.mnuRPAM.Index = 1
        Me.mnuRPAM.Text = "&RPAM Export"
        '
        'mnuPQR
        '
        Me.mnuPQR.Index = 2
        Me.mnuPQR.Text = "&PQR Reports"
        '
        'mnuDA21
        '
        Me.mnuDA21.Index = 3
        Me.mnuDA21.Text = "&DA 2-1"
        '
        'mnuDocumentQueue
        '
        Me.mnuDocumentQueue.Index = 4
        Me.mnuDocumentQueue.Text = "Document &Queue"
        '
        'mnuMILPOOrders
        '
        Me.mnuMILPOOrders.Index = 5
        Me.mnuMILPOOrders.Text = "&MILPO Orders"
        '
        'mnuHistory
        '
        Me.mnuHistory.Index = 2
        Me.mnuHistory.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExportHistory, Me.mnuBatchesHistory})
        Me.mnuHistory.MergeOrder = 2
        Me.mnuHistory.Text = "&History"
        '
        'mnuExportHistory
        '
        Me.mnuExportHistory.Index = 0
        Me.mnuExportHistory.Text = "&Export History"
        '
        'mnuBatchesHistory
        '
        Me.mnuBatchesHistory.Index = 1
        Me.mnuBatchesHistory.Text = "&Batches History"
        '
        'mnuDatabase
        '
        Me.mnuDatabase.Index = 3
        Me.mnuDatabase.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUpdateDatabase})
        Me.mnuDatabase.MergeOrder = 3
        Me.mnuDatabase.Text = "Data&base"
        '
        'mnuUpdateDatabase
        '
        Me.mnuUpdateDatabase.Index = 0
        Me.mnuUpdateDatabase.Text = "&Create or Upgrade Database..."
        '
        'statusStripBottom
        '
        Me.statusStripBottom.Location = New System.Drawing.Point(0, 644)
        Me.statusStripBottom.Name = "statusStripBottom"
        Me.statusStripBottom.Size = New System.Drawing.Size(1008, 22)
        Me.statusStripBottom.TabIndex = 1
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 666)
        Me.Controls.Add(Me.statusStripBottom)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PERMS Integrator"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConfiguration As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSeparator As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDocuments As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAFCOSOrders As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRPAM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPQR As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDA21 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDocumentQueue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMILPOOrders As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHistory As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportHistory As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBatchesHistory As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUpdateDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents statusStripBottom As System.Windows.Forms.StatusBar
End Class
