Imports System.xml
Imports System.Text.RegularExpressions

Public Class twMILPOOrder
    
    ''' <summary>
    ''' Returns non-manual orders with their effective date and SSN, then adds ExportDate and
    ''' ExportTime columns. These are filled from the latest export of each SSN in export_log, which
    ''' is read over the sCN connection rather than the order database.
    ''' </summary>
    Public Function GetOrders_effDate(Optional ByVal sWhereClause As String = "") As DataTable
        Try

            Dim sSQL As String

            Dim oSQLCatalog As New twSQLCatalog
            sSQL = oSQLCatalog.GetSQLStatement("SelectOrders")

            ' Left joins keep orders that lack a PAR type, a group, a PAR record or an
            ' organization. Coalesce takes the effective date from ordOrderPAR and falls back to
            ' ordOrderPAROld. The SSN is aliased ssnNumber for the matching loop below.
            sSQL = "select OL.olintID, oldatPublishingDate,Coalesce(OP.opdatEffectiveDate, OPO.opdatEffectiveDate) AS effectiveDate, olstrOrderNumber, olstrSoldierName, " & _
                    "optstrDescription, optintFormatNumber, orgstrUName, olstrSoldierSSN AS ssnNumber from ordOrderLog OL left join ordOrderPARType OPT on OL.olintPARType = OPT.optintID " & _
                    "left join ordPARTypeGroups OPTG on OPT.optPARTypeGroupID = OPTG.opgintID " & _
                    "left join ordOrderLogPAR OLP on OL.olintID = OLP.olintID " & _
                    "left join ordOrderPAR OP on OL.olintPARID = OP.opintID " & _
                    "left join ordOrderPAROld OPO on OLP.olintPARID = OPO.opintID " & _
                    "left join tblOrganization O on OL.olstrSoldierUIC = O.orgstrUPC " & _
                    "where (olynManual = 0) "

            If Len(sWhereClause) > 0 Then
                ' The caller's clause is parenthesised so an OR inside it cannot bypass the manual
                ' filter. For example, "a=1 or b=2" becomes "where (olynManual = 0) and (a=1 or
                ' b=2)".
                sSQL &= "and (" & sWhereClause & ")"
            End If

            ' In LinkedServer mode the whole query runs through OPENQUERY on RCASDBOR. Doubling
            ' every single quote keeps the inner query a valid string literal, so 'X' inside it
            ' becomes ''X''.
            If GetValue(enConfigKey.ORACLECNNTYPE, False) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            Dim pDataTable As DataTable = DataSQL(MilpoConnection(), sSQL, CommandType.Text).Tables(0)

            Dim pDsssn As New DataTable

            ' Returns one row per SSN with its latest Export_Date. The MAX column has no name, so
            ' it is read by index 1 below.
            sSQL = "select SSN, MAX(Export_Date)from [PERMSIntegrator].[dbo].[export_log] group by SSN"

            pDsssn = DataSQL(sCN(), sSQL, CommandType.Text).Tables(0)

            'First we add columns to our 1st DT
            Dim exportDateColumn As New DataColumn("ExportDate", Type.GetType("System.String"))
            Dim exportTimeColumn As New DataColumn("ExportTime", Type.GetType("System.String"))

            ' The new columns start as DBNull in every row and stay that way for orders whose SSN
            ' was never exported.
            pDataTable.Columns.Add(exportDateColumn)
            pDataTable.Columns.Add(exportTimeColumn)

            Dim i, k As Long

            ' Each order is compared with the export rows until the first SSN match, so the work
            ' grows with the product of both row counts.
            For i = 0 To pDataTable.Rows.Count - 1
                For k = 0 To pDsssn.Rows.Count - 1
                    If pDataTable.Rows(CInt(i))("ssnNumber") = pDsssn.Rows(CInt(k))("SSN") Then
                        ' The same timestamp is split into a date and a 24-hour time with an AM/PM
                        ' marker; for example, 14:05:09 gives "14:05:09:PM".
                        Dim exportDate As String = Format(DateTime.Parse(pDsssn.Rows(CInt(k))(1).ToString), "yyyy-MM-dd")
                        Dim exportTime As String = Format(DateTime.Parse(pDsssn.Rows(CInt(k))(1).ToString), "HH:mm:ss:tt")

                        pDataTable.Rows(CInt(i)).Item("ExportDate") = exportDate
                        pDataTable.Rows(CInt(i)).Item("ExportTime") = exportTime
                        ' The grouped query yields each SSN once, so stopping at the first match
                        ' loses nothing.
                        Exit For
                    End If
                Next

            Next

            Return pDataTable

        Catch ex As Exception
            ' A leading "*" marks Source as already tagged, so only the innermost method's name is
            ' recorded as the error passes outward.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrders"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Uses the same non-manual filter as GetOrders_effDate, with fewer columns and a fixed order:
    ''' newest publishing date first, then highest sequence number within a date.
    ''' </summary>
    Public Function GetOrders(Optional ByVal sWhereClause As String = "") As DataTable
        Try
            Dim sSQL As String

            sSQL = "select olintID, oldatPublishingDate, olstrOrderNumber, olstrSoldierName, optstrDescription, optintFormatNumber, orgstrUName  " & _
                   "from ordOrderLog left join ordOrderPARType on olintPARType = optintID " & _
                   "left join tblOrganization on olstrSoldierUIC = orgstrUPC " & _
                   "where (olynManual = 0) "

            If Len(sWhereClause) > 0 Then
                sSQL &= "and (" & sWhereClause & ")"
            End If

            ' ORDER BY is appended after the optional clause so that the filter stays inside the
            ' WHERE.
            sSQL &= " order by oldatPublishingDate desc, olintOrderSequenceNumber desc"

            If GetValue(enConfigKey.ORACLECNNTYPE, False) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            Return DataSQL(MilpoConnection(), sSQL, CommandType.Text).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrders"
            Throw ex
        End Try

    End Function

    Public Function GetPARTypes() As DataTable
        Try
            Dim sSQL As String

            ' Lists the PAR type groups alphabetically by description.
            sSQL = "select opgintID, opgstrDescription from ordPARTypeGroups order by opgstrDescription"

            If GetValue(enConfigKey.ORACLECNNTYPE, False) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            Return DataSQL(MilpoConnection(), sSQL, CommandType.Text).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrders"
            Throw ex
        End Try

    End Function

    Public Function GetAmPARTypes(ByVal orderID As Long) As DataTable ' may change in the near future
        Try
            Dim sSQL As String

            ' orderID is a Long, so concatenating it into the SQL adds only digits.
            sSQL = "select olintParentID from ordOrderLog where olintID = " & orderID

            If GetValue(enConfigKey.ORACLECNNTYPE, False) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            Dim dtTemp As DataTable = DataSQL(MilpoConnection(), sSQL, CommandType.Text).Tables(0)
            ' An orderID with no matching order leaves the table empty, and Rows(0) then throws;
            ' the error is rethrown with this method's tag.
            Dim parentID As Integer = dtTemp.Rows(0).Item("olintParentID")


            ' A parent ID of zero or less means the order has no parent, so Nothing is returned;
            ' GetDocAmTypeValue turns that into "".
            If parentID > 0 Then ' if there is no parent Order, then it is not an Am Parent 

                ' Fetches the PAR type group of the parent order, not of orderID itself. The inner
                ' join drops the row if the parent's PAR type is not found.
                sSQL = "select optPARTypeGroupID from ordOrderLog inner join ordOrderPARType on olintPARType = optintID " & _
                       "where olintID = " & parentID

                If GetValue(enConfigKey.ORACLECNNTYPE, False) = "LinkedServer" Then
                    sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
                End If

                Return DataSQL(MilpoConnection(), sSQL, CommandType.Text).Tables(0)
            Else
                Return Nothing
            End If
            
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetAmPARTypes"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Fetches one order by ID with the same joins as GetOrders_effDate, adding the type group ID
    ''' and naming the effective date opdatEffectiveDate. An unknown ID gives an empty table. An
    ''' order with several ordOrderLogPAR rows yields one row per match.
    ''' </summary>
    Public Function GetOrder(ByVal iOrderID As Integer) As DataTable
        Try
            Dim sSQL As String

            sSQL = "select OL.olintID, oldatPublishingDate, olstrOrderNumber, olstrSoldierName, " & _
                   "optstrDescription, optintFormatNumber, orgstrUName, olstrSoldierSSN, OPTG.opgintID, Coalesce(OP.opdatEffectiveDate, OPO.opdatEffectiveDate) AS opdatEffectiveDate from ordOrderLog OL left join ordOrderPARType OPT on OL.olintPARType = OPT.optintID " & _
                   "left join ordPARTypeGroups OPTG on OPT.optPARTypeGroupID = OPTG.opgintID " & _
                   "left join ordOrderLogPAR OLP on OL.olintID = OLP.olintID " & _
                   "left join ordOrderPAR OP on OL.olintPARID = OP.opintID " & _
                   "left join ordOrderPAROld OPO on OLP.olintPARID = OPO.opintID " & _
                   "left join tblOrganization O on OL.olstrSoldierUIC = O.orgstrUPC " & _
                   "where OL.olintID = " & iOrderID

            If GetValue(enConfigKey.ORACLECNNTYPE, False) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            Return DataSQL(MilpoConnection(), sSQL, CommandType.Text).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrders"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Without a name, every organization is returned; otherwise the trimmed text is matched as a
    ''' substring of orgstrUName.
    ''' </summary>
    Public Function GetOrganizations(Optional ByVal sOrgName As String = "") As DataTable
        Try
            Dim sSQL As String

            sSQL = "select * from tblOrganization "
            If Len(Trim(sOrgName)) > 0 Then
                ' Quotes are doubled here for the literal, and under LinkedServer they are doubled
                ' again. So O'Neil is sent as O''''Neil inside OPENQUERY, and the remote query
                ' receives O''Neil, which matches O'Neil.
                sSQL &= "where orgstrUName like '%" & Trim(sOrgName).Replace("'", "''") & "%' "
            End If

            sSQL &= "order by orgstrUName asc"

            If GetValue(enConfigKey.ORACLECNNTYPE, False) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            Return DataSQL(MilpoConnection(), sSQL, CommandType.Text).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrganizations"
            Throw ex
        End Try

    End Function

    Public Function OrderHTML(ByVal lID As Long) As String
        Try
            Dim sSQL As String
            Dim oTable As DataTable

            sSQL = "select ohinOrdertID, ohtxtHTML from ordOrderHTML where ohinOrdertID = " & lID

            If GetValue(enConfigKey.ORACLECNNTYPE, False) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            oTable = DataSQL(MilpoConnection(), sSQL, CommandType.Text).Tables(0)

            ' Only the first row's HTML is used; when there is no row, the result is "".
            If oTable.Rows.Count > 0 Then
                Return oTable.Rows(0).Item("ohtxtHTML").ToString
            Else
                Return ""
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".OrderHTML"
            Throw ex
        End Try

    End Function

    Public Function OrderNumber(ByVal lID As Long) As String
        Try
            Dim sSQL As String
            Dim oTable As DataTable

            sSQL = "select olintID, olstrOrderNumber from ordOrderLog where olintID = " & lID

            If GetValue(enConfigKey.ORACLECNNTYPE, False) = "LinkedServer" Then
                sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
            End If

            oTable = DataSQL(MilpoConnection(), sSQL, CommandType.Text).Tables(0)

            If oTable.Rows.Count > 0 Then
                ' ToString turns a DBNull into "", and Trim removes leading and trailing spaces.
                Return Trim(oTable.Rows(0).Item("olstrOrderNumber").ToString)
            Else
                Return ""
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".OrderNumber"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Maps an order type ID to a value through typemap.xml in the application's startup folder,
    ''' which is read again on every call. The first table of the DataSet holds the map. The first
    ''' row whose OrderTypeID equals lID wins, and an unmatched ID returns "".
    ''' </summary>
    Public Function GetDocTypeValue(ByVal lID As Long) As String

        Try
            Dim oDS As New DataSet
            Dim oRows As DataRow()
            Dim xmlFile As String = Application.StartupPath & "\typemap.xml"

            oDS.ReadXml(xmlFile, XmlReadMode.Auto)
            ' The ID is quoted for the row filter, so 42 becomes OrderTypeID = '42' and matches a
            ' text column inferred from plain XML.
            oRows = oDS.Tables(0).Select("OrderTypeID = '" & lID & "'")

            If oRows.Length > 0 Then
                Return oRows(0).Item("Value")
            Else
                Return ""
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetDocTypeValue"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Performs the same lookup as GetDocTypeValue, but keyed by the parent order's PAR type group
    ''' and read from amtypemap.xml. An order without a parent returns "".
    ''' </summary>
    Public Function GetDocAmTypeValue(ByVal orderID As Long) As String 'retrieves type of am report done

        Try
            Dim oDS As New DataSet
            Dim oRows As DataRow()
            Dim dtAmTypes As DataTable = Me.GetAmPARTypes(orderID)
            If dtAmTypes Is Nothing Then Return ""
            ' Takes the first row's group ID. An empty table here makes Rows(0) throw, and the
            ' error is rethrown with this method's tag.
            Dim lID As Long = dtAmTypes.Rows(0).Item("optPARTypeGroupID") 'gets the par type for the AM order
            Dim xmlFile As String = Application.StartupPath & "\amtypemap.xml"

            oDS.ReadXml(xmlFile, XmlReadMode.Auto)
            oRows = oDS.Tables(0).Select("OrderTypeID = '" & lID & "'")

            If oRows.Length > 0 Then
                Return oRows(0).Item("Value")
            Else
                Return ""
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetDocAmTypeValue"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds an OLE DB connection string for the CMS catalog on the configured server. It reads
    ''' values from the config file through GetConfigFileValue rather than GetValue.
    ''' </summary>
    Private Function MilpoConnection() As String
        Try
            Dim sSQLIntegratedSecurity As String
            Dim sCN As String

            sSQLIntegratedSecurity = GetConfigFileValue(enConfigKey.SQL_INTEGRATED)
            sCN = "Provider=MSOLEDBSQL;data source=" & GetConfigFileValue(enConfigKey.SQL_SERVER) & ";"
            ' "False" adds the SQL login and password from the config file, while "SSPI" uses
            ' Windows integrated security.
            Select Case sSQLIntegratedSecurity

                Case "False"
                    sCN &= "initial catalog=CMS;persist security info=False;"
                    sCN &= "user id=" & GetConfigFileValue(enConfigKey.SQL_LOGIN) & ";password=" & GetConfigFileValue(enConfigKey.SQL_PASSWORD)

                Case "SSPI"
                    sCN &= "initial catalog=CMS;Integrated Security=SSPI;"

            End Select

            Return sCN

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".MilpoConnection"
            Throw ex
        End Try
    End Function

End Class
