' Part of the stand-in for SQL Server (stubs/SqlServer): makes a server folder with the outside systems' databases.
' For each DBUpdates XML given (<Database>.DBUpdates.xml, its scripts beside it) it creates the database when the
' folder lacks it and runs the scripts through 002's twSQLInstaller, as the setup does for PERMSIntegrator's own.
' Scripts with no DBLevel table all run, so this is for a new folder.
'   mono SqlServerSetup.exe <server folder> <Database>.DBUpdates.xml …
Module SqlServerSetup

    Function Main(ByVal sArgs() As String) As Integer
        Dim sServer As String = sArgs(0)

        Directory.CreateDirectory(sServer)
        For Each sDBUpdatesFile As String In sArgs.Skip(1)
            Dim sSQLFolder As String = Path.GetDirectoryName(Path.GetFullPath(sDBUpdatesFile))
            Dim sDatabase As String = Path.GetFileName(sDBUpdatesFile).Split("."c)(0)
            Dim oInstaller As twSQLInstaller = New twSQLInstaller(sSQLFolder, Path.GetFileName(sDBUpdatesFile), Connection(sServer, sDatabase))

            If Not oInstaller.DBExists() Then
                Call New twSQLInstaller(sSQLFolder, Path.GetFileName(sDBUpdatesFile), Connection(sServer, "master")).CreateDatabase(sDatabase)
                oInstaller = New twSQLInstaller(sSQLFolder, Path.GetFileName(sDBUpdatesFile), Connection(sServer, sDatabase))
            End If
            AddHandler oInstaller.Progress, Sub(lCurrent, lTotal, sMessage) If lCurrent = 0 Then Console.WriteLine(sDatabase & ": " & sMessage)
            AddHandler oInstaller.ErrorMessage, Sub(sMessage) Console.Error.WriteLine(sMessage)
            If Not oInstaller.RunScripts() Then Return 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' A connection of the type twSQLInstaller takes (the stand-in compiled into 002), on a database of the folder.
    ''' </summary>
    Private Function Connection(ByVal sServer As String, ByVal sDatabase As String) As Object
        Dim oType As Type = GetType(twSQLInstaller).GetConstructors()(0).GetParameters()(2).ParameterType.GetElementType()

        Return Activator.CreateInstance(oType, "Provider=MSOLEDBSQL;Data Source=" & sServer & ";Initial Catalog=" & sDatabase)
    End Function

End Module
