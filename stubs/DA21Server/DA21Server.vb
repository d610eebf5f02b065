' Stand-in for the DA 2-1 report server, an outside web server that can't be had here. It answers
' GET /DA21/DA21_report.asp?ID=n with a plain HTML page of row n of the DA21 database's DA21 table
' and that soldier's fields in cms (tblSIDPERS, and tblOrganization of the soldier's current UPC),
' and 404 for an unknown ID. The databases are the SQL Server stand-in's files in its server folder
' (DA21.db, cms.db). Plain http only (setting SSL off); host:port is the program's DA21Server setting.
'   mono DA21Server.exe <server folder> <host:port>
Module DA21Server

    Sub Main(ByVal sArgs() As String)
        Dim oListener As New HttpListener

        oListener.Prefixes.Add("http://" & sArgs(1) & "/")
        oListener.Start()
        Console.WriteLine("DA21Server: listening on http://" & sArgs(1) & "/")
        Do
            Dim oContext As HttpListenerContext = oListener.GetContext()
            Dim sPage As String = Nothing

            Try
                If oContext.Request.Url.AbsolutePath.Equals("/DA21/DA21_report.asp", StringComparison.OrdinalIgnoreCase) Then
                    sPage = Report(sArgs(0), oContext.Request.QueryString("ID"))
                End If
                oContext.Response.StatusCode = If(sPage Is Nothing, 404, 200)
            Catch ex As Exception
                oContext.Response.StatusCode = 500
                sPage = "<html><body>" & WebUtility.HtmlEncode(ex.Message) & "</body></html>"
            End Try
            If sPage Is Nothing Then sPage = "<html><body>The DA 2-1 was not found.</body></html>"
            Dim oBytes As Byte() = Text.Encoding.UTF8.GetBytes(sPage)
            oContext.Response.ContentType = "text/html; charset=utf-8"
            oContext.Response.OutputStream.Write(oBytes, 0, oBytes.Length)
            oContext.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' The page of DA 2-1 sID, or Nothing when the DA21 table has no such row.
    ''' </summary>
    Private Function Report(ByVal sServer As String, ByVal sID As String) As String
        Using oConnection As New SqliteConnection("Data Source=" & Path.Combine(sServer, "DA21.db"))
            oConnection.Open()
            Dim oDA21 As DataTable = Rows(oConnection, "SELECT D.DA21ID, D.Name, D.SSN, D.DateModified, S.Status FROM DA21 D LEFT JOIN DA21Statuses S ON S.StatusID = D.StatusID WHERE D.DA21ID = @p", sID)
            If oDA21.Rows.Count = 0 Then Return Nothing

            Rows(oConnection, "ATTACH DATABASE @p AS cms", Path.Combine(sServer, "cms.db"))
            Dim oSoldier As DataTable = Rows(oConnection, "SELECT * FROM cms.tblSIDPERS WHERE sidstrSSN_SM = @p", oDA21.Rows(0)("SSN"))
            Dim oUnit As DataTable = Rows(oConnection, "SELECT O.* FROM cms.tblOrganization O JOIN cms.tblSIDPERS S ON S.sidstrCURR_UPC = O.orgstrUPC WHERE S.sidstrSSN_SM = @p", oDA21.Rows(0)("SSN"))
            Return "<html><head><title>DA Form 2-1</title></head><body><h1>DA Form 2-1: Personnel Qualification Record</h1>" &
                Fields(oDA21) & "<h2>Soldier (SIDPERS)</h2>" & Fields(oSoldier) & "<h2>Unit</h2>" & Fields(oUnit) & "</body></html>"
        End Using
    End Function

    Private Function Rows(ByVal oConnection As SqliteConnection, ByVal sSQL As String, ByVal oValue As Object) As DataTable
        Dim oTable As New DataTable
        Dim oCommand As New SqliteCommand(sSQL, oConnection)

        oCommand.Parameters.AddWithValue("@p", oValue)
        Call New SqliteDataAdapter(oCommand).Fill(oTable)
        Return oTable
    End Function

    ''' <summary>
    ''' A table of the first row's fields that hold a value: name, value.
    ''' </summary>
    Private Function Fields(ByVal oTable As DataTable) As String
        Dim sHTML As String = "<table>"

        If oTable.Rows.Count > 0 Then
            For Each oColumn As DataColumn In oTable.Columns
                If Not IsDBNull(oTable.Rows(0)(oColumn)) Then sHTML &= "<tr><th>" & oColumn.ColumnName & "</th><td>" & WebUtility.HtmlEncode(oTable.Rows(0)(oColumn).ToString()) & "</td></tr>"
            Next
        End If
        Return sHTML & "</table>"
    End Function

End Module
