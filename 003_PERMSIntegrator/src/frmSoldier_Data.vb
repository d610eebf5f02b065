''' <summary>
''' Dialog that collects a soldier, a document type, a document name and an effective date for the
''' document whose path the caller puts in PDFPath. On load it fills the soldier list from a stored
''' procedure. The document-type list is filled separately, through Get_DocumentTypes. Continue
''' first resolves the document type, saving a newly typed one to the database, and only then
''' returns OK. The caller reads the properties after the dialog closes; Soldier and SSN come from
''' the selected item's display text and data value, and are empty when nothing is selected.
''' </summary>
Public Class frmSoldier_Data

    Public Property PDFPath As String = ""

    Public Property DocumentName() As String
        Get
            Return txtDocumentName.Text
        End Get
        Set(ByVal Value As String)
            txtDocumentName.Text = Value
        End Set
    End Property

    Private Property _DocType As String
    ''' <summary>
    ''' Only Process_PERMSDocType sets the backing field. It is Nothing until Continue is clicked,
    ''' and it keeps its old value if the box is left empty.
    ''' </summary>
    Public ReadOnly Property DocumentType As String
        Get
            Return _DocType
        End Get
    End Property

    Public ReadOnly Property Soldier As String
        Get
            If cmbSoldier.SelectedIndex > -1 Then
                Return cmbSoldier.SelectedItem.DisplayText
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property SSN As String
        Get
            If cmbSoldier.SelectedIndex > -1 Then
                Return cmbSoldier.SelectedItem.DataValue.ToString
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property EffectiveDate As String
        Get
            ' The picker's Short format, so the string depends on the current culture. Taken from
            ' Value: Mono's picker has no Text once the dialog is closed.
            Return dpEffectiveDate.Value.ToShortDateString
        End Get
    End Property

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        Try
            Process_PERMSDocType()
            ' Setting DialogResult closes a modal dialog. Because it runs after the type is
            ' resolved, an exception from the insert propagates and leaves the dialog open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Process_PERMSDocType()
        ' We need to process this to save off PERMS_DocType if it's not found.
        If cmbDocType.SelectedIndex = -1 AndAlso cmbDocType.Text > "" Then
            _DocType = cmbDocType.Text

            Dim strConn As String
            Dim strConnectionString As String

            strConn = GetConfigFileValue(enConfigKey.SQL_INTEGRATED)

            strConnectionString = "Provider=MSOLEDBSQL;" & _
                "data source=" & GetConfigFileValue(enConfigKey.SQL_SERVER) & ";"

            ' SQL_INTEGRATED chooses how to log in: "False" uses the configured login and
            ' password, and "SSPI" uses Windows authentication. Any other value leaves only the
            ' provider and the server, with no catalog.
            Select Case strConn
                Case "False"
                    strConnectionString &= "initial catalog=PERMSIntegrator;" & _
                        "persist security info=False;"
                    strConnectionString &= "user id=" & GetConfigFileValue(enConfigKey.SQL_LOGIN) & ";" & _
                        "password=" & GetConfigFileValue(enConfigKey.SQL_PASSWORD)
                Case "SSPI"
                    strConnectionString &= "initial catalog=PERMSIntegrator;" & _
                        "Integrated Security=SSPI;"
            End Select

            ' Save off to PERMS_DocTypes. 
            Insert_PERMS_Doc_Type(strConnectionString, _DocType)
        ElseIf cmbDocType.SelectedIndex > -1 Then
            _DocType = cmbDocType.SelectedItem.DisplayText
        End If
    End Sub

    Private Sub btnTIFFImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTIFFImage.Click
        ' Opens the file at PDFPath through ShellOpen so the user can look at the document while
        ' filling in the form.
        ShellOpen(PDFPath)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmSoldier_Data_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim config As New twConfigHelper("PERMSIntegrator.config")
        Dim strConnectionString As String

        ' Unlike the string in Process_PERMSDocType, this one names no provider and always uses
        ' the SQL login. The True flag is passed only for the password setting.
        strConnectionString = "data source=" & config.GetAppSetting("SQLServer", False) & ";"
        strConnectionString &= "initial catalog=PERMSIntegrator;" & _
            "persist security info=False;"
        strConnectionString &= "user id=" & config.GetAppSetting("SQLLogin", False) & ";" & _
            "password=" & config.GetAppSetting("SQLPassword", True)

        Usp_GetSoldiersTableAdapter.Connection.ConnectionString = strConnectionString
        Usp_GetSoldiersTableAdapter.Fill(PERMSIntegratorDataSet.usp_GetSoldiers)

    End Sub

    ''' <summary>
    ''' This is public and nothing in this class calls it, so the type list stays empty until the
    ''' caller runs it. The data source is attached after Fill, once the rows are loaded.
    ''' </summary>
    Public Sub Get_DocumentTypes()
        Dim config As New twConfigHelper("PERMSIntegrator.config")
        Dim strConnectionString As String

        strConnectionString = "data source=" & config.GetAppSetting("SQLServer", False) & ";"
        strConnectionString &= "initial catalog=PERMSIntegrator;" & _
            "persist security info=False;"
        strConnectionString &= "user id=" & config.GetAppSetting("SQLLogin", False) & ";" & _
            "password=" & config.GetAppSetting("SQLPassword", True)

        Usp_PERMS_DocumentTypes_SELTableAdapter.Connection.ConnectionString = strConnectionString
        Usp_PERMS_DocumentTypes_SELTableAdapter.Fill(PERMSIntegratorDataSet1.usp_PERMS_DocumentTypes_SEL)

        Me.cmbDocType.DataSource = UspPERMSDocumentTypesSELBindingSource

    End Sub

    Private Sub cmbSoldier_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles cmbSoldier.SelectionChanged
        Dim S As String = SSN

        ' When the data value is longer than five characters, shows the four characters starting
        ' at index 5; for example, "123456789" gives "6789". Shorter values leave txtSSN
        ' unchanged.
        If SSN.Length > 5 Then
            txtSSN.Text = cmbSoldier.SelectedItem.DataValue.ToString.Substring(5, 4)
        End If

    End Sub
End Class
