Imports System.Configuration.Install
Imports System.Windows.Forms

Public Class twSetupInstallerTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh scratch server, which Dispose deletes.
    ''' </summary>
    Private ReadOnly moServer As New ScratchServer

    <Fact>
    Public Sub InstallCreatesTheDatabaseRunsTheScriptsAndSavesTheImportFolder()
        Dim oInstaller As New twSetupInstaller
        Dim sConfigFile As String = Path.Combine(moServer.Folder, "Settings.config")
        Dim sImports As String = Path.Combine(moServer.Folder, "Imports")
        ' A Windows Forms timer ticks on the UI thread, so it still fires while Install waits in a
        ' modal dialog's message loop.
        Dim oTimer As New Timer With {.Interval = 100}
        Dim oConfig As New Xml.XmlDocument

        File.Copy(Path.Combine(ScratchServer.SQLFolder, "Settings.config"), sConfigFile)
        ' Install reads its parameters from Context, so Context must be set first.
        oInstaller.Context = New InstallContext()
        oInstaller.Context.Parameters("ConnectionString") = moServer.ConnectionString("PERMSIntegrator")
        oInstaller.Context.Parameters("SQLFolder") = ScratchServer.SQLFolder
        oInstaller.Context.Parameters("DBUpdatesFile") = "DBUpdates.xml"
        oInstaller.Context.Parameters("ConfigFile") = sConfigFile

        ' The folder dialog is modal: the user types the folder and clicks Save.
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms
                                        If TypeOf oForm Is frmExportFolderPath Then
                                            ' The timer is stopped before the click, so no later
                                            ' tick finds the dialog again.
                                            oTimer.Stop()
                                            oForm.Controls.Find("txtXMLImportDirectory", True)(0).Text = sImports
                                            DirectCast(oForm.Controls.Find("cmdSave", True)(0), Button).PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        ' This call blocks until the timer clicks Save in the folder dialog. The database does not
        ' exist yet, so Install creates it first.
        oInstaller.Install(New Hashtable)
        oTimer.Dispose()

        Assert.Equal({"1", "2"}, moServer.Values("PERMSIntegrator", "SELECT LevelID FROM DBLevel ORDER BY LevelID"))
        ' Saving the dialog writes the folder both to EnvironmentSettings and to the copied config
        ' file.
        Assert.Equal({sImports}, moServer.Values("PERMSIntegrator", "SELECT Value FROM EnvironmentSettings WHERE Name = 'XMLImportDirectory'"))
        oConfig.Load(sConfigFile)
        Assert.Equal(sImports, oConfig.SelectSingleNode("/configuration/appSettings/add[@key='XMLImportDirectory']/@value").Value)
    End Sub

    <Fact>
    Public Sub InstallWithAFailingScriptThrowsAndKeepsTheLevelTheEarlierScriptsReached()
        Dim oInstaller As New twSetupInstaller
        Dim oTimer As New Timer With {.Interval = 100}
        Dim bFolderAsked As Boolean

        oInstaller.Context = New InstallContext()
        oInstaller.Context.Parameters("ConnectionString") = moServer.ConnectionString("PERMSIntegrator")
        oInstaller.Context.Parameters("SQLFolder") = ScratchServer.SQLFolder
        ' No ConfigFile is given, because the run must fail before the folder step would read it.
        oInstaller.Context.Parameters("DBUpdatesFile") = "DBUpdatesFailing.xml"

        ' The user closes the script's error message; the folder dialog must not come.
        AddHandler oTimer.Tick, Sub()
                                    ' ToList takes a snapshot, since closing forms changes
                                    ' OpenForms during the loop. The scripts form is left for
                                    ' Install to close.
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) Not TypeOf f Is frmRunSQLScripts).ToList()
                                        bFolderAsked = bFolderAsked OrElse TypeOf oForm Is frmExportFolderPath
                                        oForm.Close()
                                    Next
                                End Sub
        oTimer.Start()
        ' Record.Exception captures what Install throws, so the asserts below still run.
        Dim oError As Exception = Record.Exception(Sub() oInstaller.Install(New Hashtable))
        oTimer.Dispose()
        ' UpdateDatabase returning False makes Install throw an InstallException.
        Assert.IsType(Of InstallException)(oError)
        Assert.False(bFolderAsked)

        ' Levels 1 to 3 ran; 4 failed in its second batch and was rolled back.
        Assert.Equal({"1", "2", "3"}, moServer.Values("PERMSIntegrator", "SELECT LevelID FROM DBLevel ORDER BY LevelID"))
        ' The folder setting still holds 'C:', because no folder was ever saved over it.
        Assert.Equal({"C:"}, moServer.Values("PERMSIntegrator", "SELECT Value FROM EnvironmentSettings WHERE Name = 'XMLImportDirectory'"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        moServer.Dispose()
    End Sub

End Class
