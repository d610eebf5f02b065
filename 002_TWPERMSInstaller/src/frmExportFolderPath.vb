' Lets the user choose a directory and saves it as the XMLImportDirectory setting in two places:
' the XML config file at xmlPath and the EnvironmentSettings table reached through
' ConnectionString. Both properties must be set before Save is clicked. Browse fills the text box
' from a folder dialog. Save writes the file first, then the database row, and then closes with
' OK.
Imports System.Data.OleDb
Imports System.Xml

Public Class frmExportFolderPath

    Public Property ConnectionString As String
    Public Property xmlPath As String

    Private Sub frmExportFolderPath_Load() Handles MyBase.Load
        Me.txtXMLImportDirectory.Text = "C:"

    End Sub


    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim xmlConfigDoc As XmlDocument
        Dim appSettings As XmlNode
        Dim Key As String
        Dim AppSetting As XmlElement

        Try
            xmlConfigDoc = New XmlDocument
            xmlConfigDoc.Load(xmlPath)
            appSettings = xmlConfigDoc.SelectSingleNode("/configuration/appSettings")
            If Not IsNothing(appSettings) Then
                ' Each child of appSettings is read as an element whose first attribute is the key
                ' and whose second is the value. Only the XMLImportDirectory entry is changed, and
                ' every other entry is saved back as it was.
                For Each AppSetting In appSettings.ChildNodes
                    Key = AppSetting.Attributes(0).Value
                    Select Case Key
                        Case "XMLImportDirectory"
                            AppSetting.Attributes(1).Value = Me.txtXMLImportDirectory.Text
                        Case Else
                    End Select
                Next
            End If
            xmlConfigDoc.Save(xmlPath)
            ' update database value
            Using connection As OleDbConnection = New OleDbConnection(ConnectionString)
                connection.Open()
                ' OleDb fills the positional ? from the single parameter added below, matching by
                ' order and not by the @Value name. If no row has that Name, no row is changed and
                ' no error is raised.
                Dim sqlUpdateTransactionLogFilePath As OleDbCommand = New OleDbCommand("Update EnvironmentSettings Set Value = ? Where Name = 'XMLImportDirectory'", connection)
                sqlUpdateTransactionLogFilePath.CommandType = CommandType.Text
                sqlUpdateTransactionLogFilePath.Parameters.AddWithValue("@Value", Me.txtXMLImportDirectory.Text)
                sqlUpdateTransactionLogFilePath.ExecuteNonQuery()

            End Using

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' A leading * marks a Source already set by an inner handler, so only the first
            ' handler to catch the exception records its location.
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".cmdSave_Click"
            End If
            Throw ex
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Application.ExitThread()
        Application.Exit()
    End Sub

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        Try
            Dim iResult As DialogResult

            With oFolderBrowserDlg
                .Description = "Select default directory."
                iResult = .ShowDialog()
                If iResult = Windows.Forms.DialogResult.OK Then
                    txtXMLImportDirectory.Text = oFolderBrowserDlg.SelectedPath
                End If
            End With
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".cmdBrowse_Click"
            End If
            Throw ex
        End Try
    End Sub

End Class
