Imports VB = Microsoft.VisualBasic

''' <summary>
''' Reads and writes rows of the AFCOSOrders table: it builds an optional filter, lists and deletes
''' orders, and inserts or updates order rows whose PDF bytes are stored in a second step.
''' </summary>
Public Class twAFCOSOrders

    ''' <summary>
    ''' Filter text built up by the Add* methods; it starts empty, and each added condition is
    ''' joined to the previous ones with " and ".
    ''' </summary>
    Private msWhereClause As String

    Public Sub New()
        '
        ' Initialize the class
        '
        msWhereClause = ""
    End Sub

#Region "Delete"

    ''' <summary>
    ''' Takes a comma-separated list of IDs such as "3, 7". Each part is trimmed and parsed as a
    ''' Long, so the query becomes "IN (3,7)". A non-numeric or empty part makes Long.Parse throw,
    ''' which returns False before anything is deleted. A failure inside ExecSQL also returns False.
    ''' </summary>
    Public Function Delete(ByVal ids As String) As Boolean
        Try
            Dim idParts() As String = ids.Split(","c)
            For k As Integer = 0 To idParts.Length - 1
                ' Rewrites each part as plain invariant-culture integer text, so only digits and
                ' an optional sign reach the SQL.
                idParts(k) = Long.Parse(idParts(k).Trim(), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
            Next
            Dim sSQL As String = " DELETE FROM [PERMSIntegrator].[dbo].[AFCOSOrders] wHERE ID IN (" & String.Join(",", idParts) & ")"
            ExecSQL(ExportLogConnection, sSQL, CommandType.Text)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Where Clause Functions"
    ''' <summary>
    ''' Returns the accumulated filter unchanged; pass it to GetOrders as sWhere. In this method and
    ''' the others, the catch sets ex.Source to "*Class.Method" only when it does not already start
    ''' with "*". The innermost procedure that caught the error therefore stays recorded as it is
    ''' rethrown upward.
    ''' </summary>
    Public Function WhereClause() As String
        '*******************************************************************
        ' Purpose: Returns the search/sort criteria.  If the criteria spans 
        '       more than one row in the database, the rows are separated by a
        '       semicolon.
        ' Inputs:   None
        ' Outputs:  Search/sort criteria
        '*******************************************************************
        Try
            WhereClause = msWhereClause
        Catch ex As System.Exception
            '*** Add this procedure to the Err.Source
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".WhereClause"
            '*** Raise the error to the calling procedure
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Wraps each condition in parentheses before joining it with " and ". This keeps the "or"
    ''' inside a name or document-type condition from mixing with the other conditions. For example,
    ''' AddName then AddSSN gives "((...) or (...)) and (P.SSN = '...')".
    ''' </summary>
    Private Sub AddClause(ByVal sClause As String)
        Try
            If VB.Len(msWhereClause) > 0 Then msWhereClause = msWhereClause & " and "
            msWhereClause = msWhereClause & "(" & sClause & ")"
        Catch ex As System.Exception
            '*** Add this procedure to the Err.Source
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddClause"
            '*** Raise the error to the calling procedure
            Throw ex
        End Try
    End Sub

    Public Sub AddName(ByVal sName As String)
        Try
            If VB.Len(VB.Trim(sName)) > 0 Then
                ' Both sides are uppercased, so the match ignores case. The '%' wildcards match
                ' the name anywhere in the column, and doubling single quotes keeps a name like
                ' O'Neil inside the string literal. Blank or whitespace-only input adds nothing.
                Dim sClause As String = "(UPPER(Name) like '%" & VB.Trim(sName).ToUpper.Replace("'", "''") & "%') or (UPPER(Name) = '" & VB.Trim(sName).ToUpper.Replace("'", "''") & "')"
                AddClause(sClause)
            End If
        Catch ex As System.Exception
            '*** Add this procedure to the Err.Source
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddName"
            '*** Raise the error to the calling procedure
            Throw ex
        End Try
    End Sub

    Public Sub AddSSN(ByVal sSSN As String)
        Try
            If VB.Len(VB.Trim(sSSN)) > 0 Then
                ' Hyphens are removed before comparing, so "123-45-6789" matches a stored
                ' '123456789'. The P alias refers to the Personnel table joined in GetOrders.
                AddClause("P.SSN = '" & Replace(Replace(VB.Trim(sSSN), "-", ""), "'", "''") & "'")
            End If
        Catch ex As System.Exception
            '*** Add this procedure to the Err.Source
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddSSN"
            '*** Raise the error to the calling procedure
            Throw ex
        End Try
    End Sub

    Public Sub AddDocumentType(ByVal sDocumentType As String)
        Try
            Dim sClause As String = ""
            If VB.Len(VB.Trim(sDocumentType)) > 0 Then
                ' Works the same way as AddName, but against Doc_Type: a case-insensitive
                ' contains-match with quotes doubled.
                sClause = "(UPPER(Doc_Type) like '%" & VB.Trim(sDocumentType).ToUpper.Replace("'", "''") & "%') or (UPPER(Doc_Type) = '" & VB.Trim(sDocumentType).ToUpper.Replace("'", "''") & "')"
                AddClause(sClause)
            End If
        Catch ex As System.Exception
            '*** Add this procedure to the Err.Source
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddDocumentType"
            '*** Raise the error to the calling procedure
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Each bound is optional. A start date adds "Effective_Date &gt;=" and an end date adds
    ''' "Effective_Date &lt;=". When both are given, the two separate clauses are ANDed together.
    ''' </summary>
    Public Sub AddDateEffectivetRange(ByVal sStartDate As String, ByVal sEndDate As String)
        Try
            If VB.Len(VB.Trim(sStartDate)) > 0 Or VB.Len(VB.Trim(sEndDate)) > 0 Then
                If VB.Len(VB.Trim(sStartDate)) > 0 Then
                    ' A non-date value raises an error here. The catch below rethrows it with this
                    ' method's Source, and no clause is added for that bound.
                    If Not IsDate(sStartDate) Then Err.Raise(vbObjectError, , "Invalid date: " & sStartDate & "!")
                    AddClause("Effective_Date >= '" & FormatSqlDate(CDate(VB.Trim(sStartDate))) & "' ")
                End If
                If VB.Len(VB.Trim(sEndDate)) > 0 Then
                    If Not IsDate(sEndDate) Then Err.Raise(vbObjectError, , "Invalid date: " & sEndDate & "!")
                    AddClause("Effective_Date <= '" & FormatSqlDate(CDate(VB.Trim(sEndDate))) & "' ")
                End If
            End If
        Catch ex As System.Exception
            '*** Add this procedure to the Err.Source
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddDateEffectivetRange"
            '*** Raise the error to the calling procedure
            Throw ex
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Supplies the connection string that every query in this class passes to DataSQL, ExecSQL or
    ''' ExecSqlScalar.
    ''' </summary>
    Public Function ExportLogConnection() As String
        Try
            Return sCN()
        Catch ex As System.Exception
            '*** Add this procedure to the Err.Source
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".ExportLogConnection"
            '*** Raise the error to the calling procedure
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the PersonnelID of the first Personnel row with this SSN. When no row matches, or
    ''' when any error occurs, it returns New Guid() (Guid.Empty), so callers cannot tell "not
    ''' found" from "failed".
    ''' </summary>
    Public Function GetPersonelIdFromSSN(sSSN As String) As Guid
        Try
            Dim sSQL As String = " SELECT [PersonnelID] FROM [MelnoDorServices].[dbo].[Personnel] Where [SSN] = '" & Replace(sSSN, "'", "''") & "' "
            Dim dsPersonel As DataSet = DataSQL(ExportLogConnection, sSQL, CommandType.Text)

            ' A DBNull value passes the Is Nothing test. Its ToString is empty, so the Guid
            ' constructor throws and the catch returns the default Guid.
            If dsPersonel.Tables.Count > 0 AndAlso dsPersonel.Tables(0).Rows.Count > 0 AndAlso Not dsPersonel.Tables(0).Rows(0).Item(0) Is Nothing Then
                Return New Guid(dsPersonel.Tables(0).Rows(0).Item(0).ToString)
            Else
                Return New Guid()
            End If
        Catch ex As Exception
            Return New Guid()
        End Try
    End Function

    ''' <summary>
    ''' ID is numeric, so it can be concatenated directly. The method returns the PDF bytes of the
    ''' matching row. When no row exists, the PDF is DBNull and cannot convert to Byte(), or the
    ''' query fails, it returns Nothing.
    ''' </summary>
    Public Function GetOrderPDF(ID As Long) As Byte()
        Try
            Dim sSQL As String = " SELECT [ID] ID, [PDF] FROM [PERMSIntegrator].[dbo].[AFCOSOrders] WHERE ID= " & ID
            Dim dsPDF As DataSet = DataSQL(ExportLogConnection, sSQL, CommandType.Text)

            If dsPDF.Tables.Count > 0 AndAlso dsPDF.Tables(0).Rows.Count > 0 Then
                Dim baPDF() As Byte = dsPDF.Tables(0).Rows(0)("PDF")
                Return baPDF
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists orders, joined to Personnel to pick up the SSN. The LEFT JOIN keeps orders that have
    ''' no matching person; their SSN comes back NULL. Convert style 111 gives yyyy/mm/dd and style
    ''' 8 gives hh:mi:ss. NEWID() produces a fresh UniqueKey on every call. AdditionalKey takes
    ''' characters 1-3 and 4-9 of Order_No, so "ABC123456" becomes "ABC-123456". Any error returns
    ''' Nothing.
    ''' </summary>
    Public Function GetOrders(ByVal sWhere As String) As DataTable
        Try
            Dim sSQL As String = " SELECT O.[ID] AS ID
                      ,O.[Doc_Type] AS [DocType]
                      ,O.[Effective_Date] AS EffectiveDate
                      --,[User_name]
                      , convert(varchar, O.[Export_Date], 111) AS ExportDate
	                  , convert(varchar, O.[Export_Date], 8) AS ExportTime
                      ,O.[Soldier_Name] AS Name
                      --,[PersonnelID]
                      ,O.[FileName] AS [FileName]
                      --,[PDF]
	                  ,NEWID() AS UniqueKey
	                  ,P.SSN AS SSN
	                  --,O.Order_No AS AdditionalKey
	                  ,O.Rank AS [Rank]
	                  ,'' AS [ORIFileName]
                      ,Substring(O.Order_No,1,3) + '-' + Substring(O.Order_No,4,6)  AS AdditionalKey
                  FROM [PERMSIntegrator].[dbo].[AFCOSOrders] O LEFT JOIN [MelnoDorServices].[dbo].[Personnel] P ON
                        O.PersonnelID = P.PersonnelID
                "
            ' The filter goes before ORDER BY, so the newest export still comes first. The query
            ' text ends in whitespace, so "Where" stays a separate word.
            If Not String.IsNullOrEmpty(sWhere) Then sSQL &= "Where " & sWhere
            sSQL &= " Order by O.Export_Date DESC "
            Dim dsOrders As DataSet = DataSQL(ExportLogConnection, sSQL, CommandType.Text)

            If dsOrders.Tables.Count > 0 Then
                Return dsOrders.Tables(0)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A match requires all three of the personnel ID, file name and order number to be equal. On a
    ''' match, the ByRef ID receives the first row's ID and the method returns True. Otherwise ID
    ''' keeps its incoming value. Errors return False.
    ''' </summary>
    Public Function FileExist(ByVal PersonnelID As Guid, ByVal sFileName As String, ByVal OrderNo As String, ByRef ID As Long) As Boolean
        Try
            Dim sSQL As String = " SELECT ID FROM [PERMSIntegrator].[dbo].[AFCOSOrders]  Where [PersonnelID] = '" & PersonnelID.ToString() & "' AND [FileName] = '" & Replace(sFileName, "'", "''") & "' AND [Order_No] = '" & Replace(OrderNo, "'", "''") & "' "
            Dim dsFileEXist As DataSet = DataSQL(ExportLogConnection, sSQL, CommandType.Text)

            If dsFileEXist.Tables.Count > 0 AndAlso dsFileEXist.Tables(0).Rows.Count > 0 AndAlso Not dsFileEXist.Tables(0).Rows(0).Item(0) Is Nothing Then
                ID = Long.Parse(dsFileEXist.Tables(0).Rows(0).Item(0).ToString)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks the file name alone; any row with that name counts, whatever its person or order
    ''' number.
    ''' </summary>
    Public Function FileNameExist(ByVal sFileName As String) As Boolean
        Try
            Dim sSQL As String = " SELECT ID FROM [PERMSIntegrator].[dbo].[AFCOSOrders]  Where [FileName] = '" & Replace(sFileName, "'", "''") & "' "
            Dim dsFileEXist As DataSet = DataSQL(ExportLogConnection, sSQL, CommandType.Text)

            If dsFileEXist.Tables.Count > 0 AndAlso dsFileEXist.Tables(0).Rows.Count > 0 AndAlso Not dsFileEXist.Tables(0).Rows(0).Item(0) Is Nothing Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ExportLog_Insert(ByVal Order_No As String, ByVal Rank As String, ByVal Doc_type As String, ByVal Eff_Date As Date, ByVal sUserName As String, ByVal Export_Date As Date, ByVal SoldierName As String, ByVal PersonnelID As Guid, ByVal sFileName As String, ByVal Data() As Byte) As String
        Dim sSoldierName, sTmp, sSQL As String
        Dim i As Integer = 0
        '*** Insert data into export log
        Dim sEffDate As String
        Try
            i = 0
            Dim j As Long
            sSoldierName = String.Empty
            sTmp = String.Empty
            ' Doubles each single quote in the trimmed name, so "O'Neil" becomes "O''Neil". This
            ' matches what Replace does for the other fields.
            If Not SoldierName = String.Empty Then
                sTmp = SoldierName.Trim
                For j = 0 To sTmp.Length - 1
                    If sTmp(j) = "'" Then
                        sSoldierName = sSoldierName & sTmp(j) & "'"
                    Else
                        sSoldierName = sSoldierName & sTmp(j)
                    End If
                Next
            End If
            '*** Fix for no effective date on some of the documents
            sEffDate = IIf(Eff_Date = Date.MinValue, "NULL", "'" & FormatSqlDate(Eff_Date) & "'")
            '*************************************************************************************
            If Not Doc_type = "null" Then
                sSQL = " INSERT INTO [PERMSIntegrator].[dbo].[AFCOSOrders](Order_No, Rank, [Doc_Type],[Effective_Date],[User_name],[Export_Date],[Soldier_Name],[PersonnelID],[FileName]) " & _
                       " VALUES ( '" & Replace(Order_No, "'", "''") & "', '" & Replace(Rank, "'", "''") & "', '" & Replace(Doc_type, "'", "''") & "', " & sEffDate & ",'" & Replace(sUserName, "'", "''") & "','" & FormatSqlDate(Export_Date) & "', '" & sSoldierName & "', '" & PersonnelID.ToString & "', '" & Replace(sFileName, "'", "''") & "') " & _
                       " SELECT ID FROM [PERMSIntegrator].[dbo].[AFCOSOrders] Where ID = @@IDENTITY "
            Else
                sSQL = " INSERT INTO [PERMSIntegrator].[dbo].[AFCOSOrders](Order_No, Rank, [Doc_Type],[Effective_Date],[User_name],[Export_Date],[Soldier_Name],[PersonnelID],[FileName]) " & _
                       " VALUES ( '" & Replace(Order_No, "'", "''") & "', '" & Replace(Rank, "'", "''") & "', NULL, " & sEffDate & ",'" & Replace(sUserName, "'", "''") & "','" & FormatSqlDate(Export_Date) & "', '" & sSoldierName & "', '" & PersonnelID.ToString & "', '" & Replace(sFileName, "'", "''") & "') " & _
                       " SELECT ID FROM [PERMSIntegrator].[dbo].[AFCOSOrders] Where ID = @@IDENTITY "
            End If
            '
            If sFileName = "" Then

            Else
                Try
                    ' The row insert and the PDF update are separate calls. If TempFile_Insert
                    ' fails, the inserted row stays in the table without a PDF, and the exception
                    ' propagates.
                    i = ExecSqlScalar(ExportLogConnection, sSQL, CommandType.Text)
                    TempFile_Insert(Data, i)
                Catch ex As Exception
                    ' Marks the error source before rethrowing, so the outer catch's Source check
                    ' leaves it alone.
                    If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modData.ExecSQL"
                    Throw ex
                End Try
            End If
            '************************************************************************************************************************
        Catch ex As Exception
            ' Wraps any failure with the full SQL text and the original message; the original
            ' exception is kept as the inner exception.
            Throw New Exception("Error inserting to ExportLog: " & sSQL & ControlChars.NewLine & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every column of the row with this ID, including Export_Date and User_name, then
    ''' replaces its PDF with Data. As with the insert, an empty sFileName runs neither step.
    ''' </summary>
    Public Function ExportLog_UPDATE(ByVal ID As Long, ByVal Order_No As String, ByVal Rank As String, ByVal Doc_type As String, ByVal Eff_Date As Date, ByVal sUserName As String, ByVal Export_Date As Date, ByVal SoldierName As String, ByVal PersonnelID As Guid, ByVal sFileName As String, ByVal Data() As Byte) As String
        Dim sSoldierName, sTmp, sSQL As String
        '*** Update data in export log
        Dim sEffDate As String
        Try

            Dim i As Long
            sSoldierName = String.Empty
            sTmp = String.Empty
            If Not SoldierName = String.Empty Then
                sTmp = SoldierName.Trim
                For i = 0 To sTmp.Length - 1
                    If sTmp(i) = "'" Then
                        sSoldierName = sSoldierName & sTmp(i) & "'"
                    Else
                        sSoldierName = sSoldierName & sTmp(i)
                    End If
                Next
            End If
            '*** Fix for no effective date on some of the documents
            sEffDate = IIf(Eff_Date = Date.MinValue, "NULL", "'" & FormatSqlDate(Eff_Date) & "'")
            '(<Date | Null>, Export_Date = <Export Date>, User_name = <User>, PersonnelID = <Guid Personnel ID>)
            '*************************************************************************************
            '************************************************************************************************************************
            If Not Doc_type = "null" Then
                sSQL = " UPDATE [PERMSIntegrator].[dbo].[AFCOSOrders] " & _
                                             " SET Order_No='" & Replace(Order_No, "'", "''") & "', Rank='" & Replace(Rank, "'", "''") & "', Doc_Type = '" & Replace(Doc_type, "'", "''") & "', Effective_Date =" & sEffDate & ", User_name= '" & Replace(sUserName, "'", "''") & "', Export_Date='" & FormatSqlDate(Export_Date) & "', Soldier_Name='" & sSoldierName & "', PersonnelID='" & PersonnelID.ToString & "', FileName='" & Replace(sFileName, "'", "''") & "' " & _
                                             " WHERE ID= " & ID
            Else
                ' A Doc_type of "null" clears the column to SQL NULL, the same rule the insert
                ' follows.
                sSQL = " UPDATE [PERMSIntegrator].[dbo].[AFCOSOrders] " & _
                                             " SET Order_No='" & Replace(Order_No, "'", "''") & "', Rank='" & Replace(Rank, "'", "''") & "', Doc_Type = NULL, Effective_Date =" & sEffDate & ", User_name= '" & Replace(sUserName, "'", "''") & "', Export_Date='" & FormatSqlDate(Export_Date) & "', Soldier_Name='" & sSoldierName & "', PersonnelID='" & PersonnelID.ToString & "', FileName='" & Replace(sFileName, "'", "''") & "' " & _
                                             " WHERE ID= " & ID
            End If

            If sFileName = "" Then

            Else
                Try
                    ExecSQL(ExportLogConnection, sSQL, CommandType.Text)
                    ' The PDF is written only after the UPDATE succeeds. If it fails, the row
                    ' keeps the new column values and its old PDF.
                    TempFile_Insert(Data, ID)
                Catch ex As Exception
                    If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modData.ExecSQL"
                    Throw ex
                End Try
            End If

        Catch ex As Exception
            Throw New Exception("Error inserting to ExportLog: " & sSQL & ControlChars.NewLine & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Stores the PDF bytes in the row identified by iIdentity. The "?" placeholder stands for the
    ''' bytes, which are passed to ExecSQLForTempFile as a separate argument rather than
    ''' concatenated into the text.
    ''' </summary>
    Public Sub TempFile_Insert(Data() As Byte, ByVal iIdentity As Long)
        Dim sSQL As String = ""
        Try
            sSQL = "UPDATE [PERMSIntegrator].[dbo].[AFCOSOrders] SET [PDF] = ? WHERE ID= " & iIdentity
            ExecSQLForTempFile(ExportLogConnection, sSQL, Data)
        Catch ex As Exception
            ' Rethrows without adding a Source marker; callers in this class set one themselves.
            Throw ex
        End Try
    End Sub

End Class
