<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMOBConfig
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDocName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDocType As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchText As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSubSearchText As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEffectiveDateSearch As System.Windows.Forms.TextBox
    Friend WithEvents txtEffectiveDateMaxLength As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMOBConfig))
        Me.txtDocName = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.txtSearchText = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEffectiveDateMaxLength = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEffectiveDateSearch = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtSubSearchText = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDocType = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDocName
        '
        Me.txtDocName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDocName.Location = New System.Drawing.Point(104, 16)
        Me.txtDocName.Name = "txtDocName"
        Me.txtDocName.Size = New System.Drawing.Size(368, 20)
        Me.txtDocName.TabIndex = 0
        Me.txtDocName.Text = ""
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(72, 16)
        Me.Label34.TabIndex = 1
        Me.Label34.Text = "Doc Name"
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(240, 264)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdSelect
        '
        Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelect.Location = New System.Drawing.Point(168, 264)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(70, 23)
        Me.cmdSelect.TabIndex = 2
        Me.cmdSelect.Text = "Save"
        '
        'txtSearchText
        '
        Me.txtSearchText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchText.Location = New System.Drawing.Point(104, 40)
        Me.txtSearchText.Name = "txtSearchText"
        Me.txtSearchText.Size = New System.Drawing.Size(368, 20)
        Me.txtSearchText.TabIndex = 1
        Me.txtSearchText.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Search Text"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtEffectiveDateMaxLength)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtEffectiveDateSearch)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtSubSearchText)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtDocType)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtDocName)
        Me.GroupBox1.Controls.Add(Me.txtSearchText)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 248)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Effective Date"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(448, 48)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Leave Search Text blank to use the date published on the order and for all Amendment and Revocation orders.  NOTE: The Search Text uses .NET REGEX expressions.  For more information on formatting these search expressions, search MSDN.Microsoft.com for ""Regular Expression Syntax"""
        '
        'txtEffectiveDateMaxLength
        '
        Me.txtEffectiveDateMaxLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEffectiveDateMaxLength.Location = New System.Drawing.Point(104, 216)
        Me.txtEffectiveDateMaxLength.Name = "txtEffectiveDateMaxLength"
        Me.txtEffectiveDateMaxLength.Size = New System.Drawing.Size(368, 20)
        Me.txtEffectiveDateMaxLength.TabIndex = 9
        Me.txtEffectiveDateMaxLength.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 216)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Max Length"
        '
        'txtEffectiveDateSearch
        '
        Me.txtEffectiveDateSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEffectiveDateSearch.Location = New System.Drawing.Point(104, 192)
        Me.txtEffectiveDateSearch.Name = "txtEffectiveDateSearch"
        Me.txtEffectiveDateSearch.Size = New System.Drawing.Size(368, 20)
        Me.txtEffectiveDateSearch.TabIndex = 7
        Me.txtEffectiveDateSearch.Text = ""
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(24, 192)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Search Text"
        '
        'txtSubSearchText
        '
        Me.txtSubSearchText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubSearchText.Location = New System.Drawing.Point(104, 64)
        Me.txtSubSearchText.Name = "txtSubSearchText"
        Me.txtSubSearchText.Size = New System.Drawing.Size(368, 20)
        Me.txtSubSearchText.TabIndex = 2
        Me.txtSubSearchText.Text = ""
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 16)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Sub-Search Text"
        '
        'txtDocType
        '
        Me.txtDocType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDocType.Location = New System.Drawing.Point(104, 88)
        Me.txtDocType.Name = "txtDocType"
        Me.txtDocType.Size = New System.Drawing.Size(368, 20)
        Me.txtDocType.TabIndex = 3
        Me.txtDocType.Text = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 88)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 16)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "PERMS Doc Type"
        '
        'frmMOBConfig
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(482, 295)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMOBConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AFCOS Format Configuration"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
