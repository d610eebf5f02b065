Imports System.Data

''' <summary>
''' The program's database and data files: the update scripts of the SQL folder, the export log, the error log and
''' the stored procedures reached through modData, and the RCAS and PQR queries of SQLCatalog.xml.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' One column of every row, as strings and in table order, so the assertions compare both
    ''' values and their order.
    ''' </summary>
    Private Shared Function Column(ByVal dtTable As DataTable, ByVal sColumn As String) As String()
        Return dtTable.Rows.Cast(Of DataRow).Select(Function(oRow) oRow(sColumn).ToString).ToArray()
    End Function

    <Fact>
    Public Sub UpdateScripts_TakeALevel2DatabaseToTheTopLevel_KeepingItsRows()
        ' The PERMSIntegrator database is created explicitly below through master, so the level-2
        ' scripts start from an empty catalog.
        Using oServer As New ScratchServer(False)
            Dim sSQLFolder As String = Path.Combine(TestProgram.Folder, "SQL")
            Dim sLevel2Folder As String = Path.Combine(oServer.Folder, "SQL2")
            Dim oUpdates As New Xml.XmlDocument

            ' The scripts as a program of level 2 shipped them.
            System.IO.Directory.CreateDirectory(sLevel2Folder)
            oUpdates.Load(Path.Combine(sSQLFolder, "DBUpdates.xml"))
            ' Every SQLScript entry with a DBLevel above 2 is removed from the copied catalogue;
            ' the .sql files are copied whole, so the catalogue alone limits the run to level 2.
            For Each oScript As Xml.XmlNode In oUpdates.SelectNodes("//SQLScript")
                If CInt(oScript.Attributes("DBLevel").Value) > 2 Then oScript.ParentNode.RemoveChild(oScript)
            Next
            oUpdates.Save(Path.Combine(sLevel2Folder, "DBUpdates.xml"))
            For Each sScript As String In System.IO.Directory.GetFiles(sSQLFolder, "*.sql")
                File.Copy(sScript, Path.Combine(sLevel2Folder, Path.GetFileName(sScript)))
            Next
            ' The catalog name is rewritten to master because PERMSIntegrator does not exist yet
            ' and cannot be connected to.
            ExecSQL(sCN().Replace("initial catalog=PERMSIntegrator", "initial catalog=master"), "CREATE DATABASE [PERMSIntegrator]")

            Dim oConnection = CNN(sCN())
            Dim oInstaller As New twSQLInstaller(sLevel2Folder, "DBUpdates.xml", oConnection)
            ' The first run from the trimmed catalogue must stop at level 2.
            Assert.True(oInstaller.RunScripts())
            Assert.Equal(2, oInstaller.CurrentDBLevel())
            oConnection.Close()
            ' One export log row and one queue row with no DocumentPath are written at level 2;
            ' both must survive the upgrade to level 3.
            Call New twExportLog().ExportLog_Insert("NGB 23", #3/1/2011#, "tester", #3/2/2011#, "DOE JOHN", Nothing, Guid.Empty)
            ExecSQL(sCN(), "INSERT INTO Document_Queue (DocumentQueueID, Name, SSN, PERMSDocType, EffectiveDate) VALUES ('" & Guid.NewGuid.ToString & "', 'DOE JOHN', '123456789', 'Orders', '2011-03-01')")

            oConnection = CNN(sCN())
            ' The second installer reads the full catalogue: RequiresUpdate is true before
            ' RunScripts and false after it, once level 3 is reached.
            oInstaller = New twSQLInstaller(sSQLFolder, "DBUpdates.xml", oConnection)
            Assert.True(oInstaller.RequiresUpdate())
            Assert.True(oInstaller.RunScripts())
            Assert.Equal(3, oInstaller.CurrentDBLevel())
            Assert.False(oInstaller.RequiresUpdate())
            oConnection.Close()
            Assert.Equal({"DOE JOHN"}, oServer.Values("PERMSIntegrator", "SELECT Soldier_Name FROM export_log"))
            ' IFNULL shows a null DocumentPath as "-", so "DOE JOHN -" means the queue row kept
            ' its name and has no path.
            Assert.Equal({"DOE JOHN -"}, oServer.Values("PERMSIntegrator", "SELECT Name || ' ' || IFNULL(DocumentPath, '-') FROM Document_Queue"))
        End Using
    End Sub

    <Fact>
    Public Sub ExportLogWrittenThroughsCN_IsReadBackByTheExportHistory_WithItsFiles()
        Using oServer As New ScratchServer
            Dim oExportLog As New twExportLog
            Dim oSearch As New twExportLogSearch
            ' A four-byte file is written so the export log has content to store from the image
            ' path.
            Dim sTiff As String = Path.Combine(oServer.Folder, "NGB_1.tif")

            File.WriteAllBytes(sTiff, {73, 73, 42, 0})
            ' The first insert passes every optional argument (temp-file bytes, export number,
            ' image path, file name, batch XML name and index XML), while the second leaves them
            ' all out.
            oExportLog.ExportLog_Insert("NGB 23", #3/1/2011#, "tester", #3/2/2011 2:05:00 PM#, "O'NEIL JOHN", {1, 2, 3}, Guid.NewGuid, "045012", sTiff, "NGB_1.tif", "PI RPAM - 1.xml", "<Document />")
            oExportLog.ExportLog_Insert("PQR Officer", #6/1/2010#, "tester", #3/3/2011 9:00:00 AM#, "ROE JANE", Nothing, Guid.NewGuid)

            ' The unfiltered select lists the 3/3/2011 export before the 3/2/2011 one, that is,
            ' the later export date comes first.
            Assert.Equal({"ROE JANE", "O'NEIL JOHN"}, Column(oExportLog.ExportLog_Select(), "Soldier_Name"))
            ' A lower-case name with an apostrophe still gives exactly one row, so the search
            ' ignores case and the quote does not break the where clause.
            oSearch.AddName("o'neil")
            Dim oRow As DataRow = oExportLog.ExportLog_Select(oSearch.WhereClause).Rows.Cast(Of DataRow).Single()
            Assert.Equal("NGB 23", oRow("Doc_Type"))
            Assert.Equal(#3/1/2011#, oRow("Effective_Date"))
            ' The 2:05 PM export timestamp comes back split into the text "03/02/2011" and the
            ' 24-hour "14:05:00".
            Assert.Equal("03/02/2011", oRow("Export_Date"))
            Assert.Equal("14:05:00", oRow("ExportTime"))
            Assert.Equal("PI RPAM - 1.xml", oRow("XMLBatchFileName"))

            ' Files are fetched by the log row's ID: ImgTiff holds the bytes read from the image
            ' path, and TempFile and XMLIndexData hold the values passed in.
            Dim oFiles As DataRow = oExportLog.Get_ImagePath("ID = " & oRow("ID")).Rows(0)
            Assert.Equal(New Byte() {73, 73, 42, 0}, oFiles("ImgTiff"))
            Assert.Equal(New Byte() {1, 2, 3}, oFiles("TempFile"))
            Assert.Equal("<Document />", oFiles("XMLIndexData"))

            ' A document with no effective date (the Date default) is logged with none.
            oExportLog.ExportLog_Insert("NGB 23", Nothing, "tester", #3/4/2011#, "DOE JOHN", Nothing, Guid.NewGuid)
            Assert.Equal({""}, Column(oExportLog.ExportLog_Select("Soldier_Name = 'DOE JOHN'"), "Effective_Date"))

            ' On a failing query, DataSQL sets the exception's Source to "*modData.DataSQL " plus
            ' the SQL text; the leading "*" is what the catch blocks test, so callers keep this
            ' innermost source when rethrowing.
            Dim oError As Exception = Assert.ThrowsAny(Of Exception)(Function() DataSQL(sCN(), "SELECT Missing FROM export_log"))
            Assert.Equal("*modData.DataSQL SELECT Missing FROM export_log", oError.Source)
        End Using
    End Sub

    <Fact>
    Public Sub ErrorLogKeepsAnExceptionNeverThrown_AsTheImportLogsAWrongFolder()
        Using oServer As New ScratchServer
            ' The exception is logged without being thrown, and GetErrorLog with an empty filter
            ' returns its message.
            twLog.NewErrorLog(New Exception("Invalid destination folder 'Z:\PERMS'."))

            Assert.Equal({"Invalid destination folder 'Z:\PERMS'."}, Column(New twLog().GetErrorLog(""), "Message"))
        End Using
    End Sub

    <Fact>
    Public Sub StoredProcedures_AddAndListDocumentTypes_DeleteTheQueuedDocument_AndListActiveSoldiers()
        Using oServer As New ScratchServer
            Dim gDoe As Guid = Guid.NewGuid
            ' The MelnoDorServices database is reached by the same catalog-name swap.
            Dim sMelnoDor As String = sCN().Replace("PERMSIntegrator", "MelnoDorServices")

            Insert_PERMS_Doc_Type(sCN(), "Orders")
            Insert_PERMS_Doc_Type(sCN(), "Awards")
            ' The procedure returns the types sorted by name, so "Awards" comes before "Orders"
            ' although it was inserted second.
            Assert.Equal({"Awards", "Orders"}, Column(DataSQL(sCN(), "usp_PERMS_DocumentTypes_SEL", CommandType.StoredProcedure).Tables(0), "DocType"))

            ExecSQL(sCN(), "INSERT INTO Document_Queue (DocumentQueueID, Name, SSN, PERMSDocType, EffectiveDate) VALUES ('" & gDoe.ToString & "', 'DOE JOHN', '123456789', 'Orders', '2011-03-01')")
            ExecSQL(sCN(), "INSERT INTO Document_Queue (DocumentQueueID, Name, SSN, PERMSDocType, EffectiveDate) VALUES ('" & Guid.NewGuid.ToString & "', 'ROE JANE', '987654321', 'Awards', '2011-03-02')")
            ' Only the row whose DocumentQueueID equals the given GUID is deleted.
            Delete_Document_Queue(sCN(), gDoe)
            Assert.Equal({"ROE JANE"}, oServer.Values("PERMSIntegrator", "SELECT Name FROM Document_Queue"))

            ' IsActive values NULL, 1 and 0: usp_GetSoldiers lists the NULL and 1 soldiers,
            ' ordered by name, and leaves out the one with 0.
            ExecSQL(sMelnoDor, "INSERT INTO Personnel (PersonnelID, SSN, Name, IsActive) VALUES (NEWID(), '987654321', 'ROE JANE', NULL)")
            ExecSQL(sMelnoDor, "INSERT INTO Personnel (PersonnelID, SSN, Name, IsActive) VALUES (NEWID(), '123456789', 'DOE JOHN', 1)")
            ExecSQL(sMelnoDor, "INSERT INTO Personnel (PersonnelID, SSN, Name, IsActive) VALUES (NEWID(), '111223333', 'POE JIM', 0)")
            Dim dtSoldiers As DataTable = DataSQL(sCN(), "usp_GetSoldiers", CommandType.StoredProcedure).Tables(0)
            Assert.Equal({"DOE JOHN", "ROE JANE"}, Column(dtSoldiers, "SOLDIER"))
            Assert.Equal({"123456789", "987654321"}, Column(dtSoldiers, "SSN"))
        End Using
    End Sub

    ''' <summary>
    ''' RPAM Find (SelectRPAMDtReportRunDt and SelectReportContent) on RCAS, directly and through the
    ''' linked server RCASDBOR, the folder beside the server's. A date range of the report's own day lists it.
    ''' </summary>
    <Fact>
    Public Sub RPAMFind_ListsTheAnnualReportsTheFiltersMatch_WithTheirLastExport_DirectOrLinked()
        Using oServer As New ScratchServer
            ' RCAS is reached through the Oracle OLE DB provider, with the scratch server as its
            ' data source.
            Dim sRCAS As String = "Provider=OraOLEDB.Oracle;Data Source=" & oServer.Server

            ExecSQL(sRCAS, "INSERT INTO PER.PER_ORGANIZATION (UPC, UNIT_NAME, RPT_SEQ_CODE) VALUES ('W1AA01', 'HHC 1-111 IN', '0011')")
            ExecSQL(sRCAS, "INSERT INTO PER.PER_ORGANIZATION (UPC, UNIT_NAME, RPT_SEQ_CODE) VALUES ('W1AA02', 'CO A 1-111 IN', '0012')")
            ExecSQL(sRCAS, "INSERT INTO PER.PER_SOLDIER (SOLDIER_ID, SOLDIER_NAME, SSN_SM, GR_ABBR_CD, UPC) VALUES ('S1', 'DOE JOHN A', '123456789', 'SGT', 'W1AA01')")
            ExecSQL(sRCAS, "INSERT INTO PER.PER_SOLDIER (SOLDIER_ID, SOLDIER_NAME, SSN_SM, GR_ABBR_CD, UPC) VALUES ('S2', 'DOE JANE', '987654321', 'SPC', 'W1AA02')")
            ' S1 has reports run on 3/1/2011 and 3/1/2010, and S2 one run on 3/5/2011 in another
            ' UPC; with name "doe", range 3/1 to 3/1/2011 and UPC W1AA01 without subordinates,
            ' only S1's 2011 report passes.
            ExecSQL(sRCAS, "INSERT INTO PER.RPAM_SOLDIER_REPORT (SOLDIER_ID, REPORT_RUN_DT, LAST_CLOSE_AYEDT, REASON) VALUES ('S1', to_date('2011-03-01', 'YYYY-MM-DD'), to_date('2011-02-28', 'YYYY-MM-DD'), 'Annual')")
            ExecSQL(sRCAS, "INSERT INTO PER.RPAM_SOLDIER_REPORT (SOLDIER_ID, REPORT_RUN_DT, LAST_CLOSE_AYEDT, REASON) VALUES ('S1', to_date('2010-03-01', 'YYYY-MM-DD'), to_date('2010-02-28', 'YYYY-MM-DD'), 'Annual')")
            ExecSQL(sRCAS, "INSERT INTO PER.RPAM_SOLDIER_REPORT (SOLDIER_ID, REPORT_RUN_DT, LAST_CLOSE_AYEDT, REASON) VALUES ('S2', to_date('2011-03-05', 'YYYY-MM-DD'), to_date('2011-02-28', 'YYYY-MM-DD'), 'Annual')")
            ExecSQL(sRCAS, "INSERT INTO PER.RPAM_REPORT_CONTENT (SOLDIER_ID, REPORT_RUN_DT, ANNIVERSARY_YEAR_END_DT, CONTENT) VALUES ('S1', to_date('2011-03-01', 'YYYY-MM-DD'), to_date('2011-02-28', 'YYYY-MM-DD'), '{\rtf1 DOE JOHN A}')")
            ' PER.db is copied into an RCASDBOR folder beside the server's, so the linked-server
            ' route finds the same rows.
            System.IO.Directory.CreateDirectory(Path.Combine(oServer.Folder, "RCASDBOR"))
            File.Copy(Path.Combine(oServer.Server, "PER.db"), Path.Combine(oServer.Folder, "RCASDBOR", "PER.db"))
            ' An export log entry under the same soldier name supplies the ExportDate and
            ' ExportTime of the listed report.
            Call New twExportLog().ExportLog_Insert("NGB 23", #3/1/2011#, "tester", #3/2/2011 2:05:00 PM#, "DOE JOHN A", Nothing, Guid.Empty)
            SetValue(enConfigKey.ORACLE_SERVER, oServer.Server)
            ' With REPORT_RUN_DT chosen, the listed effective date is the run date 3/1/2011, as
            ' asserted below.
            SetValue(enConfigKey.EFFECTIVEDATEFORRPAMNGB23, "REPORT_RUN_DT")

            ' The same search runs once per connection type, and both runs must return the
            ' identical single row.
            For Each sConnectionType As String In {"DirectToRCAS", "LinkedServer"}
                SetValue(enConfigKey.ORACLECNNTYPE, sConnectionType)
                Dim ofrmRPAM As New frmNewRPAM
                ofrmRPAM.Show()
                ofrmRPAM.txtSoldierName.Text = "doe"
                ofrmRPAM.dtStartRange.Value = #3/1/2011#
                ofrmRPAM.dtStartRange.Checked = True
                ofrmRPAM.dtEndRange.Value = #3/1/2011#
                ofrmRPAM.dtEndRange.Checked = True
                ofrmRPAM.txtUPC.Text = "W1AA01"
                ofrmRPAM.ckboxIncludeSubordinates.Checked = False

                Assert.Empty(TestProgram.Answering(Sub() ofrmRPAM.cmdFind.PerformClick()))
                Dim oRow As DataRow = CType(ofrmRPAM.grdRPAMs.DataSource, DataTable).Rows.Cast(Of DataRow).Single()
                ' ExportDate comes back here as "2011-03-02", not in the export log's own
                ' "03/02/2011" format.
                Assert.Equal({"123456789", "W1AA01", "DOE JOHN A", "HHC 1-111 IN", "Annual", "2011-03-02", "14:05:00"},
                             {"SSN", "UPC", "Soldier", "Organization", "Reason", "ExportDate", "ExportTime"}.Select(Function(s) oRow(s).ToString))
                Assert.Equal(#3/1/2011#, CDate(oRow("EffectiveDate")))
                ' The RTF content is looked up by the listed row's effective date, SOLDIEROID and
                ' LAST_CLOSE_AYEDT.
                Assert.Equal("{\rtf1 DOE JOHN A}", New twRPAM().Get_Report_Content(CDate(oRow("EffectiveDate")), oRow("SOLDIEROID").ToString, CDate(oRow("LAST_CLOSE_AYEDT"))))
                ofrmRPAM.Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub RPAMFind_ListsASoldierWhoseNameHoldsAQuote_WithHisLastExport()
        Using oServer As New ScratchServer
            Dim sRCAS As String = "Provider=OraOLEDB.Oracle;Data Source=" & oServer.Server

            ExecSQL(sRCAS, "INSERT INTO PER.PER_ORGANIZATION (UPC, UNIT_NAME, RPT_SEQ_CODE) VALUES ('W1AA01', 'HHC 1-111 IN', '0011')")
            ' The doubled quote in the SQL literal stores the name with one apostrophe, which the
            ' export-log match must then handle.
            ExecSQL(sRCAS, "INSERT INTO PER.PER_SOLDIER (SOLDIER_ID, SOLDIER_NAME, SSN_SM, GR_ABBR_CD, UPC) VALUES ('S1', 'O''NEIL PAT', '123456789', 'SGT', 'W1AA01')")
            ExecSQL(sRCAS, "INSERT INTO PER.RPAM_SOLDIER_REPORT (SOLDIER_ID, REPORT_RUN_DT, LAST_CLOSE_AYEDT, REASON) VALUES ('S1', to_date('2011-03-01', 'YYYY-MM-DD'), to_date('2011-02-28', 'YYYY-MM-DD'), 'Annual')")
            Call New twExportLog().ExportLog_Insert("NGB 23", #3/1/2011#, "tester", #3/2/2011 2:05:00 PM#, "O'NEIL PAT", Nothing, Guid.Empty)
            SetValue(enConfigKey.ORACLE_SERVER, oServer.Server)
            SetValue(enConfigKey.EFFECTIVEDATEFORRPAMNGB23, "REPORT_RUN_DT")

            ' GetFiles is called without the form; its one row must carry the export date logged
            ' under the quoted name.
            Dim oRow As DataRow = New twRPAM().GetFiles().Rows.Cast(Of DataRow).Single()
            Assert.Equal({"O'NEIL PAT", "2011-03-02"}, {oRow("Soldier").ToString, oRow("ExportDate").ToString})
        End Using
    End Sub

    ''' <summary>
    ''' PQR's SSN list (SelectPQROfficer, SelectPQREnlisted after DECLARE @SSN): the columns it takes
    ''' by position.
    ''' </summary>
    <Fact>
    Public Sub PQRSSNList_ShowsEachListedSoldiersNameRankUnitEffectiveDateAndLastExport()
        Using oServer As New ScratchServer
            ' The cms and MelnoDorServices databases are reached by swapping the catalog name.
            Dim sCMS As String = sCN().Replace("PERMSIntegrator", "cms")
            Dim sMelnoDor As String = sCN().Replace("PERMSIntegrator", "MelnoDorServices")
            Dim oCMS As New twCMS

            ExecSQL(sCMS, "INSERT INTO tblOrganization (orgstrUPC, orgstrUname, orgstrSequence) VALUES ('W1AA01', 'HHC 1-111 IN', '001')")
            ExecSQL(sCMS, "INSERT INTO tblSIDPERS (sidstrSSN_SM, sidstrNAME_IND, sidstrMPC, sidstrGR_ABBR_CODE, sidstrCURR_UPC, siddatEFF_DATE_GR) VALUES ('123456789', 'DOE JOHN A', 'O', 'CPT', 'W1AA01', '2010-06-01')")
            ExecSQL(sCMS, "INSERT INTO tblSIDPERS (sidstrSSN_SM, sidstrNAME_IND, sidstrMPC, sidstrGR_ABBR_CODE, sidstrCURR_UPC, siddatEFF_DATE_GR) VALUES ('987654321', 'ROE JANE', 'E', 'SGT', 'W1AA01', '2009-01-15')")
            ExecSQL(sMelnoDor, "INSERT INTO Personnel (PersonnelID, SSN, Name) VALUES (NEWID(), '123456789', 'DOE JOHN A')")
            ExecSQL(sMelnoDor, "INSERT INTO Personnel (PersonnelID, SSN, Name) VALUES (NEWID(), '987654321', 'ROE JANE')")
            ' Only the officer has an export log entry, so the enlisted row's last two columns
            ' come back empty.
            Call New twExportLog().ExportLog_Insert("PQR Officer", #6/1/2010#, "tester", #3/2/2011 2:05:00 PM#, "DOE JOHN A", Nothing, Guid.Empty)

            ' Of the two SSNs passed, only the first is known, and NumElements reads 1.
            Dim dtOfficers As DataTable = oCMS.GetPQROfficersBySSNList({"123456789", "555667777"}, "PQR Officer")
            Assert.Equal(1, oCMS.NumElements)
            ' Columns are compared by position: SSN, name, rank, UPC, unit name, grade effective
            ' date, export date as "2011/03/02" and time "14:05:00".
            Assert.Equal({"123456789", "DOE JOHN A", "CPT", "W1AA01", "HHC 1-111 IN", #6/1/2010#.ToString, "2011/03/02", "14:05:00"},
                         dtOfficers.Rows(0).ItemArray.Select(Function(o) o.ToString))
            Dim dtEnlisted As DataTable = oCMS.GetPQREnlistedBySSNList({"987654321"})
            Assert.Equal({"987654321", "ROE JANE", "SGT", "W1AA01", "HHC 1-111 IN", #1/15/2009#.ToString, "", ""},
                         dtEnlisted.Rows(0).ItemArray.Select(Function(o) o.ToString))
        End Using
    End Sub

End Class
