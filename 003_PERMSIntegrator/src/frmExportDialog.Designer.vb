<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportDialog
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
        Me.rdoContinue = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoCancel = New System.Windows.Forms.RadioButton
        Me.rdoSkip = New System.Windows.Forms.RadioButton
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.chkDoNotShow = New System.Windows.Forms.CheckBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rdoContinue
        '
        Me.rdoContinue.AutoSize = True
        Me.rdoContinue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoContinue.Location = New System.Drawing.Point(6, 10)
        Me.rdoContinue.Name = "rdoContinue"
        Me.rdoContinue.Size = New System.Drawing.Size(468, 17)
        Me.rdoContinue.TabIndex = 0
        Me.rdoContinue.TabStop = True
        Me.rdoContinue.Text = "Continue and export this record to PERMS (might create duplicate documents)"
        Me.rdoContinue.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoCancel)
        Me.GroupBox1.Controls.Add(Me.rdoSkip)
        Me.GroupBox1.Controls.Add(Me.rdoContinue)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(481, 81)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'rdoCancel
        '
        Me.rdoCancel.AutoSize = True
        Me.rdoCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoCancel.Location = New System.Drawing.Point(6, 56)
        Me.rdoCancel.Name = "rdoCancel"
        Me.rdoCancel.Size = New System.Drawing.Size(162, 17)
        Me.rdoCancel.TabIndex = 2
        Me.rdoCancel.TabStop = True
        Me.rdoCancel.Text = "Cancel (stop all exports)"
        Me.rdoCancel.UseVisualStyleBackColor = True
        '
        'rdoSkip
        '
        Me.rdoSkip.AutoSize = True
        Me.rdoSkip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoSkip.Location = New System.Drawing.Point(6, 33)
        Me.rdoSkip.Name = "rdoSkip"
        Me.rdoSkip.Size = New System.Drawing.Size(372, 17)
        Me.rdoSkip.TabIndex = 1
        Me.rdoSkip.TabStop = True
        Me.rdoSkip.Text = "Skip this record and continue with the other selected records"
        Me.rdoSkip.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(12, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(481, 37)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = "The record you are exporting has already been exported by PERMS Integrator.  If yo" & _
            "u continue, you may create duplicate documents in PERMS.  What would you like to" & _
            " do?"
        '
        'chkDoNotShow
        '
        Me.chkDoNotShow.AutoSize = True
        Me.chkDoNotShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoNotShow.Location = New System.Drawing.Point(12, 191)
        Me.chkDoNotShow.Name = "chkDoNotShow"
        Me.chkDoNotShow.Size = New System.Drawing.Size(338, 17)
        Me.chkDoNotShow.TabIndex = 3
        Me.chkDoNotShow.Text = "Don’t show this message again during the export batch"
        Me.chkDoNotShow.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Location = New System.Drawing.Point(195, 235)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'frmExportDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(506, 261)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.chkDoNotShow)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmExportDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Dialog"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdoContinue As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCancel As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSkip As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents chkDoNotShow As System.Windows.Forms.CheckBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
End Class
