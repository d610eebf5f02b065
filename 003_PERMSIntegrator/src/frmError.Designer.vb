<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmError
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.txtError = New System.Windows.Forms.TextBox()
        Me.linkNGSupport = New System.Windows.Forms.LinkLabel()
        Me.lblReportError = New System.Windows.Forms.Label()
        Me.cmdCopy = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtError)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.linkNGSupport)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblReportError)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdCopy)
        Me.SplitContainer1.Size = New System.Drawing.Size(653, 539)
        Me.SplitContainer1.SplitterDistance = 508
        Me.SplitContainer1.TabIndex = 0
        '
        'txtError
        '
        Me.txtError.BackColor = System.Drawing.Color.White
        Me.txtError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtError.Location = New System.Drawing.Point(0, 0)
        Me.txtError.Multiline = True
        Me.txtError.Name = "txtError"
        Me.txtError.ReadOnly = True
        Me.txtError.Size = New System.Drawing.Size(653, 508)
        Me.txtError.TabIndex = 0
        '
        'linkNGSupport
        '
        Me.linkNGSupport.AutoSize = True
        Me.linkNGSupport.Location = New System.Drawing.Point(150, 4)
        Me.linkNGSupport.Name = "linkNGSupport"
        Me.linkNGSupport.Size = New System.Drawing.Size(150, 13)
        Me.linkNGSupport.TabIndex = 2
        Me.linkNGSupport.TabStop = True
        Me.linkNGSupport.Text = "helpdesk@vendor.example"
        '
        'lblReportError
        '
        Me.lblReportError.AutoSize = True
        Me.lblReportError.Location = New System.Drawing.Point(13, 4)
        Me.lblReportError.Name = "lblReportError"
        Me.lblReportError.Size = New System.Drawing.Size(130, 13)
        Me.lblReportError.TabIndex = 1
        Me.lblReportError.Text = "Please report this error to: "
        '
        'cmdCopy
        '
        Me.cmdCopy.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdCopy.Location = New System.Drawing.Point(578, 0)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(75, 27)
        Me.cmdCopy.TabIndex = 0
        Me.cmdCopy.Text = "Copy"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'frmError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(653, 539)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "frmError"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "An Error Has Occurred!"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtError As System.Windows.Forms.TextBox
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents linkNGSupport As System.Windows.Forms.LinkLabel
    Friend WithEvents lblReportError As System.Windows.Forms.Label
End Class
