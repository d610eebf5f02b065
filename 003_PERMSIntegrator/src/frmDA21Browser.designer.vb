<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDA21Browser
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents pnBrowser As System.Windows.Forms.Panel
    Friend WithEvents oWebBrowser As AxSHDocVw.AxWebBrowser

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDA21Browser))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuPrint = New System.Windows.Forms.MenuItem()
        Me.pnBrowser = New System.Windows.Forms.Panel()
        Me.oWebBrowser = New AxSHDocVw.AxWebBrowser()
        Me.pnBrowser.SuspendLayout()
        CType(Me.oWebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'pnBrowser
        '
        Me.pnBrowser.Controls.Add(Me.oWebBrowser)
        Me.pnBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnBrowser.Location = New System.Drawing.Point(0, 0)
        Me.pnBrowser.Name = "pnBrowser"
        Me.pnBrowser.Size = New System.Drawing.Size(552, 365)
        Me.pnBrowser.TabIndex = 0
        '
        'oWebBrowser
        '
        Me.oWebBrowser.ContainingControl = Me
        Me.oWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.oWebBrowser.Enabled = True
        Me.oWebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.oWebBrowser.OcxState = CType(resources.GetObject("oWebBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.oWebBrowser.Size = New System.Drawing.Size(552, 365)
        Me.oWebBrowser.TabIndex = 0
        '
        'frmDA21Browser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(552, 365)
        Me.Controls.Add(Me.pnBrowser)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmDA21Browser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Browser"
        Me.pnBrowser.ResumeLayout(False)
        CType(Me.oWebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
