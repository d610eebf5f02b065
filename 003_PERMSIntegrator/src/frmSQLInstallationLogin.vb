' A dialog collects a server name and two sets of credentials, one for the application and one for
' an administrator, each either Windows integrated or SQL login. The login button checks the
' inputs, builds a connection string for each set against master, and opens and closes a real
' connection to prove it works. The strings are then exposed through read-only properties, and the
' dialog returns OK only after both tests pass. Cancelling ends the whole application thread, not
' just the dialog.
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.Common


Public Class frmSQLInstallationLogin

#Region "Variables/Methods for the llCL"

    ''' <summary>
    ''' Set from the builder after the application test connection succeeds; empty until then.
    ''' </summary>
    Private msApplicationCNN As String = ""
    ''' <summary>
    ''' Set only after both test connections succeed, so a non-empty value means both credential
    ''' sets worked.
    ''' </summary>
    Private msAdminCNN As String = ""

    Public ReadOnly Property ApplicationCNString() As String
        Get
            Return msApplicationCNN
        End Get
    End Property

    Public ReadOnly Property AdminCNString() As String
        Get
            Return msAdminCNN
        End Get
    End Property

#End Region

#Region "UI Events"

    ''' <summary>
    ''' CheckedChanged fires on uncheck as well as check, so the typed login and password are
    ''' cleared when this option is left too.
    ''' </summary>
    Private Sub rbtnApplicationIntegratedWindows_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnApplicationIntegratedWindows.CheckedChanged
        Me.txtApplicationLogin.Text = ""
        Me.txtApplicationLogin.Enabled = False
        Me.txtPwdApplication.Text = ""
        Me.txtPwdApplication.Enabled = False
    End Sub

    Private Sub rbtnApplicationSQLAuthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnApplicationSQLAuthentication.CheckedChanged
        Me.txtApplicationLogin.Enabled = True
        Me.txtPwdApplication.Enabled = True
    End Sub

    Private Sub rbtnAdminIntegratedWindows_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnAdminIntegratedWindows.CheckedChanged
        Me.txtAdminLogin.Text = ""
        Me.txtAdminLogin.Enabled = False

        Me.txtAdminPwd.Text = ""
        Me.txtAdminPwd.Enabled = False
    End Sub

    Private Sub rbtnAdminSQLAuthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnAdminSQLAuthentication.CheckedChanged
        Me.txtAdminLogin.Enabled = True
        Me.txtAdminPwd.Enabled = True
    End Sub

    ''' <summary>
    ''' Both strings are reset first so a failed attempt cannot leave the admin string from an
    ''' earlier run; the application string can stay set if only the admin test throws, but
    ''' DialogResult is then not OK.
    ''' </summary>
    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click
        Try
            msApplicationCNN = ""
            msAdminCNN = ""

            If txtServer.Text.Trim = "" Then
                MessageBox.Show("Please enter your SQL Database Server name", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return
            End If

            If rbtnApplicationSQLAuthentication.Checked Then
                ' Only checked for SQL authentication; integrated logins need no name or password.
                If txtApplicationLogin.Text.Trim = "" Or txtPwdApplication.Text.Trim = "" Then
                    MessageBox.Show("Please enter SQL login and password for the MelnoDor website", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Return
                End If
            End If

            If rbtnAdminSQLAuthentication.Checked Then
                If txtAdminLogin.Text.Trim = "" Or txtAdminPwd.Text.Trim = "" Then
                    MessageBox.Show("Please enter SQL Server Admin login and password", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Return
                End If
            End If

            ' One builder is filled per credential set, and the same connection object is reused
            ' for both tests.
            Dim oCNNBldr As New SqlConnectionStringBuilder()
            Dim oCNN As New SqlConnection

            If rbtnApplicationSQLAuthentication.Checked Then
                oCNNBldr.IntegratedSecurity = False
                oCNNBldr.UserID = txtApplicationLogin.Text
                oCNNBldr.Password = txtPwdApplication.Text
            Else
                oCNNBldr.IntegratedSecurity = True
            End If

            oCNNBldr.DataSource = txtServer.Text
            oCNNBldr.InitialCatalog = "master"

            oCNN.ConnectionString = oCNNBldr.ConnectionString
            ' Open throws on a bad server or bad credentials, which jumps straight to the catch
            ' and skips everything below.
            oCNN.Open()
            oCNN.Close()

            oCNNBldr.Password = oCNNBldr.Password

            msApplicationCNN = oCNNBldr.ConnectionString


            'Admin
            oCNNBldr = New SqlConnectionStringBuilder()


            ' Same steps as the application block, using the admin credentials against the same
            ' server and master.
            If rbtnAdminSQLAuthentication.Checked Then
                oCNNBldr.IntegratedSecurity = False
                oCNNBldr.UserID = txtAdminLogin.Text
                oCNNBldr.Password = txtAdminPwd.Text
            Else
                oCNNBldr.IntegratedSecurity = True
            End If

            oCNNBldr.DataSource = txtServer.Text
            oCNNBldr.InitialCatalog = "master"

            oCNN.ConnectionString = oCNNBldr.ConnectionString
            oCNN.Open()
            oCNN.Close()

            oCNNBldr.Password = oCNNBldr.Password

            msAdminCNN = oCNNBldr.ConnectionString

            ' Reached only when both connections opened.
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Shows the provider's own error text, so the user sees why the server rejected the
            ' login.
            MsgBox("Error connecting to SQL Server with the entered credentials: " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds an OLE DB provider string from a SQL builder, with initial catalog always master
    ''' whatever the builder holds. AppendKeyValuePair quotes a value when needed, so a password
    ''' with a semicolon stays one value. With SQL login it also writes user id and password; with
    ''' integrated security it writes SSPI and no credentials.
    ''' </summary>
    Public Function GetOleDbConnection(ByVal sqlCNNBuilder As SqlConnectionStringBuilder) As String
        Dim strbldr As New StringBuilder

        strbldr.Append("Provider=MSOLEDBSQL;")
        DbConnectionStringBuilder.AppendKeyValuePair(strbldr, "data source", sqlCNNBuilder.DataSource)
        strbldr.Append(";")

        If Not sqlCNNBuilder.IntegratedSecurity Then
            strbldr.Append("initial catalog=master;persist security info=False;")
            DbConnectionStringBuilder.AppendKeyValuePair(strbldr, "user id", sqlCNNBuilder.UserID)
            DbConnectionStringBuilder.AppendKeyValuePair(strbldr, "password", sqlCNNBuilder.Password)
        Else
            strbldr.Append("initial catalog=master;Integrated Security=SSPI;")
        End If

        Return strbldr.ToString

    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Resetting DialogResult to None keeps the dialog open when the user backs out of
        ' cancelling.
        If MsgBox("Are you sure you want to cancel this action? ", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            DialogResult = Windows.Forms.DialogResult.None
            Return
        End If

        Dim bResult As Boolean

        bResult = True

        DialogResult = Windows.Forms.DialogResult.Cancel

        ' Ending the message loop shuts down the application instead of just returning Cancel to
        ' the caller.
        Application.ExitThread()
        Application.Exit()
    End Sub

#End Region

End Class
