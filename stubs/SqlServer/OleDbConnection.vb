' Stand-in for SQL Server and its OLE DB providers (System.Data.OleDb's OleDbConnection and OleDbTransaction),
' compiled into the project on systems where Mono's System.Data.OleDb is not implemented and no SQL Server runs.
' It hands on to SQLite through Mono.Data.Sqlite. A server is a folder (Data Source, absolute or relative to the
' working folder); a database is <folder>/<Initial Catalog>.db, and every other .db in the folder is attached under
' its name. Catalog master (or none) is the folder itself. A provider naming Oracle opens its folder the same way,
' so schema PER is PER.db there. A linked server (OPENQUERY) is the folder named after it beside the server's folder.
' The stand-in keeps no logins: user id, password and Integrated Security are accepted and not checked.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' A connection to a server folder, open on the catalog's database file.
    ''' </summary>
    Public Class OleDbConnection
        Inherits DbConnection

        Private msConnectionString As String = ""
        Private meState As ConnectionState = ConnectionState.Closed
        Private moSqlite As SqliteConnection
        Private msServerFolder As String
        Private msCatalog As String = ""
        Private ReadOnly moAttached As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
        End Sub

        Public Sub New(ByVal sConnectionString As String)
            ConnectionString = sConnectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return msConnectionString
            End Get
            Set(value As String)
                msConnectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return meState
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return msCatalog
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Setting("data source", "server", "address")
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return moSqlite.ServerVersion
            End Get
        End Property

        ''' <summary>
        ''' True when the Provider is Oracle's: its SQL may use Oracle's functions and SYSDATE.
        ''' </summary>
        Friend ReadOnly Property IsOracle As Boolean
            Get
                Return Setting("provider").IndexOf("ora", StringComparison.OrdinalIgnoreCase) > -1
            End Get
        End Property

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return moSqlite
            End Get
        End Property

        Public Overrides Sub Open()
            Dim sFile As String = ":memory:"

            If meState = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            msServerFolder = Path.GetFullPath(DataSource.Replace("\"c, "/"c))
            If Not Directory.Exists(msServerFolder) Then
                Throw New InvalidOperationException("SQL Server does not exist or access denied: there is no server folder " & msServerFolder & ".")
            End If
            msCatalog = If(IsOracle, "", Setting("initial catalog", "database"))
            If msCatalog <> "" AndAlso Not IsMaster(msCatalog) Then
                sFile = DatabaseFile(msCatalog)
                If Not File.Exists(sFile) Then
                    Throw New InvalidOperationException("Cannot open database """ & msCatalog & """ requested by the login. The login failed.")
                End If
            End If

            TSqlFunctions.Register()
            moSqlite = New SqliteConnection("Data Source=" & sFile & ";Version=3;BinaryGUID=False")
            moSqlite.Open()
            moAttached.Clear()
            meState = ConnectionState.Open
            AttachFolder(msServerFolder)
        End Sub

        Public Overrides Sub Close()
            If moSqlite IsNot Nothing Then moSqlite.Dispose()
            moSqlite = Nothing
            meState = ConnectionState.Closed
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException("ChangeDatabase")
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return DirectCast(BeginDbTransaction(IsolationLevel.Unspecified), OleDbTransaction)
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return New OleDbTransaction(Me, moSqlite.BeginTransaction())
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        ''' <summary>
        ''' Whether a database name in a three-part name means this connection's own database.
        ''' </summary>
        Friend Function IsCatalog(ByVal sName As String) As Boolean
            Return String.Compare(sName, msCatalog, True) = 0 AndAlso Not IsMaster(sName)
        End Function

        Friend Shared Function IsMaster(ByVal sName As String) As Boolean
            Return String.Compare(sName, "master", True) = 0
        End Function

        ''' <summary>
        ''' CREATE DATABASE: makes the database's file in the server folder and attaches it.
        ''' </summary>
        Friend Sub CreateDatabase(ByVal sName As String)
            Dim sFile As String = DatabaseFile(sName)

            If File.Exists(sFile) OrElse IsMaster(sName) Then
                Throw New InvalidOperationException("Database '" & sName & "' already exists. Choose a different database name.")
            End If
            Using oNew As New SqliteConnection("Data Source=" & sFile & ";Version=3")
                oNew.Open()
            End Using
            Attach(sFile)
        End Sub

        ''' <summary>
        ''' OPENQUERY: attaches the databases of the linked server's folder, which lies beside the server's folder.
        ''' </summary>
        Friend Sub AttachLinkedServer(ByVal sName As String)
            Dim sFolder As String = Path.Combine(Path.GetDirectoryName(msServerFolder), sName)

            If Not Directory.Exists(sFolder) Then
                Throw New InvalidOperationException("Could not find server '" & sName & "': there is no linked server folder " & sFolder & ".")
            End If
            AttachFolder(sFolder)
        End Sub

        ''' <summary>
        ''' Fills the temporary table that master.dbo.sysdatabases stands for with the databases of the folder.
        ''' </summary>
        Friend Sub RefreshSysDatabases()
            Using oCmd As SqliteCommand = moSqlite.CreateCommand()
                oCmd.CommandText = "CREATE TEMP TABLE IF NOT EXISTS sysdatabases(name TEXT COLLATE NOCASE); DELETE FROM temp.sysdatabases; INSERT INTO temp.sysdatabases VALUES('master')"
                oCmd.ExecuteNonQuery()
                oCmd.CommandText = "INSERT INTO temp.sysdatabases VALUES(@name)"
                For Each sFile As String In Directory.GetFiles(msServerFolder, "*.db")
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.Add(New SqliteParameter("@name", Path.GetFileNameWithoutExtension(sFile)))
                    oCmd.ExecuteNonQuery()
                Next
            End Using
        End Sub

        Private Sub AttachFolder(ByVal sFolder As String)
            For Each sFile As String In Directory.GetFiles(sFolder, "*.db")
                If Not IsCatalog(Path.GetFileNameWithoutExtension(sFile)) AndAlso Not moAttached.Contains(Path.GetFileNameWithoutExtension(sFile)) Then
                    Attach(sFile)
                End If
            Next
        End Sub

        Private Sub Attach(ByVal sFile As String)
            Using oCmd As SqliteCommand = moSqlite.CreateCommand()
                oCmd.CommandText = "ATTACH DATABASE @file AS [" & Path.GetFileNameWithoutExtension(sFile) & "]"
                oCmd.Parameters.Add(New SqliteParameter("@file", sFile))
                oCmd.ExecuteNonQuery()
            End Using
            moAttached.Add(Path.GetFileNameWithoutExtension(sFile))
        End Sub

        Private Function DatabaseFile(ByVal sName As String) As String
            ' SQL Server's database names are not case sensitive.
            If Directory.Exists(msServerFolder) Then
                For Each sFile As String In Directory.GetFiles(msServerFolder, "*.db")
                    If String.Compare(Path.GetFileNameWithoutExtension(sFile), sName, True) = 0 Then Return sFile
                Next
            End If
            Return Path.Combine(msServerFolder, sName & ".db")
        End Function

        ''' <summary>
        ''' The value of the first of the given connection string keys that is present, or "".
        ''' </summary>
        Private Function Setting(ByVal ParamArray sKeys() As String) As String
            Dim oBuilder As New DbConnectionStringBuilder()
            Dim oValue As Object = Nothing

            oBuilder.ConnectionString = msConnectionString
            For Each sKey As String In sKeys
                If oBuilder.TryGetValue(sKey, oValue) Then Return CStr(oValue).Trim()
            Next
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' A transaction on the connection's SQLite database.
    ''' </summary>
    Public Class OleDbTransaction
        Inherits DbTransaction

        Private ReadOnly moConnection As OleDbConnection
        Private ReadOnly moTransaction As SqliteTransaction

        Friend Sub New(ByVal oConnection As OleDbConnection, ByVal oTransaction As SqliteTransaction)
            moConnection = oConnection
            moTransaction = oTransaction
        End Sub

        Public Overrides Sub Commit()
            moTransaction.Commit()
        End Sub

        Public Overrides Sub Rollback()
            moTransaction.Rollback()
        End Sub

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return moTransaction.IsolationLevel
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return moConnection
            End Get
        End Property

    End Class

End Namespace
