Partial Class frmFindOrganization
    Inherits frmBase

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lbOrganizations As System.Windows.Forms.ListBox
    Friend WithEvents lblUIC As System.Windows.Forms.Label
    Friend WithEvents txtUIC As System.Windows.Forms.TextBox
    Friend WithEvents txtOrgName As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFindOrganization))
        Me.lbOrganizations = New System.Windows.Forms.ListBox()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.txtOrgName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblUIC = New System.Windows.Forms.Label()
        Me.txtUIC = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lbOrganizations
        '
        Me.lbOrganizations.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbOrganizations.Location = New System.Drawing.Point(14, 69)
        Me.lbOrganizations.Name = "lbOrganizations"
        Me.lbOrganizations.Size = New System.Drawing.Size(434, 223)
        Me.lbOrganizations.TabIndex = 0
        '
        'cmdFind
        '
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Location = New System.Drawing.Point(394, 40)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(49, 23)
        Me.cmdFind.TabIndex = 16
        Me.cmdFind.Text = "Find"
        '
        'txtOrgName
        '
        Me.txtOrgName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrgName.Location = New System.Drawing.Point(140, 14)
        Me.txtOrgName.Name = "txtOrgName"
        Me.txtOrgName.Size = New System.Drawing.Size(303, 20)
        Me.txtOrgName.TabIndex = 15
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(14, 14)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(120, 21)
        Me.lblName.TabIndex = 14
        Me.lblName.Text = "Organization Name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSelect
        '
        Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelect.Location = New System.Drawing.Point(378, 300)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(70, 23)
        Me.cmdSelect.TabIndex = 17
        Me.cmdSelect.Text = "Select"
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(301, 300)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 23)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Text = "Cancel"
        '
        'lblUIC
        '
        Me.lblUIC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUIC.Location = New System.Drawing.Point(96, 39)
        Me.lblUIC.Name = "lblUIC"
        Me.lblUIC.Size = New System.Drawing.Size(38, 21)
        Me.lblUIC.TabIndex = 19
        Me.lblUIC.Text = "UIC:"
        Me.lblUIC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUIC
        '
        Me.txtUIC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUIC.Location = New System.Drawing.Point(140, 40)
        Me.txtUIC.Name = "txtUIC"
        Me.txtUIC.Size = New System.Drawing.Size(124, 20)
        Me.txtUIC.TabIndex = 20
        '
        'frmFindOrganization
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(455, 327)
        Me.Controls.Add(Me.txtUIC)
        Me.Controls.Add(Me.lblUIC)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.txtOrgName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lbOrganizations)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmFindOrganization"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Find Organization"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
