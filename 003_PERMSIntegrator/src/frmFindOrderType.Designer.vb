<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindOrderType
    Inherits frmBase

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
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents grdType As Infragistics.Win.UltraWinGrid.UltraGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer.
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFindOrderType))
      Me.cmdCancel = New System.Windows.Forms.Button
      Me.cmdSelect = New System.Windows.Forms.Button
      Me.grdType = New Infragistics.Win.UltraWinGrid.UltraGrid
      CType(Me.grdType, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'cmdCancel
      '
      Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.cmdCancel.Location = New System.Drawing.Point(273, 252)
      Me.cmdCancel.Name = "cmdCancel"
      Me.cmdCancel.Size = New System.Drawing.Size(70, 23)
      Me.cmdCancel.TabIndex = 20
      Me.cmdCancel.Text = "Cancel"
      '
      'cmdSelect
      '
      Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.cmdSelect.Location = New System.Drawing.Point(350, 252)
      Me.cmdSelect.Name = "cmdSelect"
      Me.cmdSelect.Size = New System.Drawing.Size(70, 23)
      Me.cmdSelect.TabIndex = 19
      Me.cmdSelect.Text = "Select"
      '
      'grdType
      '
      Me.grdType.Location = New System.Drawing.Point(7, 7)
      Me.grdType.Name = "grdType"
      Me.grdType.Size = New System.Drawing.Size(413, 238)
      Me.grdType.TabIndex = 21
      '
      'frmFindOrderType
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
      Me.ClientSize = New System.Drawing.Size(426, 281)
      Me.Controls.Add(Me.grdType)
      Me.Controls.Add(Me.cmdCancel)
      Me.Controls.Add(Me.cmdSelect)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Name = "frmFindOrderType"
      Me.ShowInTaskbar = False
      Me.Text = "Order Type"
      CType(Me.grdType, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

    End Sub
End Class
