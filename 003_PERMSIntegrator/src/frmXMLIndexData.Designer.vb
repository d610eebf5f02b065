<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXMLIndexData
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
        Me.txtXMLIndexData = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtXMLIndexData
        '
        Me.txtXMLIndexData.Location = New System.Drawing.Point(4, 6)
        Me.txtXMLIndexData.Multiline = True
        Me.txtXMLIndexData.Name = "txtXMLIndexData"
        Me.txtXMLIndexData.ReadOnly = True
        Me.txtXMLIndexData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtXMLIndexData.Size = New System.Drawing.Size(382, 633)
        Me.txtXMLIndexData.TabIndex = 0
        '
        'frmXMLIndexData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(390, 651)
        Me.Controls.Add(Me.txtXMLIndexData)
        Me.MaximizeBox = False
        Me.Name = "frmXMLIndexData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "P E R M S Integrator - [Export History]"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtXMLIndexData As System.Windows.Forms.TextBox
End Class
