Partial Public Class frmReportViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents oViewer As DataDynamics.ActiveReports.Viewer.Viewer
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.oViewer = New DataDynamics.ActiveReports.Viewer.Viewer()
        Me.btnExport = New System.Windows.Forms.ToolStripButton()
        Me.SuspendLayout()
        '
        'oViewer
        '
        Me.oViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.oViewer.Location = New System.Drawing.Point(0, 0)
        Me.oViewer.Name = "oViewer"
        Me.oViewer.Size = New System.Drawing.Size(880, 660)
        Me.oViewer.TabIndex = 0
        Me.oViewer.Toolbar.Items.Add(Me.btnExport)
        '
        'btnExport
        '
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Text = "Export"
        Me.btnExport.Visible = False
        '
        'frmReportViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 660)
        Me.Controls.Add(Me.oViewer)
        Me.Name = "frmReportViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report"
        Me.ResumeLayout(False)

    End Sub

End Class
