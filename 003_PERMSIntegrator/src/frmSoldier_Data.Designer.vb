<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSoldier_Data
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
        Me.components = New System.ComponentModel.Container()
        Dim UltraDataColumn1 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("DocType")
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbDocType = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.cmbSoldier = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UspGetSoldiersBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PERMSIntegratorDataSet = New PERMSIntegrator.PERMSIntegratorDataSet()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnTIFFImage = New System.Windows.Forms.Button()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.dpEffectiveDate = New System.Windows.Forms.DateTimePicker()
        Me.txtDocumentName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSSN = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UspPERMSDocumentTypesSELBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PERMSIntegratorDataSet1 = New PERMSIntegrator.PERMSIntegratorDataSet1()
        Me.Usp_GetSoldiersTableAdapter = New PERMSIntegrator.PERMSIntegratorDataSetTableAdapters.usp_GetSoldiersTableAdapter()
        Me.Directory = New PERMSIntegrator.Directory()
        Me.DirectoryBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Usp_PERMS_DocumentTypes_SELTableAdapter = New PERMSIntegrator.PERMSIntegratorDataSet1TableAdapters.usp_PERMS_DocumentTypes_SELTableAdapter()
        Me.UltraDataSource1 = New Infragistics.Win.UltraWinDataSource.UltraDataSource(Me.components)
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDataAdapter1 = New System.Data.SqlClient.SqlDataAdapter()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbDocType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSoldier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UspGetSoldiersBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PERMSIntegratorDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UspPERMSDocumentTypesSELBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PERMSIntegratorDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Directory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DirectoryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraDataSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbDocType)
        Me.GroupBox1.Controls.Add(Me.cmbSoldier)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnTIFFImage)
        Me.GroupBox1.Controls.Add(Me.btnContinue)
        Me.GroupBox1.Controls.Add(Me.dpEffectiveDate)
        Me.GroupBox1.Controls.Add(Me.txtDocumentName)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtSSN)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(574, 213)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Order Data"
        '
        'cmbDocType
        '
        Me.cmbDocType.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.SuggestAppend
        Me.cmbDocType.AutoSuggestFilterMode = Infragistics.Win.AutoSuggestFilterMode.Contains
        Me.cmbDocType.DisplayMember = "DocType"
        Me.cmbDocType.Location = New System.Drawing.Point(135, 28)
        Me.cmbDocType.Name = "cmbDocType"
        Me.cmbDocType.Size = New System.Drawing.Size(200, 21)
        Me.cmbDocType.TabIndex = 1
        Me.cmbDocType.ValueMember = "DocType"
        '
        'cmbSoldier
        '
        Me.cmbSoldier.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Suggest
        Me.cmbSoldier.AutoSuggestFilterMode = Infragistics.Win.AutoSuggestFilterMode.Contains
        Me.cmbSoldier.DataSource = Me.UspGetSoldiersBindingSource
        Me.cmbSoldier.DisplayMember = "SOLDIER"
        Me.cmbSoldier.LimitToList = True
        Me.cmbSoldier.Location = New System.Drawing.Point(135, 56)
        Me.cmbSoldier.Name = "cmbSoldier"
        Me.cmbSoldier.Size = New System.Drawing.Size(426, 21)
        Me.cmbSoldier.TabIndex = 2
        Me.cmbSoldier.ValueMember = "SSN"
        '
        'UspGetSoldiersBindingSource
        '
        Me.UspGetSoldiersBindingSource.AllowNew = False
        Me.UspGetSoldiersBindingSource.DataMember = "usp_GetSoldiers"
        Me.UspGetSoldiersBindingSource.DataSource = Me.PERMSIntegratorDataSet
        '
        'PERMSIntegratorDataSet
        '
        Me.PERMSIntegratorDataSet.DataSetName = "PERMSIntegratorDataSet"
        Me.PERMSIntegratorDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(285, 179)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnTIFFImage
        '
        Me.btnTIFFImage.Location = New System.Drawing.Point(366, 179)
        Me.btnTIFFImage.Name = "btnTIFFImage"
        Me.btnTIFFImage.Size = New System.Drawing.Size(114, 23)
        Me.btnTIFFImage.TabIndex = 7
        Me.btnTIFFImage.Text = "View File"
        Me.btnTIFFImage.UseVisualStyleBackColor = True
        '
        'btnContinue
        '
        Me.btnContinue.Location = New System.Drawing.Point(486, 179)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(75, 23)
        Me.btnContinue.TabIndex = 8
        Me.btnContinue.Text = "Continue"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'dpEffectiveDate
        '
        Me.dpEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpEffectiveDate.Location = New System.Drawing.Point(135, 114)
        Me.dpEffectiveDate.Name = "dpEffectiveDate"
        Me.dpEffectiveDate.Size = New System.Drawing.Size(200, 20)
        Me.dpEffectiveDate.TabIndex = 4
        '
        'txtDocumentName
        '
        Me.txtDocumentName.Location = New System.Drawing.Point(135, 144)
        Me.txtDocumentName.Name = "txtDocumentName"
        Me.txtDocumentName.ReadOnly = True
        Me.txtDocumentName.Size = New System.Drawing.Size(426, 20)
        Me.txtDocumentName.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(114, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "PDF Document Name:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(55, 114)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Effective Date:"
        '
        'txtSSN
        '
        Me.txtSSN.Location = New System.Drawing.Point(135, 88)
        Me.txtSSN.MaxLength = 10
        Me.txtSSN.Name = "txtSSN"
        Me.txtSSN.ReadOnly = True
        Me.txtSSN.Size = New System.Drawing.Size(100, 20)
        Me.txtSSN.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(101, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "SSN:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(95, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Name:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PERMS Document Type:"
        '
        'UspPERMSDocumentTypesSELBindingSource
        '
        Me.UspPERMSDocumentTypesSELBindingSource.DataMember = "usp_PERMS_DocumentTypes_SEL"
        Me.UspPERMSDocumentTypesSELBindingSource.DataSource = Me.PERMSIntegratorDataSet1
        '
        'PERMSIntegratorDataSet1
        '
        Me.PERMSIntegratorDataSet1.DataSetName = "PERMSIntegratorDataSet1"
        Me.PERMSIntegratorDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Usp_GetSoldiersTableAdapter
        '
        Me.Usp_GetSoldiersTableAdapter.ClearBeforeFill = True
        '
        'Directory
        '
        Me.Directory.DataSetName = "Directory"
        Me.Directory.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DirectoryBindingSource
        '
        Me.DirectoryBindingSource.DataSource = Me.Directory
        Me.DirectoryBindingSource.Position = 0
        '
        'Usp_PERMS_DocumentTypes_SELTableAdapter
        '
        Me.Usp_PERMS_DocumentTypes_SELTableAdapter.ClearBeforeFill = True
        '
        'UltraDataSource1
        '
        Me.UltraDataSource1.Band.Columns.AddRange(New Object() {UltraDataColumn1})
        Me.UltraDataSource1.Band.Key = "usp_PERMS_DocumentTypes_SEL"
        '
        'SqlDataAdapter1
        '
        Me.SqlDataAdapter1.DeleteCommand = Me.SqlDeleteCommand1
        Me.SqlDataAdapter1.InsertCommand = Me.SqlInsertCommand1
        Me.SqlDataAdapter1.SelectCommand = Me.SqlSelectCommand1
        Me.SqlDataAdapter1.UpdateCommand = Me.SqlUpdateCommand1
        '
        'frmSoldier_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(587, 235)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.MinimizeBox = False
        Me.Name = "frmSoldier_Data"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set Order Data"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cmbDocType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSoldier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UspGetSoldiersBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PERMSIntegratorDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UspPERMSDocumentTypesSELBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PERMSIntegratorDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Directory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DirectoryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dpEffectiveDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDocumentName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSSN As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnTIFFImage As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Directory As Directory
    Friend WithEvents DirectoryBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PERMSIntegratorDataSet As PERMSIntegratorDataSet
    Friend WithEvents UspGetSoldiersBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Usp_GetSoldiersTableAdapter As PERMSIntegrator.PERMSIntegratorDataSetTableAdapters.usp_GetSoldiersTableAdapter
    Friend WithEvents cmbSoldier As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents PERMSIntegratorDataSet1 As PERMSIntegratorDataSet1
    Friend WithEvents UspPERMSDocumentTypesSELBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Usp_PERMS_DocumentTypes_SELTableAdapter As PERMSIntegrator.PERMSIntegratorDataSet1TableAdapters.usp_PERMS_DocumentTypes_SELTableAdapter
    Friend WithEvents cmbDocType As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents UltraDataSource1 As Infragistics.Win.UltraWinDataSource.UltraDataSource
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDataAdapter1 As System.Data.SqlClient.SqlDataAdapter
End Class
