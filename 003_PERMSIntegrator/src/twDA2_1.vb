''' <summary>
''' Reads DA21 records joined to the SIDPERS and organization tables in the cms database, returning
''' DataTables for a list of SSNs, for a caller-supplied filter, for a single ID, and the status
''' lookup list. Every query is built as text and run through modData.DataSQL with the connection
''' string from DA21Connection, which reads server and login settings from the config file. The list
''' and filter queries also pull each person's latest export date and time from PermsIntegrator's
''' export_log, counting only rows whose Doc_Type equals the configured DA21 document type. Errors
''' are rethrown after their Source is stamped with "*" and the method name, and a Source that
''' already starts with "*" is left as is.
''' </summary>
Public Class twDA2_1
	Public NumElements As Integer = 0
	Public Function GetDA21bySSNList(aSSNList() As String) As DataTable
		Try
			Dim tbl As New DataTable("tblList")
			Dim ds As New DataSet
			Dim colID As DataColumn
			Dim colSSN As DataColumn
			Dim colName As DataColumn
			Dim colGRAbbr As DataColumn
			Dim colCurrUPC As DataColumn
			Dim colOrgUPC As DataColumn
			Dim colOrgName As DataColumn
			Dim iPtr As Integer
			Dim sDA21 As String
			Dim newRow As DataRow
			colID = tbl.Columns.Add("DA21ID", Type.GetType("System.String"))
			colSSN = tbl.Columns.Add("SSN", Type.GetType("System.String"))
			colName = tbl.Columns.Add("Name", Type.GetType("System.String"))
			colGRAbbr = tbl.Columns.Add("sidstrGR_ABBR_CODE", Type.GetType("System.String"))
			colCurrUPC = tbl.Columns.Add("sidstrCURR_UPC", Type.GetType("System.String"))
			colOrgUPC = tbl.Columns.Add("orgstrUPC", Type.GetType("System.String"))
			colOrgName = tbl.Columns.Add("orgstrUname", Type.GetType("System.String"))
			NumElements = 0
			' Convert style 101 gives ExportDate as mm/dd/yyyy and style 108 gives ExportTime as
			' hh:mm:ss, both taken from the same latest Export_Date, so the two columns describe
			' one export.
			sDA21 = "select D.DA21ID, D.SSN, D.Name, S.sidstrGR_ABBR_CODE, S.sidstrCURR_UPC, O.orgstrUPC, O.orgstrUname, S.siddatEFF_DATE_GR as EffectiveDate ,(select convert(nvarchar(10),Max(explog.Export_Date),101) From PermsIntegrator.dbo.export_log explog Where explog.SSN = D.SSN And explog.Doc_Type = '" + modConfig.GetValue(modConfig.enConfigKey.DA21_DOC_TYPE, False) + "' ) As ExportDate,(Select top 1 convert(char(8),Max(explog.Export_Date),108) From PermsIntegrator.dbo.export_log explog Where explog.SSN = D.SSN And explog.Doc_Type = '" + modConfig.GetValue(modConfig.enConfigKey.DA21_DOC_TYPE, False) + "' ) As ExportTime from DA21 D inner join cms.dbo.tblSIDPERS S on D.SSN = S.sidstrSSN_SM inner join cms.dbo.tblOrganization O on S.sidstrCURR_UPC = O.orgstrUPC where (D.DA21ID >= 0) "
			Dim sSSNs = ""
			If aSSNList IsNot Nothing Then
				' Nothing entries are skipped, and each SSN is quoted with its single quotes
				' doubled, so {"123", "O'B", Nothing} becomes '123','O''B'.
				For iPtr = 0 To aSSNList.Length - 1
					If aSSNList(iPtr) IsNot Nothing Then
						If sSSNs.Length > 0 Then sSSNs &= ","
						sSSNs &= "'" & aSSNList(iPtr).Replace("'", "''") & "'"
					End If
				Next
			End If
			' When the array is Nothing, empty or all Nothing, no query runs and the caller gets
			' Nothing rather than an empty table.
			If sSSNs.Length > 0 Then
				sDA21 &= " and SSN in (" & sSSNs & ")"
				Dim sel = modData.DataSQL(DA21Connection, sDA21, CommandType.Text)
				Dim seltable = sel.Tables(0)
				Return seltable
			Else
				Return Nothing
			End If
		Catch ex As Exception
			' The "*" prefix marks a Source that has already been stamped, so only the first
			' method in this layer to catch the exception records its name.
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetDA21bySSNList"
			Throw ex
		End Try
	End Function
	''' <summary>
	''' sWhereClause is wrapped in parentheses and ANDed after the ID test, so it may refer to the
	''' aliases D, S and O; rows come back sorted by organization UPC, then name.
	''' </summary>
	Public Function GetDA21s(Optional sWhereClause As String = "") As DataTable
		Try
			Dim sDA21 As String
			sDA21 = "select D.DA21ID, D.SSN, D.Name, S.sidstrGR_ABBR_CODE, S.sidstrCURR_UPC, O.orgstrUPC, O.orgstrUname,S.siddatEFF_DATE_GR as EffectiveDate ,(select convert(nvarchar(10),Max(explog.Export_Date),101) From PermsIntegrator.dbo.export_log explog Where explog.SSN = D.SSN And explog.Doc_Type = '" + modConfig.GetValue(modConfig.enConfigKey.DA21_DOC_TYPE, False) + "' ) As ExportDate,(Select top 1 convert(char(8),Max(explog.Export_Date),108) From PermsIntegrator.dbo.export_log explog Where explog.SSN = D.SSN And explog.Doc_Type = '" + modConfig.GetValue(modConfig.enConfigKey.DA21_DOC_TYPE, False) + "' ) As ExportTime from DA21 D inner join cms.dbo.tblSIDPERS S on D.SSN = S.sidstrSSN_SM inner join cms.dbo.tblOrganization O on S.sidstrCURR_UPC = O.orgstrUPC "
			sDA21 = sDA21 & " where (D.DA21ID >= 0) "
			If Len(sWhereClause) > 0 Then sDA21 = sDA21 & "and (" & sWhereClause & ")"
			sDA21 = sDA21 & " order by O.orgstrUPC, D.Name asc"

			Dim sel = modData.DataSQL(DA21Connection, sDA21, CommandType.Text)
			Dim seltable = sel.Tables(0)
			Return seltable
		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetDA21s"
			Throw ex
		End Try
	End Function
	Public Function GetDA21(oDA21 As Integer) As DataTable
		Try
			Dim sDA21 As String
			' The inner joins mean an ID whose SSN has no SIDPERS row, or whose UPC has no
			' organization, returns an empty table; this query has no export date columns.
			sDA21 = "select D.DA21ID, D.SSN, D.Name, S.sidstrGR_ABBR_CODE, S.sidstrCURR_UPC, O.orgstrUPC, O.orgstrUname from DA21 D inner join cms.dbo.tblSIDPERS S on D.SSN = S.sidstrSSN_SM inner join cms.dbo.tblOrganization O on S.sidstrCURR_UPC = O.orgstrUPC where D.DA21ID = " & oDA21
			Dim sel = modData.DataSQL(DA21Connection, sDA21, CommandType.Text)
			Dim seltable = sel.Tables(0)
			Return seltable
		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetDA21s"
			Throw ex
		End Try
	End Function
	Public Function GetDA21Statuses() As DataTable
		Try
			Dim sDA21 As String
			' An "All" row with ID -1 is inserted at index 0, so a picker bound to this table
			' lists it first; the table needs at least two columns, and the first must accept -1.
			sDA21 = "select * from DA21Statuses D"
			Dim sel = modData.DataSQL(DA21Connection, sDA21, CommandType.Text)
			Dim seltable = sel.Tables(0)
			Dim row = seltable.NewRow
			row(0) = -1
			row(1) = "All"
			seltable.Rows.InsertAt(row, 0)
			Return seltable
		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetDA21s"
			Throw ex
		End Try
	End Function
	Private Function DA21Connection() As String
		Try
			Dim sSecType As String
			Dim sConnection As String

			sSecType = GetConfigFileValue(modConfig.enConfigKey.SQL_INTEGRATED)
			sConnection = "Provider=MSOLEDBSQL;data source=" & GetConfigFileValue(modConfig.enConfigKey.SQL_SERVER) & ";"
			' Only "False" (login and password) and "SSPI" are recognised; any other value returns
			' just the provider and data source, with no catalog or credentials.
			Select Case sSecType
				Case "False" 'Username/password is required
					sConnection = sConnection & "initial catalog=DA21;persist security info=False;"
					sConnection = sConnection & "user id=" & GetConfigFileValue(modConfig.enConfigKey.SQL_LOGIN)
					sConnection = sConnection & ";password=" & GetConfigFileValue(modConfig.enConfigKey.SQL_PASSWORD)
				Case "SSPI" 'Integrated Login
					sConnection = sConnection & "initial catalog=DA21;Integrated Security=SSPI;"
			End Select
			Return sConnection

		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".DA21Connection"
			Throw ex
		End Try
	End Function

End Class
