Option Explicit On

''' <summary>
''' Builds one in-memory XML document, an ImportSession root with a Batches child, to which Batch
''' elements are added before it is written to disk. CreateDocument must run before AddBatch and
''' AddAttribute, because both use the shared document.
''' </summary>
Public Class twAscentCapture

    ''' <summary>
    ''' The single document that every member builds into. It is created lazily by CreateDocument or
    ''' CreateNode, so nodes made by this instance share one owner document until it is saved.
    ''' </summary>
    Private oDoc As System.Xml.XmlDocument

    ''' <summary>
    ''' Call once per instance. A second call would append a second ImportSession root to the same
    ''' document, and XmlDocument rejects a document with two root elements.
    ''' </summary>
    Public Function CreateDocument() As System.Xml.XmlNode
        Dim oNode As System.Xml.XmlNode
        Dim oSubNode As System.Xml.XmlNode
        Try
            If IsNothing(oDoc) Then oDoc = New System.Xml.XmlDocument

            oNode = oDoc.CreateNode(System.Xml.XmlNodeType.Element, "", "ImportSession", "")
            ' The credentials come from configuration at the time of the call and are stored as
            ' plain attribute values on the root element.
            AddAttribute(oNode, "UserID", PERMSIntegrator.GetValue(enConfigKey.KOFAX_USERID, False))
            AddAttribute(oNode, "Password", PERMSIntegrator.GetValue(enConfigKey.KOFAX_PASSWORD, False))
            oSubNode = oDoc.CreateNode(System.Xml.XmlNodeType.Element, "", "Batches", "")
            oNode.AppendChild(oSubNode)
            ' The root is attached only after its attributes and the Batches child are in place,
            ' so AddBatch can later find Batches directly under ImportSession.
            oDoc.AppendChild(oNode)

            ' Returns the document itself rather than the ImportSession element, so callers get
            ' the owner document as an XmlNode.
            CreateDocument = oDoc
        Catch ex As Exception
            ' Only the first method to catch an error stamps Source with a leading "*". For
            ' example, a failure here becomes "*twAscentCapture.CreateDocument", and any outer
            ' method that sees the "*" rethrows it unchanged, so Source names the innermost
            ' failing method.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".CreateDocument"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Creates a detached element owned by the shared document. The caller must attach it, for
    ''' example with AddNode.
    ''' </summary>
    Public Function CreateNode(ByVal name As String, Optional ByVal value As String = Nothing) As System.Xml.XmlNode
        Dim oNode As System.Xml.XmlNode
        Try
            If IsNothing(oDoc) Then oDoc = New System.Xml.XmlDocument

            oNode = oDoc.CreateNode(System.Xml.XmlNodeType.Element, "", name, "")

            ' Omitting the value leaves the element with no text. An empty string is not Nothing,
            ' so it still sets InnerText to empty.
            If Not IsNothing(value) Then oNode.InnerText = value

            CreateNode = oNode
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".CreateNode"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the shared document without creating it, so CreateDocument or CreateNode must have run
    ''' first. oNode must also belong to that document, otherwise Append cannot take the attribute.
    ''' </summary>
    Public Sub AddAttribute(ByRef oNode As System.Xml.XmlNode, ByVal name As String, ByVal value As String)
        Dim oAttribute As System.Xml.XmlNode
        Try
            oAttribute = oDoc.CreateNode(System.Xml.XmlNodeType.Attribute, "", name, "")
            oAttribute.Value = value
            oNode.Attributes.Append(oAttribute)
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddAttribute"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Attaches a deep copy of oChild, not oChild itself. Later changes to oChild do not appear
    ''' under oParent.
    ''' </summary>
    Public Sub AddNode(ByRef oParent As System.Xml.XmlNode, ByVal oChild As System.Xml.XmlNode)
        Dim oNode As System.Xml.XmlNode
        Try
            ' ImportNode re-owns the copy to the parent's document, so the child may come from any
            ' XmlDocument.
            oNode = oParent.OwnerDocument.ImportNode(oChild, True)
            oParent.AppendChild(oNode)
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddNode"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Appends a Batch element with BatchClassName, Name and Priority attributes, in that order,
    ''' under ImportSession/Batches and returns it. For example, priority 5 is written as
    ''' Priority="5".
    ''' </summary>
    Public Function AddBatch(ByVal sBatchClassName As String, ByVal iPriority As Integer, ByVal sBatchName As String) As System.Xml.XmlNode
        Dim oNode As System.Xml.XmlNode
        Dim oSubNode As System.Xml.XmlNode
        Dim oparent As System.Xml.XmlNode
        Dim oAttribute As System.Xml.XmlNode
        Try
            ' If no document exists yet, nothing is added and the function returns Nothing instead
            ' of raising.
            If Not IsNothing(oDoc) Then
                'Select the "Batches" node from the oDoc
                oparent = oDoc.GetElementsByTagName("ImportSession").Item(0)
                ' Takes the first ImportSession in the document. Without a prior CreateDocument
                ' call that element is missing and the lookup fails.
                oSubNode = oparent.SelectSingleNode("Batches")
                'Create a new Batch element
                oNode = oDoc.CreateNode(System.Xml.XmlNodeType.Element, "", "Batch", "")
                'Create attributes for batch
                oAttribute = oDoc.CreateNode(System.Xml.XmlNodeType.Attribute, "", "BatchClassName", "")
                oAttribute.Value = sBatchClassName
                oNode.Attributes.Append(oAttribute)
                oAttribute = oDoc.CreateNode(System.Xml.XmlNodeType.Attribute, "", "Name", "")
                oAttribute.Value = sBatchName
                oNode.Attributes.Append(oAttribute)
                oAttribute = oDoc.CreateNode(System.Xml.XmlNodeType.Attribute, "", "Priority", "")
                oAttribute.Value = CStr(iPriority)
                oNode.Attributes.Append(oAttribute)
                'Add new Batch to Batches
                oSubNode.AppendChild(oNode)
                AddBatch = oNode
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddBatch"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the document to sFileName. With no document the call does nothing and creates no
    ''' file.
    ''' </summary>
    Public Sub SaveDocument(ByVal sFileName As String)
        Try

            If Not IsNothing(oDoc) Then
                oDoc.Save(sFileName)
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".SaveDocument"
            Throw ex
        End Try
    End Sub


End Class

''' <summary>
''' Accumulates filter clauses for the Batches table into a single SQL condition that callers pass
''' to BatchesLog_Select.
''' </summary>
Public Class twBatchesLog
    ''' <summary>
    ''' Starts as Nothing. Each AddClause call extends it, and no member resets it, so filters added
    ''' to one instance accumulate.
    ''' </summary>
    Private msWhereClause As String

    ''' <summary>
    ''' Blank or whitespace-only names add nothing. For example, " ab'c " becomes "AB''C", giving
    ''' (UPPER(XMLBatchFileName) like '%AB''C%') or (UPPER(XMLBatchFileName) = 'AB''C').
    ''' </summary>
    Public Sub AddBatchName(ByVal sName As String)
        Dim sClause As String
        Dim sSafeName As String
        Try

            If Len(Trim(sName)) > 0 Then
                ' The name is upper-cased to match the UPPER() applied to the column, and single
                ' quotes are doubled so they stay inside the SQL literal.
                sSafeName = Replace(Trim(sName).ToUpper(), "'", "''")
                sClause = "(UPPER(XMLBatchFileName) like '%" & sSafeName & "%') or (UPPER(XMLBatchFileName) = '" & sSafeName & "')"
                AddClause(sClause)
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddName"
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Either bound may be empty. Each non-empty bound adds its own inclusive clause, so passing
    ''' only a start date gives an open-ended range.
    ''' </summary>
    Public Sub AddDateCreatedRange(ByVal sStartDate As String, ByVal sEndDate As String)
        Dim sClause As String
        Try

            If Len(Trim(sStartDate)) > 0 Or Len(Trim(sEndDate)) > 0 Then
                If Len(Trim(sStartDate)) > 0 Then
                    ' A bound that is not a date stops the call with a raised error before any
                    ' clause for that bound is added. A valid start date may already have been
                    ' added when an invalid end date is rejected.
                    If Not IsDate(sStartDate) Then Err.Raise(-2147221504, Description:="Invalid date: " & sStartDate & "!")
                    ' The date text is produced by FormatSqlDate and wrapped in quotes as a SQL
                    ' literal.
                    sClause = "DateCreated >= '" & FormatSqlDate(CDate(Trim(sStartDate))) & "' "
                    AddClause(sClause)
                End If
                If Len(Trim(sEndDate)) > 0 Then
                    If Not IsDate(sEndDate) Then Err.Raise(-2147221504, Description:="Invalid date: " & sEndDate & "!")
                    sClause = "DateCreated <= '" & FormatSqlDate(CDate(Trim(sEndDate))) & "' "
                    AddClause(sClause)
                End If
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddDateCreatedRange"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Wraps each clause in parentheses and joins them with " and ". For example, a name filter
    ''' followed by a start date gives "(name clause) and (DateCreated &gt;= '...')".
    ''' </summary>
    Private Sub AddClause(ByVal sClause As String)
        Try
            ' Len of Nothing is 0, so the first clause gets no leading " and ".
            If Len(msWhereClause) > 0 Then
                msWhereClause = msWhereClause & " and "
            End If
            msWhereClause = msWhereClause & "(" & sClause & ")"
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddClause"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the accumulated condition, or Nothing when no clause was added.
    ''' </summary>
    Public Function WhereClause() As String
        Try
            WhereClause = msWhereClause
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".WhereClause"
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Returns whatever sCN() yields. BatchesLog_Select uses it as the connection for its query.
    ''' </summary>
    Public Function ExportLogConnection() As String
        Try
            ExportLogConnection = sCN()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".ExportLogConnection"
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' The filter is passed in rather than read from msWhereClause, so callers typically pass
    ''' WhereClause(). An empty or Nothing value gives the unfiltered query.
    ''' </summary>
    Public Function BatchesLog_Select(Optional ByVal sWhereClause As String = "") As DataTable
        Dim sSQL As String
        Try
            ' DateCreated comes back as mm/dd/yyyy text (convert style 101), not as a date value.
            sSQL = "SELECT BatcheID,XMLBatchFileName, BatchFileName,convert(varchar(10),DateCreated,101)As DateCreated FROM Batches"
            If Len(sWhereClause) > 0 Then
                sSQL = sSQL & " Where (" & sWhereClause & ")"
            End If
            sSQL = sSQL & " order by DateCreated desc, XMLBatchFileName "
            ' Only the first table of the returned DataSet is used.
            BatchesLog_Select = PERMSIntegrator.DataSQL(ExportLogConnection(), sSQL, CommandType.Text).Tables(0)
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".ExportLog_Select"
            Throw ex
        End Try
    End Function
End Class

''' <summary>
''' Reads officer and enlisted personnel lists, each joined with the latest export-log date and time
''' for the configured document type. NumElements reports how many rows the last by-SSN-list call
''' collected.
''' </summary>
Public Class twCMS
    ''' <summary>
    ''' Reset to 0 at the start of each by-SSN-list call and increased once per row added, so it
    ''' always equals the row count of that call's result, including 0 when the result is Nothing.
    ''' </summary>
    Public NumElements As Integer

    Public Sub New()
        NumElements = 0
    End Sub
    ''' <summary>
    ''' Returns one row per active person whose MPC is O or W. The organization is the attached one
    ''' when present, otherwise the home one. A NULL IsActive counts as active.
    ''' </summary>
    Public Function GetPQROfficersList(ByVal Doc_type As String, Optional ByVal sWhereClause As String = "") As DataTable

        Dim sSQL As String
        Dim sBaseSQLStmt As String
        Dim dt As DataTable
        Try
            'Sub queries find the most recent export log record for this soldier
            sBaseSQLStmt = "SELECT P.SSN, P.Name, P.Rank, O.OrganizationKey As orgstrUPC, O.Name As OrgName , getdate() as EffectiveDate , (Select MAX(convert(varchar(10),ExpLog.Export_Date,111)) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name And ExpLog.Doc_Type = '" & PERMSIntegrator.GetValue(enConfigKey.PQROFFICER_DOCTYPE, False) & "' ) As ExportDate , (Select MAX(convert(char(8),ExpLog.Export_Date,108)) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name And ExpLog.Doc_Type = '" & PERMSIntegrator.GetValue(enConfigKey.PQROFFICER_DOCTYPE, False) & "') As ExportTime " & _
            "  From MelnoDorServices.dbo.Personnel P WITH(NOLOCK)  Inner Join MelnoDorServices.dbo.Organizations O WITH(NOLOCK) On COALESCE(P.AttachedOrganizationID,P.OrganizationID) = O.OrganizationID  WHERE (P.MPC = 'O' or P.MPC = 'W') And ISNULL(P.IsActive,1) = 1"
            ' ExportDate uses style 111 (yyyy/mm/dd), so MAX over the text picks the latest date.
            ' For example, "2019/12/01" sorts above "2019/02/15". ExportTime uses style 108
            ' (hh:mm:ss).
            sSQL = sBaseSQLStmt
            ' The caller's condition is ANDed after the built-in filters, in parentheses, so its
            ' own OR terms cannot widen the MPC and IsActive filters.
            If Len(sWhereClause) > 0 Then
                sSQL = sSQL & "and (" & sWhereClause & ")"
            End If
            ' Rows are grouped by organization key, then ordered by name within each organization.
            sSQL = sSQL & " ORDER BY O.OrganizationKey ASC, P.Name ASC"
            dt = PERMSIntegrator.DataSQL(PERMSIntegrator.sCN(), sSQL, CommandType.Text).Tables(0)
            GetPQROfficersList = dt
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetPQROfficers"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same query shape as GetPQROfficersList, but it selects MPC 'E' and takes the export document
    ''' type from the enlisted configuration key.
    ''' </summary>
    Public Function GetPQREnlistedList(ByVal Doc_type As String, Optional ByVal sWhereClause As String = "") As DataTable

        Dim sSQL As String
        Dim sBaseSQLStmt As String
        Dim dt As DataTable
        Try
            'Sub queries find the most recent export log record for this soldier
            sBaseSQLStmt = "SELECT P.SSN, P.Name, P.Rank, O.OrganizationKey As orgstrUPC, O.Name As OrgName , getdate() as EffectiveDate , (Select MAX(convert(varchar(10),ExpLog.Export_Date,111)) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name And ExpLog.Doc_Type = '" & PERMSIntegrator.GetValue(enConfigKey.PQRENLISTED_DOCTYPE, False) & "' ) As ExportDate , (Select MAX(convert(char(8),ExpLog.Export_Date,108)) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name And ExpLog.Doc_Type = '" & PERMSIntegrator.GetValue(enConfigKey.PQRENLISTED_DOCTYPE, False) & "')As ExportTime " & _
            "  From MelnoDorServices.dbo.Personnel P WITH(NOLOCK)  Inner Join MelnoDorServices.dbo.Organizations O WITH(NOLOCK) On COALESCE(P.AttachedOrganizationID,P.OrganizationID) = O.OrganizationID  WHERE (P.MPC = 'E') And ISNULL(P.IsActive,1) = 1"
            sSQL = sBaseSQLStmt
            If Len(sWhereClause) > 0 Then
                sSQL = sSQL & "and (" & sWhereClause & ")"
            End If
            sSQL = sSQL & " ORDER BY O.OrganizationKey ASC, P.Name ASC"
            dt = PERMSIntegrator.DataSQL(PERMSIntegrator.sCN(), sSQL, CommandType.Text).Tables(0)
            GetPQREnlistedList = dt
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetPQREnlistedList"
            Throw ex
        End Try

    End Function


    Public Function GetPQROfficer(Optional ByVal sSSN As String = "") As DataTable
        Dim sSQL As String
        Dim oSQLCatalog As twSQLCatalog
        Try
            oSQLCatalog = New twSQLCatalog

            sSQL = "DECLARE @SSN varchar(9) " & vbCrLf
            ' Single quotes in the SSN are doubled so the value stays a single SQL literal.
            sSQL = sSQL & "SELECT @SSN = '" & Replace(sSSN, "'", "''") & "' " & vbCrLf
            sSQL = sSQL & oSQLCatalog.GetSQLStatement("SelectPQROfficer")

            ' String.Replace is exact and case-sensitive. If the catalog's subquery text differs
            ' in any character, including spacing, it is left unchanged and ExportDate is not
            ' filtered by document type.
            sSQL = sSQL.Replace("(Select convert(varchar(10),MAX(ExpLog.Export_Date),101) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name)As ExportDate", "(Select MAX(convert(varchar(10),ExpLog.Export_Date,111)) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name And ExpLog.Doc_Type = '" & PERMSIntegrator.GetValue(enConfigKey.PQROFFICER_DOCTYPE, False) & "' ) As ExportDate")
            ' The same exact-match rule applies to the time subquery. When it matches, the TOP 1
            ' time becomes the MAX time restricted to the configured document type.
            sSQL = sSQL.Replace("(Select top 1 convert(char(8),ExpLog.Export_Date,108) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name)As ExportTime", "(Select MAX(convert(char(8),ExpLog.Export_Date,108)) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name And ExpLog.Doc_Type = '" & PERMSIntegrator.GetValue(enConfigKey.PQROFFICER_DOCTYPE, False) & "')As ExportTime ")


            GetPQROfficer = PERMSIntegrator.DataSQL(PERMSIntegrator.sCN(), sSQL, CommandType.Text).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetPQROfficer"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Enlisted counterpart of GetPQROfficer. It uses the "SelectPQREnlisted" catalog statement and
    ''' the enlisted document-type key in both replacements.
    ''' </summary>
    Public Function GetPQREnlisted(Optional ByVal sSSN As String = "") As DataTable
        Dim sSQL As String
        Dim oSQLCatalog As twSQLCatalog
        Try
            oSQLCatalog = New twSQLCatalog

            sSQL = "DECLARE @SSN varchar(9) " & vbCrLf
            sSQL = sSQL & "SELECT @SSN = '" & Replace(sSSN, "'", "''") & "' " & vbCrLf
            sSQL = sSQL & oSQLCatalog.GetSQLStatement("SelectPQREnlisted")

            sSQL = sSQL.Replace("(Select convert(varchar(10),MAX(ExpLog.Export_Date),101) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name)As ExportDate", "(Select MAX(convert(varchar(10),ExpLog.Export_Date,111)) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name And ExpLog.Doc_Type = '" & PERMSIntegrator.GetValue(enConfigKey.PQRENLISTED_DOCTYPE, False) & "' ) As ExportDate")
            sSQL = sSQL.Replace("(Select top 1 convert(char(8),ExpLog.Export_Date,108) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name)As ExportTime", "(Select MAX(convert(char(8),ExpLog.Export_Date,108)) From PERMSIntegrator.dbo.export_log ExpLog WITH(NOLOCK) Where ExpLog.Soldier_Name = P.Name And ExpLog.Doc_Type = '" & PERMSIntegrator.GetValue(enConfigKey.PQRENLISTED_DOCTYPE, False) & "')As ExportTime ")


            GetPQREnlisted = PERMSIntegrator.DataSQL(PERMSIntegrator.sCN(), sSQL, CommandType.Text).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetPQROfficer"
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Looks up each SSN separately through GetPQROfficer and copies selected columns from the
    ''' first matching row into a fixed eight-column string table.
    ''' </summary>
    Public Function GetPQROfficersBySSNList(ByVal aSSNList() As String, ByVal Doc_type As String) As DataTable
        Dim dt As DataTable
        Dim ds As DataSet
        Dim i As Integer
        Dim dc As DataColumn
        Dim dr As DataRow
        Try
            ' Every column is typed String, so values copied from the query result are stored as
            ' text in this table.
            dt = New DataTable("tblList")
            ds = New DataSet()
            dc = dt.Columns.Add("SSN", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("Name", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("Rank", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("orgstrUPC", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("OrgName", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("EffectiveDate", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("ExportDate", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("ExportTime", System.Type.GetType("System.String"))

            NumElements = 0
            ' A Nothing array skips the loop, and the method then returns Nothing.
            If aSSNList IsNot Nothing Then

                For i = 0 To aSSNList.Length - 1
                    ' Nothing entries are skipped. An empty-string entry is still queried, with
                    ' @SSN set to ''.
                    If aSSNList(i) IsNot Nothing Then
                        Dim oDataTable As New DataTable()
                        dr = dt.NewRow()

                        ' Runs one database query per SSN, so a list of n SSNs costs n round
                        ' trips.
                        oDataTable = GetPQROfficer(aSSNList(i))
                        ' SSNs with no result add no row and do not change NumElements. When
                        ' several rows come back, only the first is used.
                        If oDataTable.Rows.Count <> 0 Then
                            ' The mapping is by column position in the catalog statement's result,
                            ' not by name. For example, position 2 goes to SSN and position 0 goes
                            ' to Name, so reordering that statement's columns changes what lands
                            ' here.
                            dr(0) = oDataTable.Rows(0)(2)
                            dr(1) = oDataTable.Rows(0)(0)
                            dr(2) = oDataTable.Rows(0)(3)
                            dr(3) = oDataTable.Rows(0)(6)
                            ' Positions 133, 134 and 135 fill OrgName, ExportDate and ExportTime,
                            ' so the catalog result must have at least 136 columns.
                            dr(4) = oDataTable.Rows(0)(133)
                            dr(5) = oDataTable.Rows(0)(26)
                            dr(6) = oDataTable.Rows(0)(134)
                            dr(7) = oDataTable.Rows(0)(135)
                            dt.Rows.Add(dr)
                            NumElements += 1
                        End If

                    End If
                Next
            End If
            ' Callers get Nothing, not an empty table, when no SSN matched, and must check for it
            ' before reading rows.
            If dt.Rows.Count = 0 Then
                dt = Nothing
            End If
            GetPQROfficersBySSNList = dt
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetPQROfficersBySSNList"
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Enlisted counterpart of GetPQROfficersBySSNList. It has the same skipping rules, column
    ''' positions and Nothing result when no SSN matched.
    ''' </summary>
    Public Function GetPQREnlistedBySSNList(ByVal aSSNList() As String) As DataTable
        Dim dt As DataTable
        Dim ds As DataSet
        Dim i As Integer
        Dim dc As DataColumn
        Dim dr As DataRow
        Try
            dt = New DataTable("tblList")
            ds = New DataSet()
            dc = dt.Columns.Add("SSN", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("Name", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("Rank", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("orgstrUPC", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("OrgName", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("EffectiveDate", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("ExportDate", System.Type.GetType("System.String"))
            dc = dt.Columns.Add("ExportTime", System.Type.GetType("System.String"))

            NumElements = 0
            If aSSNList IsNot Nothing Then

                For i = 0 To aSSNList.Length - 1
                    If aSSNList(i) IsNot Nothing Then
                        Dim oDataTable As New DataTable()
                        dr = dt.NewRow()

                        ' Each SSN runs the enlisted catalog query, with its
                        ' document-type-filtered export subqueries.
                        oDataTable = GetPQREnlisted(aSSNList(i))
                        If oDataTable.Rows.Count <> 0 Then
                            dr(0) = oDataTable.Rows(0)(2)
                            dr(1) = oDataTable.Rows(0)(0)
                            dr(2) = oDataTable.Rows(0)(3)
                            dr(3) = oDataTable.Rows(0)(6)
                            dr(4) = oDataTable.Rows(0)(133)
                            dr(5) = oDataTable.Rows(0)(26)
                            dr(6) = oDataTable.Rows(0)(134)
                            dr(7) = oDataTable.Rows(0)(135)
                            dt.Rows.Add(dr)
                            NumElements += 1
                        End If

                    End If
                Next
            End If
            ' As in the officer version, an all-miss or empty input returns Nothing and leaves
            ' NumElements at 0.
            If dt.Rows.Count = 0 Then
                dt = Nothing
            End If
            GetPQREnlistedBySSNList = dt
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetPQREnlistedBySSNList"
            Throw ex
        End Try
    End Function

End Class
