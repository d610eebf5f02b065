Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Data.Common
Imports System.Data.OleDb

''' <summary>
''' The database step of the setup, run by the setup's installer host with the parameters ConnectionString (the
''' PERMSIntegrator database, "initial catalog" naming it), SQLFolder and DBUpdatesFile (the update scripts) and
''' ConfigFile (the program's config file). Creates the database when it is missing, runs the update scripts while
''' frmRunSQLScripts shows their progress, then asks for the XML import folder with frmExportFolderPath. Throws an
''' InstallException when a script fails or the folder is not saved.
''' </summary>
<RunInstaller(True)>
Public Class twSetupInstaller
    Inherits Installer

    Public Overrides Sub Install(ByVal stateSaver As IDictionary)
        Dim sConnection As String = Context.Parameters("ConnectionString")
        Dim sSQLFolder As String = Context.Parameters("SQLFolder")
        Dim sDBUpdatesFile As String = Context.Parameters("DBUpdatesFile")
        Dim oSQLInstaller As twSQLInstaller
        Dim frmScripts As frmRunSQLScripts
        Dim frmFolder As frmExportFolderPath
        Dim bUpdated As Boolean

        MyBase.Install(stateSaver)
        Try
            oSQLInstaller = New twSQLInstaller(sSQLFolder, sDBUpdatesFile, New OleDbConnection(sConnection))
            If Not oSQLInstaller.DBExists() Then
                ' The database is created from the server's master catalog; the scripts then run on the new one.
                Dim oBuilder As New DbConnectionStringBuilder()
                Dim oMaster As OleDbConnection
                Dim sDatabase As String

                oBuilder.ConnectionString = sConnection
                sDatabase = oBuilder("initial catalog")
                oBuilder("initial catalog") = "master"
                oMaster = New OleDbConnection(oBuilder.ConnectionString)
                Call New twSQLInstaller(sSQLFolder, sDBUpdatesFile, oMaster).CreateDatabase(sDatabase)
                oMaster.Close()
                oSQLInstaller = New twSQLInstaller(sSQLFolder, sDBUpdatesFile, New OleDbConnection(sConnection))
            End If

            frmScripts = New frmRunSQLScripts
            bUpdated = frmScripts.UpdateDatabase(oSQLInstaller)
            frmScripts.Close()
            If Not bUpdated Then
                Throw New InstallException("The database update scripts failed.")
            End If

            frmFolder = New frmExportFolderPath
            frmFolder.ConnectionString = sConnection
            frmFolder.xmlPath = Context.Parameters("ConfigFile")
            If frmFolder.ShowDialog() <> DialogResult.OK Then
                Throw New InstallException("The XML import folder was not saved.")
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".Install"
            End If
            Throw ex
        End Try
    End Sub

End Class
