' Stand-in for System.Data.SqlClient's SqlConnection, SqlCommand and SqlDataAdapter: the OLE DB stand-in's classes
' (see OleDbConnection.vb) under SqlClient's names, for a SQL Server reached as a folder over SQLite. The connection
' string is SqlConnectionStringBuilder's (Data Source, Initial Catalog); no login is checked.
Namespace Global.System.Data.SqlClient

    Public Class SqlConnection
        Inherits OleDb.OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sConnectionString As String)
            MyBase.New(sConnectionString)
        End Sub

    End Class

    Public Class SqlCommand
        Inherits OleDb.OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal sCommandText As String, ByVal oConnection As SqlConnection)
            MyBase.New(sCommandText, oConnection)
        End Sub

    End Class

    Public Class SqlDataAdapter
        Inherits OleDb.OleDbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal oSelectCommand As SqlCommand)
            MyBase.New(oSelectCommand)
        End Sub

    End Class

End Namespace
