<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTiffImage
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
        Me.ultrapicBoxTiff = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.SuspendLayout()
        '
        'ultrapicBoxTiff
        '
        Me.ultrapicBoxTiff.BorderShadowColor = System.Drawing.Color.Empty
        Me.ultrapicBoxTiff.Location = New System.Drawing.Point(2, 4)
        Me.ultrapicBoxTiff.Name = "ultrapicBoxTiff"
        Me.ultrapicBoxTiff.Size = New System.Drawing.Size(400, 600)
        Me.ultrapicBoxTiff.TabIndex = 0
        Me.ultrapicBoxTiff.Visible = False
        '
        'frmTiffImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 573)
        Me.Controls.Add(Me.ultrapicBoxTiff)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTiffImage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "P E R M S Integrator - [Export History]"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ultrapicBoxTiff As Infragistics.Win.UltraWinEditors.UltraPictureBox
End Class
