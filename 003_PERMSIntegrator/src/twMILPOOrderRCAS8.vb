''' <summary>
''' Reads orders, order formats, organizations, ranks and order HTML from the remote order source,
''' and joins them with export history kept in a second database. Every remote query uses
''' MilpoConnection; when ORACLECNNTYPE is "LinkedServer", the statement has its quotes doubled and
''' is wrapped in OPENQUERY against RCASDBOR. GetOrders drives the main path. For each order it
''' finds the document type through GetDocTypeValue, or for format 700 through GetDocAmTypeValue and
''' GetAmPARTypes, then fetches that order's latest export time. Lookups in MILPO_Order_Types and
''' export_log go through sCN. Each handler tags Source with a leading asterisk only if it is not
''' already tagged, so outer callers keep the first name.
''' </summary>
Public Class twMILPOOrderRCAS8

    ''' <summary>
    ''' sWhereClause is raw SQL appended as "and (...)", so the SelectOrdersV2 statement must
    ''' already end inside a WHERE condition. An empty string adds no filter.
    ''' </summary>
    Public Function GetOrders(Optional ByVal sWhereClause As String = "") As DataTable
        Try
            Dim sSQL As String = ""
            Dim sOrdersSQL As String = ""
            Dim strExportSQL As New System.Text.StringBuilder
            Dim catalog As New twSQLCatalog
            Dim sDocType As String = ""

            ' A second instance serves the document-type lookups; the class holds no fields, so
            ' this behaves the same as calling them on Me.
            Dim milpo As New twMILPOOrderRCAS8

            sOrdersSQL = catalog.GetSQLStatement("SelectOrdersV2")

            If Len(sWhereClause) > 0 Then 'add in any optional where clause
                sOrdersSQL &= "and (" & sWhereClause & ")"
            End If
            ' Rows are grouped by UPC, newest publish date first, and within a date the highest
            ' order sequence comes first.
            sOrdersSQL &= " order by O.UPC,L.PUB_DT desc, L.ORDER_SEQ_NBR desc"

            ' OPENQUERY takes the statement as a string literal, so every quote inside it is
            ' doubled: where X = 'A' becomes where X = ''A''.
            If GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sOrdersSQL.Replace("'", "''") & "')"
            Else
                sSQL = sOrdersSQL
            End If

            Dim dsOrdersTable As DataTable = DataSQL(MilpoConnection, sSQL).Tables(0)

            ' These text columns hold the last export date and time; they stay DBNull for skipped
            ' rows and for orders never exported.
            Dim dtExportDate As New DataColumn("ExportDate", System.Type.GetType("System.String"))
            Dim dtExportTime As New DataColumn("ExportTime", System.Type.GetType("System.String"))
            dsOrdersTable.Columns.Add(dtExportDate)
            dsOrdersTable.Columns.Add(dtExportTime)

            Dim iOrderID As Integer
            Dim iOrderFormat As Integer
            Dim dataRowIndex As Integer
            Dim subTableIndex As Integer

            For dataRowIndex = 0 To dsOrdersTable.Rows.Count - 1

                ' Rows lacking a soldier name, an order number or opgintID are skipped. And
                ' evaluates all three tests, which is harmless because each is only a null check.
                If Not IsDBNull(dsOrdersTable.Rows(dataRowIndex)("olstrSoldierName")) And
                   Not IsDBNull(dsOrdersTable.Rows(dataRowIndex)("olstrOrderNumber")) And
                   Not IsDBNull(dsOrdersTable.Rows(dataRowIndex)("opgintID")) Then

                    ' Format 700 is an amendment: its type comes from the parent order's format,
                    ' looked up by this order's ID. Any other format is looked up by the format
                    ' number itself.
                    iOrderID = dsOrdersTable.Rows(dataRowIndex)("olintID")
                    iOrderFormat = dsOrdersTable.Rows(dataRowIndex)("optintFormatNumber")
                    If iOrderFormat = "700" Then
                        sDocType = milpo.GetDocAmTypeValue(iOrderID)
                    Else
                        sDocType = milpo.GetDocTypeValue(iOrderFormat)
                    End If

                    strExportSQL = New System.Text.StringBuilder
                    ' Keys are matched with hyphens stripped and ends trimmed, so an order number
                    ' "12-345 " is searched as 12345; quotes are doubled to keep the literal
                    ' intact.
                    strExportSQL.Append("SELECT Max(Export_Date) As ExportDate FROM export_log Where Soldier_Name ='")
                    strExportSQL.Append(dsOrdersTable.Rows(dataRowIndex)("olstrSoldierName").ToString.Replace("-", "").Trim.Replace("'", "''"))
                    strExportSQL.Append("'")
                    strExportSQL.Append(" And AdditionalKey='")
                    strExportSQL.Append(dsOrdersTable.Rows(dataRowIndex)("olstrOrderNumber").ToString.Replace("-", "").Trim.Replace("'", "''"))
                    strExportSQL.Append("'")
                    strExportSQL.Append(" And Doc_Type = '")
                    strExportSQL.Append(sDocType)
                    strExportSQL.Append("'")

                    sSQL = strExportSQL.ToString

                    ' The export history is read through sCN, not through the remote order
                    ' connection.
                    Dim dtExportTable As DataTable = DataSQL(sCN(), sSQL).Tables(0)

                    ' MAX without GROUP BY always returns exactly one row, null when nothing
                    ' matched, so the loop runs once and the null check leaves unexported orders
                    ' empty.
                    If dtExportTable.Rows.Count > 0 Then
                        For subTableIndex = 0 To dtExportTable.Rows.Count - 1

                            If Not IsDBNull(dtExportTable.Rows(subTableIndex)("ExportDate")) Then
                                ' Date.Parse reads the value with the current culture. HH is the
                                ' 24-hour clock, so a 3:05:09 PM stamp gives ExportTime 15:05:09.
                                dsOrdersTable.Rows(dataRowIndex)("ExportDate") = Format(Date.Parse(dtExportTable.Rows(subTableIndex)("ExportDate").ToString), "yyyy/MM/dd")
                                dsOrdersTable.Rows(dataRowIndex)("ExportTime") = Format(Date.Parse(dtExportTable.Rows(subTableIndex)("ExportDate").ToString), "HH:mm:ss")
                            End If
                        Next
                    End If
                End If

            Next
            ' The rows returned by the query come back with the two export columns filled in
            ' place.
            Return dsOrdersTable


        Catch ex As Exception
            ' Only the first handler to see the exception writes an asterisk and its own method
            ' name into Source; handlers further out see the asterisk and leave it alone.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrders"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the SelectParTypes catalog result unchanged, wrapped for the linked server when that
    ''' mode is set.
    ''' </summary>
    Public Function GetPARTypes() As DataTable
        Try
            Dim sSQL As String = ""
            Dim catalog As New twSQLCatalog
            If GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & catalog.GetSQLStatement("SelectParTypes").Replace("'", "''") & "')"
            Else
                sSQL = catalog.GetSQLStatement("SelectParTypes")
            End If
            Return DataSQL(MilpoConnection, sSQL).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrders"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Resolves an amendment order to its parent and returns the parent's format number as
    ''' optPARTypeGroupID. It returns Nothing when orderID has no row, when the parent ID is not
    ''' positive, or when the parent ID is missing or not numeric; in that last case an error box is
    ''' shown first.
    ''' </summary>
    Public Function GetAmPARTypes(orderID As Long) As DataTable
        Try
            Dim sSQL As String
            Dim catalog As New twSQLCatalog
            Dim dt As DataTable
            ' -1 means no parent has been found; only a positive ID leads to the second query.
            Dim parentOrderId As Integer = -1

            sSQL = catalog.GetSQLStatement("SelectAMParTypes")
            ' The filter is appended as a bare WHERE, so SelectAMParTypes must not already contain
            ' one, and its result must expose olintParentID.
            sSQL &= " where ORDER_LOG_ID = " & orderID

            If GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            dt = DataSQL(MilpoConnection, sSQL).Tables(0)

            If Not IsNothing(dt) Then
                If dt.Rows.Count > 0 Then
                    ' Only the first row is read. A DBNull parent is not Nothing but fails
                    ' IsNumeric, so it takes the error branch.
                    If Not dt.Rows(0)("olintParentID") Is Nothing AndAlso IsNumeric(dt.Rows(0)("olintParentID")) Then
                        parentOrderId = dt.Rows(0)("olintParentID")
                    Else
                        System.Windows.Forms.MessageBox.Show("Original Order for Order # [" & orderID.ToString & "] could not be found!.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return Nothing
                    End If
                End If
            End If

            If parentOrderId > 0 Then
                ' The parent's format comes from joining its order-log row to MILPO_ORDER_PAR_TYPE
                ' on ORDER_TYP_PAR_ID. The alias optPARTypeGroupID is the column GetDocAmTypeValue
                ' reads.
                sSQL = "select T.FORMAT_NBR As optPARTypeGroupID from PER.MILPO_ORDER_LOG L, PER.MILPO_ORDER_PAR_TYPE T where L.ORDER_TYP_PAR_ID = T.ORDER_TYP_PAR_ID and L.ORDER_LOG_ID = " & parentOrderId

                If GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                    sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
                End If

                Return DataSQL(MilpoConnection, sSQL).Tables(0)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetAmPARTypes"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' The ID is appended with AND, so SelectOrder must already have a WHERE clause and must use
    ''' the alias OL for the order log.
    ''' </summary>
    Public Function GetOrder(ByVal iOrderID As Integer) As DataTable
        Try
            Dim sSQL As String
            Dim catalog As New twSQLCatalog


            sSQL = catalog.GetSQLStatement("SelectOrder")
            sSQL &= " AND OL.ORDER_LOG_ID = " & iOrderID
            If GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If
            Return DataSQL(MilpoConnection, sSQL).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrders"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Both filters are optional, trimmed, upper-cased and matched as substrings. WHERE 1=1 lets
    ''' either filter be appended with AND; for example, sOrgName " hq " adds UNIT_NAME like '%HQ%'.
    ''' </summary>
    Public Function GetOrganizations(Optional ByVal sOrgName As String = "",
                                     Optional ByVal sUIC As String = "") As DataTable
        Try
            Dim sSQL As String = "select UPC As orgstrUPC, UNIT_NAME As orgstrUName ,RPT_SEQ_CODE As orgstrSequence  from PER.PER_ORGANIZATION WHERE 1=1"

            If Len(Trim(sOrgName)) > 0 Then
                sSQL &= " AND UNIT_NAME like '%" & Trim(sOrgName.ToUpper).Replace("'", "''") & "%' "
            End If

            If Len(Trim(sUIC)) > 0 Then
                sSQL &= " AND UPC like '%" & Trim(sUIC.ToUpper).Replace("'", "''") & "%' "
            End If

            sSQL &= "order by UNIT_NAME asc"

            If GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            Return DataSQL(MilpoConnection, sSQL).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrganizations"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the HTML of the first row for the order log ID, or an empty string when there is
    ''' none. A DBNull HTML value also becomes an empty string through ToString.
    ''' </summary>
    Public Function OrderHTML(ByVal lID As Long) As String
        Try
            Dim sSQL As String
            sSQL = "SELECT ORDER_LOG_ID AS ohinOrdertID, HTML AS ohtxtHTML from PER.MILPO_ORDER_HTML where (ORDER_LOG_ID = " & lID & ")"

            If GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            Dim dtResults As DataTable = DataSQL(MilpoConnection, sSQL).Tables(0)
            If dtResults.Rows.Count > 0 Then
                Return dtResults.Rows(0)("ohtxtHTML").ToString
            Else
                Return ""
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".OrderHTML"
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns the trimmed order number for an order log ID, or an empty string when the ID is not
    ''' found.
    ''' </summary>
    Public Function OrderNumber(ByVal lID As Long) As String
        Try
            Dim sSQL As String
            sSQL = "SELECT ORDER_LOG_ID AS olintID, ORDER_NBR AS olstrOrderNumber from PER.MILPO_ORDER_LOG where ORDER_LOG_ID = " & lID
            If GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            Dim dtResults As DataTable = DataSQL(MilpoConnection, sSQL).Tables(0)
            If dtResults.Rows.Count > 0 Then
                Return Trim(dtResults.Rows(0)("olstrOrderNumber").ToString)
            Else
                Return ""
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".OrderNumber"
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Maps a format number to its DocType in MILPO_Order_Types, read through sCN. An unknown
    ''' format gives an empty string, which GetOrders then uses as the Doc_Type value when it
    ''' searches export_log.
    ''' </summary>
    Public Function GetDocTypeValue(ByVal lID As Long) As String
        Try
            Dim ds As New DataSet
            Dim sSQL As String
            sSQL = "select DocType from MILPO_Order_Types where FormatNumber = " & lID

            ds = DataSQL(sCN, sSQL)
            If ds.Tables(0).Rows.Count > 0 Then
                Return ds.Tables(0).Rows(0)("DocType").ToString
            Else
                Return "" 'do not have types built yut
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetDocTypeValue"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks up AmendmentDocType for the parent format that GetAmPARTypes returns. If that call
    ''' gives Nothing, no rows or a non-numeric value, formatNumber stays -1 and the query runs with
    ''' FormatNumber = -1. The result is then an empty string unless a type is stored under -1.
    ''' </summary>
    Public Function GetDocAmTypeValue(orderID As Long) As String
        Try
            Dim ds As New DataSet
            Dim sSQL As String
            Dim formatNumber As Long = -1
            Dim parTypeGroupTable As DataTable = GetAmPARTypes(orderID)

            If Not IsNothing(parTypeGroupTable) Then
                If parTypeGroupTable.Rows.Count > 0 Then
                    If Not IsNothing(parTypeGroupTable.Rows(0)("optPARTypeGroupID")) AndAlso IsNumeric(parTypeGroupTable.Rows(0)("optPARTypeGroupID")) Then
                        formatNumber = parTypeGroupTable.Rows(0)("optPARTypeGroupID")
                    End If
                End If
            End If

            sSQL = "select AmendmentDocType from MILPO_Order_Types where FormatNumber = " & formatNumber

            ds = DataSQL(sCN, sSQL)
            If ds.Tables(0).Rows.Count > 0 Then
                Return ds.Tables(0).Rows(0)("AmendmentDocType").ToString
            Else
                Return "" 'do not have types built yut
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetDocAmTypeValue"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the OLE DB connection string from configuration on every call. DirectToRCAS connects
    ''' straight to the configured server, while LinkedServer connects to the PERMSIntegrator
    ''' catalog on the configured SQL server, whose OPENQUERY calls reach RCASDBOR. Any other
    ''' ORACLECNNTYPE value yields an empty string.
    ''' </summary>
    Private Function MilpoConnection() As String
        Try

            Dim sCN As String = ""
            Dim sID As String = ""
            Dim sPassword As String = ""

            'We need to read this setting from config file
            Dim sIntegratedSecurity As String = GetConfigFileValue(enConfigKey.SQL_INTEGRATED)

            If GetValue(enConfigKey.ORACLECNNTYPE) = "DirectToRCAS" Then

                sCN = "Provider=" & GetValue(enConfigKey.ORACLE_PROVIDER) & _
                      ";Data Source=" & GetValue(enConfigKey.ORACLE_SERVER)
                sID = GetValue(enConfigKey.ORACLE_LOGIN)
                ' The > "" string comparison is true for any non-empty value, so a blank login or
                ' password setting is left out of the string.
                If sID > "" Then
                    sCN &= ";User Id=" & sID
                End If
                sPassword = GetValue(enConfigKey.ORACLE_PASSWORD)
                If sPassword > "" Then
                    sCN &= ";Password=" & sPassword
                End If
                sCN &= ";OLEDB.NET=true"
            End If

            If GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                sCN = "Provider=MSOLEDBSQL;data source=" & GetValue(enConfigKey.SQL_SERVER) & ";initial catalog=PERMSIntegrator;persist security info=False"

                ' Only the exact value SSPI selects integrated authentication; any other value
                ' falls back to the configured SQL login and password.
                If sIntegratedSecurity = "SSPI" Then
                    sCN = sCN & ";" & "Integrated Security=SSPI"
                Else 'Individual and Unique login 
                    sID = GetValue(enConfigKey.SQL_LOGIN)
                    If sID > "" Then
                        sCN &= ";User Id=" & sID
                    End If
                    sPassword = GetValue(enConfigKey.SQL_PASSWORD)
                    If sPassword > "" Then
                        sCN &= ";Password=" & sPassword
                    End If
                End If
            End If

            Return sCN

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".MilpoConnection"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the SelectRank catalog result, wrapped for the linked server when that mode is set.
    ''' </summary>
    Public Function GetRanks() As DataTable
        Try
            Dim sSQL As String = ""
            Dim catalog As New twSQLCatalog
            If GetValue(enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & catalog.GetSQLStatement("SelectRank").Replace("'", "''") & "')"
            Else
                sSQL = catalog.GetSQLStatement("SelectRank")
            End If
            Return DataSQL(MilpoConnection, sSQL).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetRanks"
            Throw ex
        End Try
    End Function

End Class
