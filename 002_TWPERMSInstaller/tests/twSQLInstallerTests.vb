''' <summary>
''' Tests twSQLInstaller against a scratch server. They cover creating a missing database through a
''' master connection, running the update scripts an XML file lists with progress events, rolling
''' back a failing script file while keeping the earlier levels, and running scripts with LF-only
''' lines. Each test creates an empty Scratch database through a master connection, because creation
''' needs the master catalog, and then opens a second installer on Scratch itself. The ScratchServer
''' field gives each test its own folder, which Dispose deletes.
''' </summary>
Public Class twSQLInstallerTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own server folder.
    ''' </summary>
    Private ReadOnly moServer As New ScratchServer

    <Fact>
    Public Sub MissingDatabaseIsCreatedAndNeedsTheUpdates()
        Dim oInstaller As New twSQLInstaller(ScratchServer.SQLFolder, "DBUpdates.xml", moServer.Connection("Scratch"))

        Assert.False(oInstaller.DBExists())
        ' A missing database reports level -1, below every script level.
        Assert.Equal(-1L, oInstaller.CurrentDBLevel())

        Call New twSQLInstaller(ScratchServer.SQLFolder, "DBUpdates.xml", moServer.Connection("master")).CreateDatabase("Scratch")

        oInstaller = New twSQLInstaller(ScratchServer.SQLFolder, "DBUpdates.xml", moServer.Connection("Scratch"))
        Assert.True(oInstaller.DBExists())
        ' Level 2 is the highest level DBUpdates.xml lists, so a new database still needs
        ' updating.
        Assert.Equal(2L, oInstaller.DBUpdatesLevel())
        Assert.True(oInstaller.RequiresUpdate())
    End Sub

    <Fact>
    Public Sub RunScriptsRunsEachBatchWithProgressUpToTheTopLevel()
        Dim oInstaller As twSQLInstaller = NewDatabase("DBUpdates.xml")
        Dim oProgress As New List(Of String)

        AddHandler oInstaller.Progress, Sub(lCurrent, lTotal, sMessage) oProgress.Add(lCurrent & "/" & lTotal & " " & sMessage)

        Assert.True(oInstaller.RunScripts())

        ' One event as each file starts and one for each batch; a file's last batch ends at its end.
        Dim l001 As Long = New FileInfo(Path.Combine(ScratchServer.SQLFolder, "001.sql")).Length
        Dim l002 As Long = New FileInfo(Path.Combine(ScratchServer.SQLFolder, "002.sql")).Length
        Assert.Equal({"0/" & l001 & " Creating tables", "0/" & l002 & " Adding notes"}, oProgress.Where(Function(s) s.StartsWith("0/")))
        ' Each of the two files gives one start event and three batch events, so events 3 and 7
        ' are the two files' last batches.
        Assert.Equal(4 + 4, oProgress.Count)
        Assert.Equal(l001 & "/" & l001 & " Creating tables", oProgress(3))
        Assert.Equal(l002 & "/" & l002 & " Adding notes", oProgress(7))
        Assert.Equal(2L, oInstaller.CurrentDBLevel())
        Assert.False(oInstaller.RequiresUpdate())
        Assert.Equal({"two"}, moServer.Values("Scratch", "SELECT Note FROM Notes"))
    End Sub

    <Fact>
    Public Sub FailingBatchRollsBackItsFileAndKeepsTheEarlierOnes()
        Dim oInstaller As twSQLInstaller
        Dim sError As String = ""

        NewDatabase("DBUpdates.xml").RunScripts()
        ' The failing list goes past level 2, so the same database still needs levels 3 and 4 from
        ' it.
        oInstaller = New twSQLInstaller(ScratchServer.SQLFolder, "DBUpdatesFailing.xml", moServer.Connection("Scratch"))
        AddHandler oInstaller.ErrorMessage, Sub(sMessage) sError = sMessage

        ' Levels 1 and 2 are not run again (their CREATE TABLEs would fail); 3 runs; 4 fails in its second batch.
        Assert.False(oInstaller.RunScripts())

        Assert.StartsWith("Error executing SQL in 004.sql!", sError)
        Assert.Contains("NoSuchTable", sError)
        ' Level 3's note stays, and whatever level 4 wrote before its failing batch was undone
        ' along with its file.
        Assert.Equal({"two", "three"}, moServer.Values("Scratch", "SELECT Note FROM Notes ORDER BY ID"))
        Assert.Equal(3L, oInstaller.CurrentDBLevel())
        Assert.True(oInstaller.RequiresUpdate())
    End Sub

    <Fact>
    Public Sub ScriptWithLFLinesAndNoGoAfterItsLastBatchRunsWhole()
        Dim sFolder As String = Path.Combine(moServer.Folder, "SQL")
        Dim colPast As New List(Of String)

        Directory.CreateDirectory(sFolder)
        File.Copy(Path.Combine(ScratchServer.SQLFolder, "DBUpdates.xml"), Path.Combine(sFolder, "DBUpdates.xml"))
        File.WriteAllText(Path.Combine(sFolder, "001.sql"), File.ReadAllText(Path.Combine(ScratchServer.SQLFolder, "001.sql")).Replace(vbCrLf, vbLf))
        Dim s002 As String = File.ReadAllText(Path.Combine(ScratchServer.SQLFolder, "002.sql")).Replace(vbCrLf, vbLf)
        ' Cutting at the last GO leaves the final batch with no GO after it, and that batch must
        ' still run.
        File.WriteAllText(Path.Combine(sFolder, "002.sql"), s002.Substring(0, s002.LastIndexOf("GO")))
        Call New twSQLInstaller(sFolder, "DBUpdates.xml", moServer.Connection("master")).CreateDatabase("Scratch")
        Dim oInstaller As New twSQLInstaller(sFolder, "DBUpdates.xml", moServer.Connection("Scratch"))
        ' Each line counts two characters of line end, so one-character ends would count past the file's size.
        AddHandler oInstaller.Progress, Sub(lCurrent, lTotal, sMessage) If lCurrent > lTotal Then colPast.Add(lCurrent & "/" & lTotal & " " & sMessage)

        Assert.True(oInstaller.RunScripts())

        Assert.Equal(2L, oInstaller.CurrentDBLevel())
        Assert.Empty(colPast)
    End Sub

    ''' <summary>
    ''' An installer on the new empty database Scratch.
    ''' </summary>
    Private Function NewDatabase(ByVal sDBUpdatesFile As String) As twSQLInstaller
        Call New twSQLInstaller(ScratchServer.SQLFolder, sDBUpdatesFile, moServer.Connection("master")).CreateDatabase("Scratch")
        ' Creation goes through master, and the returned installer works on Scratch itself.
        Return New twSQLInstaller(ScratchServer.SQLFolder, sDBUpdatesFile, moServer.Connection("Scratch"))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        moServer.Dispose()
    End Sub

End Class
