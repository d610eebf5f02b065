' Part of the stand-in for SQL Server and its OLE DB providers (see OleDbConnection.vb): runs a command's T-SQL, or
' Oracle SQL, on SQLite. The project's SQL stays as written; only what it uses is translated.
Imports System.Linq
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Runs one command: splits its batch into statements, runs DECLARE, SET @v, SELECT @v = …, IF … ELSE,
    ''' BEGIN … END, CREATE DATABASE and CREATE/ALTER/DROP PROCEDURE itself and translates every other statement for
    ''' SQLite. Each statement runs when the next is reached; the last one gives the command's reader.
    ''' </summary>
    Friend Class TSqlBatch

        Private Enum TokenKind
            Word
            Name
            Text
            Number
            Variable
            Symbol
        End Enum

        Private Class Token
            Public ReadOnly Kind As TokenKind
            Public ReadOnly Text As String
            Public ReadOnly Spaced As Boolean   ' white space or a comment before it

            Public Sub New(ByVal eKind As TokenKind, ByVal sText As String, Optional ByVal bSpaced As Boolean = True)
                Kind = eKind
                Text = sText
                Spaced = bSpaced
            End Sub
        End Class

        ''' <summary>
        ''' A plain statement (Tokens), a BEGIN … END block (Block) or an IF (Condition, ThenPart, ElsePart).
        ''' </summary>
        Private Class Statement
            Public Tokens As List(Of Token)
            Public Block As List(Of Statement)
            Public Condition As List(Of Token)
            Public ThenPart As Statement
            Public ElsePart As Statement
        End Class

        Private ReadOnly moConnection As OleDbConnection
        Private ReadOnly moParameters As OleDbParameterCollection
        Private ReadOnly moVariables As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private moTokens As List(Of Token)
        Private miPos As Integer
        Private miMarkers As Integer
        Private moPending As SqliteCommand
        Private miRecords As Integer
        Private mbRefreshSysDatabases As Boolean

        Friend Sub New(ByVal oConnection As OleDbConnection, ByVal oParameters As OleDbParameterCollection)
            moConnection = oConnection
            moParameters = oParameters
        End Sub

        Friend Function Run(ByVal sText As String, ByVal bProcedure As Boolean, ByVal eBehavior As CommandBehavior) As OleDbDataReader
            Dim oReader As SqliteDataReader = Nothing

            If bProcedure Then sText = LoadProcedure(sText)
            For Each oStatement As Statement In Parse(sText)
                Execute(oStatement)
            Next
            ' Flush runs each statement before the last with ExecuteNonQuery, so rows returned by
            ' an earlier SELECT are dropped. Only the last statement's rows reach the reader,
            ' where SQL Server would hand back each SELECT's rows as a further result set.
            If moPending IsNot Nothing Then oReader = moPending.ExecuteReader()
            Return New OleDbDataReader(moPending, oReader, miRecords, If((eBehavior And CommandBehavior.CloseConnection) <> 0, moConnection, Nothing))
        End Function

#Region "Parsing"

        Private Function Tokenize(ByVal sText As String) As List(Of Token)
            Dim oTokens As New List(Of Token)
            Dim i As Integer = 0
            Dim bSpaced As Boolean

            Do While i < sText.Length
                Dim c As Char = sText(i)
                Dim j As Integer = i + 1
                Dim eKind As TokenKind = TokenKind.Symbol

                If Char.IsWhiteSpace(c) Then
                    i = j
                    bSpaced = True
                    Continue Do
                ElseIf String.CompareOrdinal(sText, i, "--", 0, 2) = 0 Then
                    j = sText.IndexOf(vbLf, i)
                    i = If(j < 0, sText.Length, j)
                    bSpaced = True
                    Continue Do
                ElseIf String.CompareOrdinal(sText, i, "/*", 0, 2) = 0 Then
                    j = sText.IndexOf("*/", i + 2)
                    i = If(j < 0, sText.Length, j + 2)
                    bSpaced = True
                    Continue Do
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso j < sText.Length AndAlso sText(j) = "'"c) Then
                    ' An N'…' literal is an ordinary one here.
                    If c <> "'"c Then
                        i = j
                        j += 1
                    End If
                    Do
                        j = sText.IndexOf("'"c, j)
                        If j < 0 Then
                            j = sText.Length
                            Exit Do
                        End If
                        j += 1
                        If j < sText.Length AndAlso sText(j) = "'"c Then j += 1 Else Exit Do
                    Loop
                    eKind = TokenKind.Text
                ElseIf c = "["c OrElse c = """"c Then
                    j = sText.IndexOf(If(c = "["c, "]"c, """"c), j)
                    j = If(j < 0, sText.Length, j + 1)
                    eKind = TokenKind.Name
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c Then
                    Do While j < sText.Length AndAlso (Char.IsLetterOrDigit(sText(j)) OrElse "_@#$".IndexOf(sText(j)) > -1)
                        j += 1
                    Loop
                    eKind = If(c = "@"c, TokenKind.Variable, TokenKind.Word)
                ElseIf Char.IsDigit(c) Then
                    ' A number ends where a letter other than an exponent's e follows it, as SQL Server reads "1and" as "1 and".
                    Do While j < sText.Length AndAlso (Char.IsDigit(sText(j)) OrElse sText(j) = "."c OrElse (Char.ToUpperInvariant(sText(j)) = "E"c AndAlso j + 1 < sText.Length AndAlso "+-0123456789".IndexOf(sText(j + 1)) > -1))
                        j += 1
                    Loop
                    eKind = TokenKind.Number
                ElseIf c = "?"c Then
                    ' OLE DB markers are bound by position: each becomes a named one for its place.
                    miMarkers += 1
                    oTokens.Add(New Token(TokenKind.Variable, "@__p" & miMarkers, bSpaced))
                    bSpaced = False
                    i = j
                    Continue Do
                ElseIf j < sText.Length AndAlso "<>=!|".IndexOf(c) > -1 AndAlso "<>=|".IndexOf(sText(j)) > -1 Then
                    j += 1
                End If
                oTokens.Add(New Token(eKind, sText.Substring(i, j - i), bSpaced))
                bSpaced = eKind = TokenKind.Number AndAlso j < sText.Length AndAlso Char.IsLetter(sText(j))
                i = j
            Loop
            Return oTokens
        End Function

        Private Function Parse(ByVal sText As String) As List(Of Statement)
            Dim oStatements As New List(Of Statement)
            Dim oStatement As Statement

            moTokens = Tokenize(sText)
            miPos = 0
            oStatement = ParseStatement()
            Do While oStatement IsNot Nothing
                oStatements.Add(oStatement)
                oStatement = ParseStatement()
            Loop
            Return oStatements
        End Function

        Private Function ParseStatement() As Statement
            Dim oStatement As New Statement

            SkipSemicolons()
            If miPos >= moTokens.Count Then Return Nothing
            If WordOf(moTokens, miPos) = "IF" Then
                miPos += 1
                oStatement.Condition = TakeStatement()
                oStatement.ThenPart = ParseStatement()
                SkipSemicolons()
                If WordOf(moTokens, miPos) = "ELSE" Then
                    miPos += 1
                    oStatement.ElsePart = ParseStatement()
                End If
            ElseIf WordOf(moTokens, miPos) = "BEGIN" Then
                miPos += 1
                oStatement.Block = New List(Of Statement)
                SkipSemicolons()
                Do While miPos < moTokens.Count AndAlso WordOf(moTokens, miPos) <> "END"
                    oStatement.Block.Add(ParseStatement())
                    SkipSemicolons()
                Loop
                miPos += 1
            Else
                oStatement.Tokens = TakeStatement()
            End If
            Return oStatement
        End Function

        Private Sub SkipSemicolons()
            Do While miPos < moTokens.Count AndAlso moTokens(miPos).Text = ";"
                miPos += 1
            Loop
        End Sub

        ''' <summary>
        ''' The tokens up to the end of the statement that starts here (or of IF's condition): a ";", END or ELSE
        ''' outside CASE, or a keyword that starts a statement. T-SQL needs no separator between statements.
        ''' CREATE PROCEDURE takes the rest of the batch.
        ''' </summary>
        Private Function TakeStatement() As List(Of Token)
            Dim oList As New List(Of Token)
            Dim sFirst As String = WordOf(moTokens, miPos)
            Dim iDepth, iCase As Integer
            Dim bSelect, bValues, bSet As Boolean

            If (sFirst = "CREATE" OrElse sFirst = "ALTER") AndAlso WordOf(moTokens, miPos + 1).StartsWith("PROC") Then
                oList.AddRange(moTokens.Skip(miPos))
                miPos = moTokens.Count
                Return oList
            End If
            Do While miPos < moTokens.Count
                Dim sWord As String = WordOf(moTokens, miPos)
                Dim sPrevious As String = WordOf(moTokens, miPos - 1)

                If iDepth = 0 AndAlso oList.Count > 0 Then
                    If moTokens(miPos).Text = ";" OrElse (iCase = 0 AndAlso (sWord = "END" OrElse sWord = "ELSE")) Then Exit Do
                    Select Case sWord
                        Case "SELECT"
                            If sPrevious <> "UNION" AndAlso sPrevious <> "ALL" AndAlso sPrevious <> "EXCEPT" AndAlso sPrevious <> "INTERSECT" AndAlso sPrevious <> "AS" AndAlso
                               Not (sFirst = "INSERT" AndAlso Not bValues AndAlso Not bSelect) Then Exit Do
                            bSelect = True
                        Case "SET"
                            If sFirst <> "UPDATE" OrElse bSet Then Exit Do
                            bSet = True
                        Case "INSERT", "UPDATE", "DELETE"
                            If sPrevious <> "ON" AndAlso sPrevious <> "FOR" AndAlso sPrevious <> "AFTER" AndAlso sPrevious <> "OF" Then Exit Do
                        Case "VALUES"
                            bValues = True
                        Case "DECLARE", "CREATE", "ALTER", "DROP", "IF", "BEGIN", "EXEC", "EXECUTE", "PRINT", "TRUNCATE"
                            Exit Do
                    End Select
                End If
                If moTokens(miPos).Text = "(" Then iDepth += 1
                If moTokens(miPos).Text = ")" Then iDepth -= 1
                If sWord = "CASE" Then iCase += 1
                If sWord = "END" Then iCase -= 1
                oList.Add(moTokens(miPos))
                miPos += 1
            Loop
            Return oList
        End Function

        Private Shared Function WordOf(ByVal oTokens As List(Of Token), ByVal i As Integer) As String
            If i < 0 OrElse i >= oTokens.Count OrElse oTokens(i).Kind <> TokenKind.Word Then Return ""
            Return oTokens(i).Text.ToUpperInvariant()
        End Function

        Private Shared Function TextOf(ByVal oTokens As List(Of Token), ByVal i As Integer) As String
            If i < 0 OrElse i >= oTokens.Count Then Return ""
            Return oTokens(i).Text
        End Function

        ''' <summary>
        ''' A name without its brackets or quotes, a string literal's text, or "" for other tokens.
        ''' </summary>
        Private Shared Function Bare(ByVal oTokens As List(Of Token), ByVal i As Integer) As String
            If i < 0 OrElse i >= oTokens.Count Then Return ""
            Select Case oTokens(i).Kind
                Case TokenKind.Word
                    Return oTokens(i).Text
                Case TokenKind.Name
                    Return oTokens(i).Text.Substring(1, oTokens(i).Text.Length - 2)
                Case TokenKind.Text
                    Return oTokens(i).Text.Substring(1, oTokens(i).Text.Length - 2).Replace("''", "'")
            End Select
            Return ""
        End Function

        Private Shared Function Join(ByVal oTokens As IEnumerable(Of Token)) As String
            Return String.Join(" ", oTokens.Select(Function(oToken) oToken.Text))
        End Function

#End Region

#Region "Running"

        Private Sub Execute(ByVal oStatement As Statement)
            If oStatement.Block IsNot Nothing Then
                For Each oInner As Statement In oStatement.Block
                    Execute(oInner)
                Next
            ElseIf oStatement.Condition IsNot Nothing Then
                Flush()
                If CLng(Scalar(Prepare("SELECT CASE WHEN ", oStatement.Condition, " THEN 1 ELSE 0 END"))) = 1 Then
                    If oStatement.ThenPart IsNot Nothing Then Execute(oStatement.ThenPart)
                ElseIf oStatement.ElsePart IsNot Nothing Then
                    Execute(oStatement.ElsePart)
                End If
            Else
                RunPlain(oStatement.Tokens)
            End If
        End Sub

        Private Sub RunPlain(ByVal oTokens As List(Of Token))
            Dim sFirst As String = WordOf(oTokens, 0)
            Dim sSecond As String = WordOf(oTokens, 1)

            Flush()
            If sFirst = "DECLARE" Then
                DeclareVariables(oTokens)
            ElseIf sFirst = "SET" Then
                ' SET NOCOUNT and the other session options mean nothing here.
                If TextOf(oTokens, 2) = "=" Then moVariables(oTokens(1).Text) = Scalar(Prepare("SELECT ", oTokens.Skip(3).ToList(), ""))
            ElseIf sFirst = "SELECT" AndAlso oTokens.Count > 2 AndAlso oTokens(1).Kind = TokenKind.Variable AndAlso oTokens(2).Text = "=" Then
                SelectIntoVariables(oTokens)
            ElseIf (sFirst = "CREATE" OrElse sFirst = "ALTER" OrElse sFirst = "DROP") AndAlso sSecond.StartsWith("PROC") Then
                StoreProcedure(oTokens)
            ElseIf sFirst = "CREATE" AndAlso sSecond = "DATABASE" Then
                moConnection.CreateDatabase(Bare(oTokens, 2))
            ElseIf sFirst = "CREATE" AndAlso sSecond = "TABLE" Then
                CreateTable(oTokens)
            Else
                moPending = Prepare("", oTokens, "")
            End If
        End Sub

        ''' <summary>
        ''' Runs the statement waiting to run, now that another follows it.
        ''' </summary>
        Private Sub Flush()
            If moPending Is Nothing Then Return
            miRecords += Math.Max(0, moPending.ExecuteNonQuery())
            moPending.Dispose()
            moPending = Nothing
        End Sub

        ''' <summary>
        ''' A SQLite command for the translated statement, with the values of the variables and markers it uses.
        ''' </summary>
        Private Function Prepare(ByVal sPrefix As String, ByVal oTokens As List(Of Token), ByVal sSuffix As String) As SqliteCommand
            Dim oNames As New List(Of String)
            Dim oCommand As SqliteCommand = moConnection.Sqlite.CreateCommand()

            mbRefreshSysDatabases = False
            oCommand.CommandText = sPrefix & Translate(oTokens, oNames, moConnection.IsOracle) & sSuffix
            If mbRefreshSysDatabases Then moConnection.RefreshSysDatabases()
            For Each sName As String In oNames.Distinct(StringComparer.OrdinalIgnoreCase)
                oCommand.Parameters.Add(New SqliteParameter(sName, ToSqlite(VariableValue(sName))))
            Next
            Return oCommand
        End Function

        Private Shared Function Scalar(ByVal oCommand As SqliteCommand) As Object
            Using oCommand
                Return oCommand.ExecuteScalar()
            End Using
        End Function

        Private Function VariableValue(ByVal sName As String) As Object
            Dim oValue As Object = Nothing
            Dim iIndex As Integer

            If moVariables.TryGetValue(sName, oValue) Then Return oValue
            If sName.StartsWith("@__p") Then
                iIndex = CInt(sName.Substring(4)) - 1
                If iIndex < moParameters.Count Then Return moParameters(iIndex).Value
                Throw New InvalidOperationException("No value given for marker " & (iIndex + 1) & ".")
            End If
            iIndex = moParameters.IndexOf(sName)
            If iIndex > -1 Then Return moParameters(iIndex).Value
            Throw New InvalidOperationException("Must declare the scalar variable """ & sName & """.")
        End Function

        Private Shared Function ToSqlite(ByVal oValue As Object) As Object
            If oValue Is Nothing Then Return DBNull.Value
            If TypeOf oValue Is Date Then Return TSqlFunctions.ToText(CDate(oValue))
            If TypeOf oValue Is Boolean Then Return If(CBool(oValue), 1, 0)
            If TypeOf oValue Is Guid Then Return oValue.ToString()
            Return oValue
        End Function

        ''' <summary>
        ''' DECLARE @a type [= value], … : the variables start as NULL or their value.
        ''' </summary>
        Private Sub DeclareVariables(ByVal oTokens As List(Of Token))
            Dim iDepth As Integer
            Dim sName As String = Nothing

            For i As Integer = 1 To oTokens.Count - 1
                If oTokens(i).Text = "(" Then iDepth += 1
                If oTokens(i).Text = ")" Then iDepth -= 1
                If iDepth = 0 AndAlso oTokens(i).Kind = TokenKind.Variable AndAlso (i = 1 OrElse oTokens(i - 1).Text = ",") Then
                    sName = oTokens(i).Text
                    ' Declaring a name again only resets it to NULL, where SQL Server rejects a
                    ' second DECLARE of the same variable in one batch.
                    moVariables(sName) = DBNull.Value
                ElseIf iDepth = 0 AndAlso oTokens(i).Text = "=" Then
                    Dim iEnd As Integer = i + 1
                    Do While iEnd < oTokens.Count AndAlso Not (oTokens(iEnd).Text = "," AndAlso iDepth = 0)
                        If oTokens(iEnd).Text = "(" Then iDepth += 1
                        If oTokens(iEnd).Text = ")" Then iDepth -= 1
                        iEnd += 1
                    Loop
                    ' The declared type is skipped, so the variable keeps whatever SQLite returns
                    ' for the expression. DECLARE @n int = '5' holds the text 5 here, where SQL
                    ' Server would convert it to the int 5.
                    moVariables(sName) = Scalar(Prepare("SELECT ", oTokens.GetRange(i + 1, iEnd - i - 1), ""))
                    i = iEnd - 1
                End If
            Next
        End Sub

        ''' <summary>
        ''' SELECT @a = expr, @b = expr [FROM …]: the variables take the values of the last row, if any.
        ''' </summary>
        Private Sub SelectIntoVariables(ByVal oTokens As List(Of Token))
            Dim oQuery As New List(Of Token)
            Dim oNames As New List(Of String)
            Dim iDepth As Integer
            Dim bItem As Boolean = True
            Dim bFrom As Boolean
            Dim i As Integer = 1

            Do While i < oTokens.Count
                If bItem AndAlso oTokens(i).Kind = TokenKind.Variable AndAlso TextOf(oTokens, i + 1) = "=" Then
                    oNames.Add(oTokens(i).Text)
                    i += 2
                End If
                bItem = False
                If oTokens(i).Text = "(" Then iDepth += 1
                If oTokens(i).Text = ")" Then iDepth -= 1
                If iDepth = 0 AndAlso WordOf(oTokens, i) = "FROM" Then bFrom = True
                If iDepth = 0 AndAlso Not bFrom AndAlso oTokens(i).Text = "," Then bItem = True
                oQuery.Add(oTokens(i))
                i += 1
            Loop
            Using oCommand As SqliteCommand = Prepare("SELECT ", oQuery, "")
                Using oReader As SqliteDataReader = oCommand.ExecuteReader()
                    Do While oReader.Read()
                        For iField As Integer = 0 To oReader.FieldCount - 1
                            moVariables(oNames(iField)) = oReader.GetValue(iField)
                        Next
                    Loop
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' CREATE TABLE: an IDENTITY column becomes SQLite's INTEGER PRIMARY KEY AUTOINCREMENT (another primary key
        ''' then a UNIQUE one), text and uniqueidentifier columns compare without case as under SQL Server's default
        ''' collation, datetime columns compare as dates with date text in any form, and triggers keep them in one
        ''' sortable form whatever text the SQL wrote into them.
        ''' </summary>
        Private Sub CreateTable(ByVal oTokens As List(Of Token))
            Dim iOpen As Integer = oTokens.FindIndex(Function(oToken) oToken.Text = "(")
            Dim iClose As Integer = iOpen
            Dim iDepth As Integer
            Dim oItems As New List(Of List(Of Token)) From {New List(Of Token)}
            Dim oTable As New List(Of Token)
            Dim oDates As New List(Of String)
            Dim sIdentity As String = ""
            Dim sName, sSchema As String

            For iClose = iOpen + 1 To oTokens.Count - 1
                If oTokens(iClose).Text = "(" Then iDepth += 1
                If oTokens(iClose).Text = ")" Then iDepth -= 1
                If iDepth < 0 Then Exit For
                If iDepth = 0 AndAlso oTokens(iClose).Text = "," Then oItems.Add(New List(Of Token)) Else oItems.Last().Add(oTokens(iClose))
            Next
            For Each oItem As List(Of Token) In oItems
                If oItem.Exists(Function(oToken) oToken.Text.ToUpperInvariant() = "IDENTITY") Then sIdentity = Bare(oItem, 0)
            Next

            oTable.AddRange(oTokens.Take(iOpen + 1))
            For Each oItem As List(Of Token) In oItems
                Dim sHead As String = WordOf(oItem, 0)
                Dim sType As String = Bare(oItem, 1).ToLowerInvariant()
                Dim sCollation As String = ""

                If sHead = "CONSTRAINT" OrElse sHead = "PRIMARY" OrElse sHead = "UNIQUE" OrElse sHead = "FOREIGN" OrElse sHead = "CHECK" Then
                    If sIdentity <> "" AndAlso oItem.Exists(Function(oToken) oToken.Text.ToUpperInvariant() = "PRIMARY") Then
                        Dim oColumns As List(Of Token) = oItem.SkipWhile(Function(oToken) oToken.Text <> "(").Where(Function(oToken) oToken.Kind = TokenKind.Word OrElse oToken.Kind = TokenKind.Name).ToList()
                        If oColumns.Count = 1 AndAlso String.Compare(Bare(oColumns, 0), sIdentity, True) = 0 Then Continue For
                        oItem = oItem.Select(Function(oToken) If(oToken.Text.ToUpperInvariant() = "PRIMARY", New Token(TokenKind.Word, "UNIQUE"), oToken)).Where(Function(oToken) oToken.Text.ToUpperInvariant() <> "KEY").ToList()
                    End If
                ElseIf String.Compare(Bare(oItem, 0), sIdentity, True) = 0 Then
                    ' Everything else in the column's item is dropped, IDENTITY's seed and
                    ' increment included. IDENTITY(100, 5) still numbers rows as SQLite's
                    ' AUTOINCREMENT does, from 1 upward, where SQL Server would start at 100 and
                    ' step by 5.
                    oItem = New List(Of Token) From {oItem(0), New Token(TokenKind.Word, "INTEGER PRIMARY KEY AUTOINCREMENT")}
                ElseIf sType.StartsWith("datetime") OrElse sType = "smalldatetime" OrElse sType = "date" Then
                    oDates.Add(oItem(0).Text)
                    sCollation = "COLLATE TSQL_DATE"
                ElseIf sType.EndsWith("char") OrElse sType.EndsWith("text") OrElse sType = "uniqueidentifier" Then
                    sCollation = "COLLATE NOCASE"
                End If
                If sCollation <> "" Then
                    oItem.Insert(If(TextOf(oItem, 2) = "(", oItem.FindIndex(Function(oToken) oToken.Text = ")") + 1, 2), New Token(TokenKind.Word, sCollation))
                End If
                If oTable.Last().Text <> "(" Then oTable.Add(New Token(TokenKind.Symbol, ","))
                oTable.AddRange(oItem)
            Next
            oTable.AddRange(oTokens.Skip(iClose))
            moPending = Prepare("", oTable, "")
            Flush()

            If oDates.Count = 0 Then Return
            sName = Translate(oTokens.GetRange(2, iOpen - 2), New List(Of String), False)
            sSchema = If(sName.Contains("."), sName.Substring(0, sName.LastIndexOf(".") + 1).Replace(" ", ""), "")
            sName = sName.Substring(sName.LastIndexOf(".") + 1).Trim()
            For Each sEvent As String In {"INSERT", "UPDATE"}
                moPending = moConnection.Sqlite.CreateCommand()
                moPending.CommandText = "CREATE TRIGGER " & sSchema & "[tsql_" & sName.Trim("["c, "]"c, """"c) & "_" & sEvent & "] AFTER " & sEvent & " ON " & sName &
                    " BEGIN UPDATE " & sName & " SET " & String.Join(", ", oDates.Select(Function(sColumn) sColumn & " = tsql_datetime(" & sColumn & ")")) &
                    " WHERE rowid = NEW.rowid; END"
                Flush()
            Next
        End Sub

#End Region

#Region "Stored procedures"

        ''' <summary>
        ''' CREATE/ALTER PROCEDURE name @p type, … AS body: keeps the parameter names and the body in the database's
        ''' table tsql_procedures. DROP PROCEDURE removes it.
        ''' </summary>
        Private Sub StoreProcedure(ByVal oTokens As List(Of Token))
            Dim i As Integer = 2
            Dim iDepth As Integer
            Dim oParameters As New List(Of String)
            Dim sName As String

            Do While i + 1 < oTokens.Count AndAlso oTokens(i + 1).Text = "."
                i += 2
            Loop
            sName = Bare(oTokens, i)
            Using oCommand As SqliteCommand = moConnection.Sqlite.CreateCommand()
                oCommand.CommandText = "CREATE TABLE IF NOT EXISTS main.tsql_procedures(name TEXT PRIMARY KEY COLLATE NOCASE, parameters TEXT, body TEXT)"
                oCommand.ExecuteNonQuery()
                oCommand.Parameters.Add(New SqliteParameter("@name", sName))
                If WordOf(oTokens, 0) = "DROP" Then
                    ' Dropping a procedure that was never stored deletes no row and raises
                    ' nothing, where SQL Server reports that the procedure does not exist.
                    oCommand.CommandText = "DELETE FROM main.tsql_procedures WHERE name = @name"
                    oCommand.ExecuteNonQuery()
                    Return
                End If
                i += 1
                Do While i < oTokens.Count AndAlso Not (iDepth = 0 AndAlso WordOf(oTokens, i) = "AS")
                    If oTokens(i).Text = "(" Then iDepth += 1
                    If oTokens(i).Text = ")" Then iDepth -= 1
                    If oTokens(i).Kind = TokenKind.Variable AndAlso iDepth <= 1 Then oParameters.Add(oTokens(i).Text)
                    i += 1
                Loop
                oCommand.CommandText = "INSERT OR REPLACE INTO main.tsql_procedures VALUES(@name, @parameters, @body)"
                oCommand.Parameters.Add(New SqliteParameter("@parameters", String.Join(",", oParameters)))
                oCommand.Parameters.Add(New SqliteParameter("@body", Join(oTokens.Skip(i + 1))))
                oCommand.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' The body of the stored procedure the command names, its parameters bound by position as OLE DB binds
        ''' them (a return value parameter takes no place).
        ''' </summary>
        Private Function LoadProcedure(ByVal sName As String) As String
            Dim oInputs As List(Of OleDbParameter) = moParameters.Cast(Of OleDbParameter)().Where(Function(oParameter) oParameter.Direction <> ParameterDirection.ReturnValue).ToList()
            Dim sParameters() As String

            sName = sName.Substring(sName.LastIndexOf(".") + 1).Trim().Trim("["c, "]"c)
            Using oCommand As SqliteCommand = moConnection.Sqlite.CreateCommand()
                oCommand.CommandText = "SELECT parameters, body FROM main.tsql_procedures WHERE name = @name"
                oCommand.Parameters.Add(New SqliteParameter("@name", sName))
                Try
                    Using oReader As SqliteDataReader = oCommand.ExecuteReader()
                        If oReader.Read() Then
                            sParameters = oReader.GetString(0).Split(","c)
                            For i As Integer = 0 To sParameters.Length - 1
                                ' Inputs are matched only by position and their names are ignored.
                                ' A parameter given no value becomes NULL, where SQL Server would
                                ' use its declared default or fail. Nothing is ever written back
                                ' to OUTPUT or return value parameters.
                                If sParameters(i) <> "" Then moVariables(sParameters(i)) = If(i < oInputs.Count, oInputs(i).Value, DBNull.Value)
                            Next
                            Return oReader.GetString(1)
                        End If
                    End Using
                Catch ex As SqliteException
                End Try
            End Using
            Throw New InvalidOperationException("Could not find stored procedure '" & sName & "'.")
        End Function

#End Region

#Region "Translation"

        ''' <summary>
        ''' The statement in SQLite's dialect. Variables and markers used are added to oNames.
        ''' </summary>
        Private Function Translate(ByVal oTokens As List(Of Token), ByVal oNames As List(Of String), ByVal bOracle As Boolean) As String
            Dim oOut As New Text.StringBuilder
            Dim oClosers As New Dictionary(Of Integer, String)
            Dim iDepth As Integer
            Dim i As Integer = 0
            Dim sPrevious As String = ""
            Dim bSpace As Boolean

            Do While i < oTokens.Count
                Dim oToken As Token = oTokens(i)
                Dim sWord As String = WordOf(oTokens, i)
                Dim sText As String = oToken.Text

                If sText = "(" AndAlso WordOf(oTokens, i + 1) = "MAX" AndAlso TextOf(oTokens, i + 2) = ")" Then
                    ' varchar(max), nvarchar(max), varbinary(max)
                    sText = ""
                    i += 2
                ElseIf sText = "(" Then
                    iDepth += 1
                ElseIf sText = ")" Then
                    If oClosers.ContainsKey(iDepth) Then
                        sText = oClosers(iDepth)
                        oClosers.Remove(iDepth)
                    End If
                    iDepth -= 1
                ElseIf Bare(oTokens, i) <> "" AndAlso oTokens(i).Kind <> TokenKind.Text AndAlso TextOf(oTokens, i + 1) = "." AndAlso
                       ((String.Compare(Bare(oTokens, i + 2), "dbo", True) = 0 AndAlso TextOf(oTokens, i + 3) = ".") OrElse TextOf(oTokens, i + 2) = ".") Then
                    ' database.dbo.table or database..table
                    sText = Schema(Bare(oTokens, i)) & "."
                    i += If(TextOf(oTokens, i + 2) = ".", 2, 3)
                ElseIf String.Compare(Bare(oTokens, i), "dbo", True) = 0 AndAlso oTokens(i).Kind <> TokenKind.Text AndAlso TextOf(oTokens, i + 1) = "." AndAlso TextOf(oTokens, i - 1) <> "." Then
                    sText = ""
                    i += 1
                ElseIf sWord = "WITH" AndAlso TextOf(oTokens, i + 1) = "(" AndAlso WordOf(oTokens, i + 2) = "NOLOCK" AndAlso TextOf(oTokens, i + 3) = ")" Then
                    sText = ""
                    i += 3
                ElseIf sText = "+" AndAlso (TextOf(oTokens, i - 1).StartsWith("'") OrElse TextOf(oTokens, i + 1).StartsWith("'")) Then
                    ' Next to a string literal, + joins text.
                    sText = "||"
                ElseIf sText.ToUpperInvariant() = "@@IDENTITY" Then
                    ' SQLite's last_insert_rowid() is the rowid of the connection's last INSERT
                    ' into any rowid table, and it keeps that value through later statements. SQL
                    ' Server's @@IDENTITY is NULL after an insert into a table with no identity
                    ' column.
                    sText = "last_insert_rowid()"
                ElseIf oTokens(i).Kind = TokenKind.Variable Then
                    oNames.Add(sText)
                ElseIf sWord = "TOP" AndAlso (sPrevious = "SELECT" OrElse sPrevious = "DISTINCT") Then
                    ' TOP n becomes LIMIT n at the end of its query.
                    oClosers(iDepth) = " LIMIT " & TextOf(oTokens, If(TextOf(oTokens, i + 1) = "(", i + 2, i + 1)) & If(iDepth > 0, ")", "")
                    i += If(TextOf(oTokens, i + 1) = "(", 3, 1)
                    sText = ""
                ElseIf sWord = "CONVERT" AndAlso TextOf(oTokens, i + 1) = "(" Then
                    ' CONVERT(type, expr[, style]) becomes CAST(tsql_convert('type', expr[, style]) AS affinity).
                    Dim iComma As Integer = oTokens.FindIndex(i + 2, Function(oComma) oComma.Text = ",")
                    Dim sType As String = String.Concat(oTokens.Skip(i + 2).Take(iComma - i - 2).Select(Function(oPart) oPart.Text)).ToLowerInvariant()
                    sText = "CAST(tsql_convert('" & sType & "',"
                    iDepth += 1
                    oClosers(iDepth) = ") AS " & If(sType.Contains("int") OrElse sType = "bit", "INTEGER", If(sType.Contains("float") OrElse sType.Contains("dec") OrElse sType.Contains("num") OrElse sType.Contains("money"), "REAL", "TEXT")) & ")"
                    i = iComma
                ElseIf sWord = "DATEADD" AndAlso TextOf(oTokens, i + 1) = "(" Then
                    sText = "tsql_dateadd('" & Bare(oTokens, i + 2) & "',"
                    iDepth += 1
                    i += 3
                ElseIf sWord = "ISNULL" AndAlso TextOf(oTokens, i + 1) = "(" Then
                    sText = "ifnull"
                ElseIf sWord = "CLUSTERED" OrElse sWord = "NONCLUSTERED" Then
                    sText = ""
                ElseIf (sWord = "ON" OrElse sWord = "TEXTIMAGE_ON") AndAlso oTokens.Count > i + 1 AndAlso oTokens(i + 1).Kind = TokenKind.Name AndAlso Bare(oTokens, i + 1).ToUpperInvariant() = "PRIMARY" Then
                    sText = ""
                    i += 1
                ElseIf sWord = "OPENQUERY" AndAlso TextOf(oTokens, i + 1) = "(" Then
                    ' OPENQUERY(server, 'query'): the query runs on the linked server's databases, attached here.
                    moConnection.AttachLinkedServer(Bare(oTokens, i + 2))
                    sText = "(" & Translate(Tokenize(Bare(oTokens, i + 4)), oNames, True) & ")"
                    i += 5
                ElseIf bOracle AndAlso sWord = "SYSDATE" Then
                    sText = "getdate()"
                End If
                ' The statement keeps its spacing (SQLite names a result column by its text); a space goes
                ' around what was replaced or dropped.
                If sText <> "" Then
                    If oOut.Length > 0 AndAlso (bSpace OrElse oToken.Spaced OrElse sText <> oToken.Text) Then oOut.Append(" ")
                    oOut.Append(sText)
                End If
                bSpace = sText <> oToken.Text
                If sWord <> "" Then sPrevious = sWord
                i += 1
            Loop
            If oClosers.ContainsKey(0) Then oOut.Append(oClosers(0))
            Return oOut.ToString()
        End Function

        ''' <summary>
        ''' The SQLite schema of a database named in a three-part name: main for the connection's own database,
        ''' temp for master (its sysdatabases), else the attached database of that name.
        ''' </summary>
        Private Function Schema(ByVal sDatabase As String) As String
            ' temp.sysdatabases has only a name column, filled with master and each .db in the
            ' server folder. SQL Server's sysdatabases also has dbid, crdate and other columns,
            ' which a query here cannot read.
            If OleDbConnection.IsMaster(sDatabase) Then
                mbRefreshSysDatabases = True
                Return "temp"
            End If
            If moConnection.IsCatalog(sDatabase) Then Return "main"
            Return "[" & sDatabase & "]"
        End Function

#End Region

    End Class

End Namespace
