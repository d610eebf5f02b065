<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTraceAndErrorLog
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
        Me.grdLogs = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.grdLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdLogs
        '
        Me.grdLogs.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdLogs.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdLogs.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both
        Me.grdLogs.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLogs.Location = New System.Drawing.Point(0, 0)
        Me.grdLogs.Name = "grdLogs"
        Me.grdLogs.Size = New System.Drawing.Size(625, 486)
        Me.grdLogs.TabIndex = 1
        Me.grdLogs.Text = "Logs"
        Me.grdLogs.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'FrmTraceAndErrorLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 486)
        Me.Controls.Add(Me.grdLogs)
        Me.Name = "FrmTraceAndErrorLog"
        Me.ShowIcon = False
        Me.Text = "Log"
        CType(Me.grdLogs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdLogs As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
