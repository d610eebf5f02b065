Partial Public Class frmRPAMBrowser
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
    Friend WithEvents oRichText As System.Windows.Forms.RichTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRPAMBrowser))
        Me.oRichText = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'oRichText
        '
        Me.oRichText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.oRichText.Location = New System.Drawing.Point(0, 0)
        Me.oRichText.Name = "oRichText"
        Me.oRichText.Size = New System.Drawing.Size(584, 389)
        Me.oRichText.TabIndex = 0
        Me.oRichText.Text = ""
        '
        'frmRPAMBrowser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 389)
        Me.Controls.Add(Me.oRichText)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRPAMBrowser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Browser"
        Me.ResumeLayout(False)

    End Sub

End Class
