Imports Mono.Data.Sqlite

''' <summary>
''' A scratch SQL Server folder (the SQL Server stand-in's server) with the test scripts of SQL beside the tests.
''' </summary>
Public Class ScratchServer
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "twpermsinstaller-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Server As String = Path.Combine(Folder, "SQLServer")
    Public Shared ReadOnly SQLFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SQL")

    Public Sub New()
        Directory.CreateDirectory(Server)
    End Sub

    Public Function ConnectionString(ByVal sCatalog As String) As String
        Return "Provider=MSOLEDBSQL;Data Source=" & Server & ";Initial Catalog=" & sCatalog & ";Integrated Security=SSPI"
    End Function

    ''' <summary>
    ''' A new OleDbConnection of the type twSQLInstaller takes (here the stand-in compiled into 002).
    ''' </summary>
    Public Function Connection(ByVal sCatalog As String) As Object
        Dim oType As Type = GetType(twSQLInstaller).GetConstructors()(0).GetParameters()(2).ParameterType.GetElementType()
        Return Activator.CreateInstance(oType, ConnectionString(sCatalog))
    End Function

    ''' <summary>
    ''' The first column of every row the query gives on the database's file, read with SQLite itself.
    ''' </summary>
    Public Function Values(ByVal sCatalog As String, ByVal sSQL As String) As List(Of String)
        Dim oValues As New List(Of String)

        Using oConnection As New SqliteConnection("Data Source=" & Path.Combine(Server, sCatalog & ".db"))
            oConnection.Open()
            Using oReader As SqliteDataReader = New SqliteCommand(sSQL, oConnection).ExecuteReader()
                Do While oReader.Read()
                    oValues.Add(oReader.GetValue(0).ToString())
                Loop
            End Using
        End Using
        Return oValues
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub

End Class
