Partial Public Class frmSelectPrinter
    Inherits frmBase

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lbPrinters As System.Windows.Forms.ListBox
    Friend WithEvents cmdSelect As System.Windows.Forms.Button

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSelectPrinter))
        Me.lbPrinters = New System.Windows.Forms.ListBox()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbPrinters
        '
        Me.lbPrinters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbPrinters.Location = New System.Drawing.Point(7, 7)
        Me.lbPrinters.Name = "lbPrinters"
        Me.lbPrinters.Size = New System.Drawing.Size(357, 67)
        Me.lbPrinters.TabIndex = 0
        '
        'cmdSelect
        '
        Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelect.Location = New System.Drawing.Point(371, 7)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.TabIndex = 1
        Me.cmdSelect.Text = "Select"
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(371, 35)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        '
        'frmSelectPrinter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(454, 78)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.lbPrinters)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectPrinter"
        Me.Text = "Select Printer"
        Me.ResumeLayout(False)

    End Sub

End Class
