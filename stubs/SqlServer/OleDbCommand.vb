' Stand-in for System.Data.OleDb's OleDbCommand, OleDbParameter(Collection), OleDbType, OleDbDataReader and
' OleDbDataAdapter over SQLite (see OleDbConnection.vb). A command's T-SQL runs through TSqlBatch, which translates it
' for SQLite; "?" markers are bound by position, "@name" markers by name.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        Binary = 128
    End Enum

    Public Class OleDbCommand
        Inherits DbCommand

        Private msCommandText As String = ""
        Private miCommandTimeout As Integer = 30
        Private meCommandType As CommandType = CommandType.Text
        Private moConnection As OleDbConnection
        Private moTransaction As OleDbTransaction
        Private ReadOnly moParameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sCommandText As String)
            msCommandText = sCommandText
        End Sub

        Public Sub New(ByVal sCommandText As String, ByVal oConnection As OleDbConnection)
            msCommandText = sCommandText
            moConnection = oConnection
        End Sub

        Public Sub New(ByVal sCommandText As String, ByVal oConnection As OleDbConnection, ByVal oTransaction As OleDbTransaction)
            Me.New(sCommandText, oConnection)
            moTransaction = oTransaction
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return msCommandText
            End Get
            Set(value As String)
                msCommandText = If(value, "")
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return miCommandTimeout
            End Get
            Set(value As Integer)
                miCommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return meCommandType
            End Get
            Set(value As CommandType)
                meCommandType = value
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return moConnection
            End Get
            Set(value As OleDbConnection)
                moConnection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return moConnection
            End Get
            Set(value As DbConnection)
                moConnection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows Property Transaction As OleDbTransaction
            Get
                Return moTransaction
            End Get
            Set(value As OleDbTransaction)
                moTransaction = value
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return moTransaction
            End Get
            Set(value As DbTransaction)
                moTransaction = DirectCast(value, OleDbTransaction)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return moParameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return moParameters
            End Get
        End Property

        ''' <summary>
        ''' Both properties start at their type's defaults here, False and None; System.Data's
        ''' OleDbCommand starts with DesignTimeVisible True and UpdatedRowSource Both.
        ''' </summary>
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        ''' <summary>
        ''' Does nothing in this stub; System.Data's Cancel tries to stop a command that is running.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing here; System.Data's Prepare makes a prepared form of the command on the
        ''' data source.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim oReader As OleDbDataReader = ExecuteReader()

            oReader.Close()
            Return oReader.RecordsAffected
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using oReader As OleDbDataReader = ExecuteReader()
                If oReader.FieldCount > 0 AndAlso oReader.Read() Then Return oReader.GetValue(0)
            End Using
            Return Nothing
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal eBehavior As CommandBehavior) As OleDbDataReader
            If moConnection Is Nothing OrElse moConnection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("ExecuteReader requires an open and available Connection.")
            End If
            Return New TSqlBatch(moConnection, moParameters).Run(msCommandText, meCommandType = CommandType.StoredProcedure, eBehavior)
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

    End Class

    Public Class OleDbParameter
        Inherits DbParameter

        Private msName As String = ""
        Private moValue As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal sName As String, ByVal oValue As Object)
            msName = sName
            moValue = oValue
        End Sub

        Public Overrides Property ParameterName As String
            Get
                Return msName
            End Get
            Set(value As String)
                msName = If(value, "")
            End Set
        End Property

        Public Overrides Property Value As Object
            Get
                Return moValue
            End Get
            Set(value As Object)
                moValue = value
            End Set
        End Property

        Public Overrides Property DbType As DbType
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current

        ''' <summary>
        ''' Does nothing here, and setting DbType changes nothing either; in System.Data these set
        ''' or reset the parameter's OleDbType.
        ''' </summary>
        Public Overrides Sub ResetDbType()
        End Sub

    End Class

    Public Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly moItems As New List(Of OleDbParameter)

        Public Overloads Function Add(ByVal oParameter As OleDbParameter) As OleDbParameter
            ' Takes any parameter, even Nothing or one already in another collection;
            ' System.Data's collection throws ArgumentNullException or ArgumentException for
            ' those.
            moItems.Add(oParameter)
            Return oParameter
        End Function

        Public Function AddWithValue(ByVal sName As String, ByVal oValue As Object) As OleDbParameter
            Return Add(New OleDbParameter(sName, oValue))
        End Function

        Public Overrides Function Add(value As Object) As Integer
            moItems.Add(DirectCast(value, OleDbParameter))
            Return moItems.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each oValue As Object In values
                Add(oValue)
            Next
        End Sub

        Public Overrides Sub Clear()
            moItems.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return moItems.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) > -1
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(moItems, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return moItems.Count
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return moItems.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return moItems(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            ' An unknown name gives index -1, so this, RemoveAt and SetParameter by name throw
            ' ArgumentOutOfRangeException from the list; System.Data throws
            ' IndexOutOfRangeException.
            Return moItems(IndexOf(parameterName))
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return moItems.IndexOf(TryCast(value, OleDbParameter))
        End Function

        ''' <summary>
        ''' The index of the parameter of that name, the leading "@" of either name ignored.
        ''' </summary>
        Public Overrides Function IndexOf(parameterName As String) As Integer
            ' Matches names case-insensitively once a leading "@" is dropped from each, so "@Id"
            ' and "id" match; System.Data compares the whole names.
            Return moItems.FindIndex(Function(oItem) String.Compare(oItem.ParameterName.TrimStart("@"c), parameterName.TrimStart("@"c), True) = 0)
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            moItems.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            moItems.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            moItems.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            moItems.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            moItems(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            moItems(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return moItems
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The result of the last statement of a command: the reader of its SQLite statement, or no rows when the
    ''' last statement was one the stand-in ran itself.
    ''' </summary>
    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly moReader As SqliteDataReader
        Private ReadOnly moCommand As SqliteCommand
        Private ReadOnly moConnection As OleDbConnection
        Private ReadOnly miRecordsAffected As Integer
        Private mbClosed As Boolean

        Friend Sub New(ByVal oCommand As SqliteCommand, ByVal oReader As SqliteDataReader, ByVal iRecordsAffected As Integer, ByVal oCloseConnection As OleDbConnection)
            moCommand = oCommand
            moReader = oReader
            miRecordsAffected = iRecordsAffected
            moConnection = oCloseConnection
        End Sub

        Public Overrides Sub Close()
            If mbClosed Then Return
            mbClosed = True
            If moReader IsNot Nothing Then moReader.Close()
            If moCommand IsNot Nothing Then moCommand.Dispose()
            If moConnection IsNot Nothing Then moConnection.Close()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                If moReader Is Nothing OrElse moReader.RecordsAffected < 0 Then Return miRecordsAffected
                Return miRecordsAffected + moReader.RecordsAffected
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return If(moReader Is Nothing, 0, moReader.FieldCount)
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            Return moReader IsNot Nothing AndAlso moReader.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            ' Always False, so a command yields one result set, that of its last statement;
            ' System.Data's reader moves on to the next result of a batch.
            Return False
        End Function

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return moReader IsNot Nothing AndAlso moReader.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mbClosed
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetName(ordinal As Integer) As String
            Return moReader.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Return moReader.GetOrdinal(name)
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return moReader.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return moReader.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return moReader.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Return moReader.GetValues(values)
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return moReader.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return moReader.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return moReader.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return moReader.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return moReader.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return moReader.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return moReader.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return moReader.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return moReader.GetDouble(ordinal)
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return moReader.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return moReader.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return moReader.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return moReader.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return moReader.GetInt64(ordinal)
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return moReader.GetString(ordinal)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return If(moReader Is Nothing, Nothing, moReader.GetSchemaTable())
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal oSelectCommand As OleDbCommand)
            SelectCommand = oSelectCommand
        End Sub

        Public Sub New(ByVal sSelectCommandText As String, ByVal oConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(sSelectCommandText, oConnection)
        End Sub

    End Class

End Namespace
