''' <summary>
''' The export to PERMS that the export screens share: the batch, the AFCOS folder scan and the
''' PQR reports.
''' </summary>
Public Class ExportTests

    <Fact>
    Public Sub CompleteBatchMovesTheBatchToPERMS_LogsItAndEmptiesTheWorkingFolder()
        Using oServer As New ScratchServer
            Dim sWorking As String = Path.Combine(oServer.Folder, "Working")
            Dim sPERMS As String = Path.Combine(oServer.Folder, "PERMS")
            Dim oPERMSInterface As New PERMSInterface
            Dim oBatch As New Xml.XmlDocument

            System.IO.Directory.CreateDirectory(sWorking)
            System.IO.Directory.CreateDirectory(sPERMS)
            ' Four bytes written as the page file; the test follows this file by name from the
            ' working folder to PERMS.
            File.WriteAllBytes(Path.Combine(sWorking, "NGB_1.tif"), {73, 73, 42, 0})
            ' Starts batch PI RPAM - 1, which reads from the working folder and writes to PERMS;
            ' the batch name also becomes the XML file name.
            oPERMSInterface.StartNewExport("PI RPAM - 1", sWorking, sPERMS, "tester", "TX")
            oPERMSInterface.AddDocument("NGB 23", "DOE JOHN", "123456789", "03/01/2011", "NGB_1.tif")
            ' Adding the document doesn't yet record it as exported; the exported check turns true
            ' only after CompleteBatch.
            Assert.False(DocumentHasBeenExported("NGB 23", "DOE JOHN", #3/1/2011#.ToString, ""))

            oPERMSInterface.CompleteBatch()

            ' The names are sorted before comparing because GetFiles returns them in no set order;
            ' PERMS must hold the page and the batch XML and nothing else.
            Assert.Equal({"NGB_1.tif", "PI RPAM - 1.xml"}, System.IO.Directory.GetFiles(sPERMS).Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s))
            Assert.Empty(System.IO.Directory.GetFiles(sWorking))
            oBatch.Load(Path.Combine(sPERMS, "PI RPAM - 1.xml"))
            Assert.Equal("NGB_1.tif", oBatch.SelectSingleNode("//Document/Pages/Page/@ImportFileName").Value)
            Assert.Equal("DOE JOHN", oBatch.SelectSingleNode("//IndexField[@Name='Soldier Name']/@Value").Value)
            ' The batch is logged in the Batches table under its XML file name.
            Assert.Equal({"PI RPAM - 1.xml"}, oServer.Values("PERMSIntegrator", "SELECT XMLBatchFileName FROM Batches"))
            Assert.True(DocumentHasBeenExported("NGB 23", "DOE JOHN", #3/1/2011#.ToString, ""))
            ' A different date doesn't match, so the exported check compares the date as well as
            ' the document and the name.
            Assert.False(DocumentHasBeenExported("NGB 23", "DOE JOHN", #3/2/2011#.ToString, ""))
        End Using
    End Sub

    <Fact>
    Public Sub AFCOSFolderScanReadsEachOrdersIndexData_AndSkipsImportedFiles()
        Using oServer As New ScratchServer
            Dim sOrders As String = Path.Combine(oServer.Folder, "Orders")

            System.IO.Directory.CreateDirectory(sOrders)
            ' HTML text saved under a .doc name; its heading gives order number 045-012 and its
            ' second line gives name, SSN, rank and unit.
            File.WriteAllText(Path.Combine(sOrders, "order1.doc"), "<html><body>" & vbCrLf & "<p>ORDERS 045-012    14 February 2011</p>" & vbCrLf &
                              "<p>DOE JOHN A   123-45-6789   SGT   HHC 1-111 IN</p>" & vbCrLf & "<p>You are RELEASED FROM active duty. EFFECTIVE DATE: 01 Mar 2011.</p>" & vbCrLf & "</body></html>")
            File.WriteAllText(Path.Combine(sOrders, "order2.doc"), "<html><body>" & vbCrLf & "<p>ORDERS 046-001    15 February 2011</p>" & vbCrLf &
                              "<p>ROE JANE   987-65-4321   CPT   HHC 1-111 IN</p>" & vbCrLf & "<p>You are ordered to annual training.</p>" & vbCrLf & "</body></html>")
            ' One order type: text containing RELEASED FROM is Release Orders, and the effective
            ' date is read after EFFECTIVE DATE: for at most 11 characters, exactly the length of
            ' 01 Mar 2011, which gives 20110301.
            ExecSQL(sCN(), "INSERT INTO AFCOSType (DocName, DocType, SearchText, SubSearchText, EffectiveDateSearchText, EffectiveDateMaxLength) VALUES ('Release', 'Release Orders', 'RELEASED FROM', '', 'EFFECTIVE DATE:', 11)")

            ' With False, the scan lists every matching file, imported or not.
            Dim oFiles As Xml.XmlNodeList = New twMOB().GetDirFilesAFCOS(sOrders, "*.doc", False).SelectNodes("/Directory/File")

            Assert.Equal(2, oFiles.Count)
            Dim oRelease As Xml.XmlNode = oFiles.Cast(Of Xml.XmlNode).Single(Function(o) o("ORIFileName").InnerText = "order1.doc")
            ' Each File node's children are checked in order: full path, file name, SSN, name,
            ' rank, order number, document type and effective date.
            Assert.Equal({Path.Combine(sOrders, "order1.doc"), "order1.doc", "123-45-6789", "DOE JOHN A", "SGT", "045-012", "Release Orders", "20110301"},
                         oRelease.ChildNodes.Cast(Of Xml.XmlNode).Select(Function(o) o.InnerText))
            Dim oTraining As Xml.XmlNode = oFiles.Cast(Of Xml.XmlNode).Single(Function(o) o("ORIFileName").InnerText = "order2.doc")
            ' order2 matches no order type, so its type stays empty and its effective date falls
            ' back to the order's own date, 15 February 2011.
            Assert.Equal("", oTraining("DocType").InnerText)
            Assert.Equal("20110215", oTraining("EffectiveDate").InnerText)

            ' Marks order1 as imported, with the order number stored without its dash; the scan
            ' with True must then leave that file out.
            ExecSQL(sCN(), "INSERT INTO AFCOSOrders (Order_No, FileName) VALUES ('045012', 'order1.doc')")
            oFiles = New twMOB().GetDirFilesAFCOS(sOrders, "*.doc", True).SelectNodes("/Directory/File")
            Assert.Equal({"order2.doc"}, oFiles.Cast(Of Xml.XmlNode).Select(Function(o) o("ORIFileName").InnerText))
        End Using
    End Sub

    ''' <summary>
    ''' Officer DOE JOHN A (SSN 123456789) in the SIDPERS records of cms.
    ''' </summary>
    Private Shared Sub AddOfficer()
        ' The cms database sits on the same server, so its connection string is the program's own
        ' with the database name swapped.
        Dim sCMS As String = sCN().Replace("PERMSIntegrator", "cms")

        ExecSQL(sCMS, "INSERT INTO tblOrganization (orgstrUPC, orgstrUname, orgstrSequence) VALUES ('W1AA01', 'HHC 1-111 IN', '001')")
        ' The row's MPC is O and its grade date 2010-06-01 becomes the effective date 20100601 in
        ' the PQR batch.
        ExecSQL(sCMS, "INSERT INTO tblSIDPERS (sidstrSSN_SM, sidstrNAME_IND, sidstrMPC, sidstrGR_ABBR_CODE, sidstrCURR_UPC, siddatEFF_DATE_GR) VALUES ('123456789', 'DOE JOHN A', 'O', 'CPT', 'W1AA01', '2010-06-01')")
    End Sub

    <Fact>
    Public Sub PQRReportShowsTheSoldiersPagesInTheViewer()
        Using oServer As New ScratchServer
            AddOfficer()
            ' The report is bound to the officer data fetched by SSN.
            Dim oReport As New rptCMSPQROfficer With {.DataSource = New twCMS().GetPQROfficer("123456789"), .DataMember = "sidstrSSN"}
            Dim ofrmReportViewer As New frmReportViewer With {.Report = oReport, .ExportButton = True, .ID = "123456789"}

            ofrmReportViewer.Show()
            ' The viewer must show at least one page, open on the first one, with the export
            ' button visible because ExportButton is set.
            Assert.True(ofrmReportViewer.oViewer.Document.Pages.Count >= 1)
            Assert.Equal(1, ofrmReportViewer.oViewer.CurrentPage)
            Assert.True(ofrmReportViewer.btnExport.Visible)
            ofrmReportViewer.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PQRExportPrintsTheSoldiersReportToATiffOfTheBatch()
        Using oServer As New ScratchServer
            Dim sPERMS As String = Path.Combine(oServer.Folder, "PERMS")
            Dim oPERMSInterface As New PERMSInterface
            Dim oBatch As New Xml.XmlDocument

            System.IO.Directory.CreateDirectory(sPERMS)
            AddOfficer()
            ' The working folder is the program's export temp folder under My Documents.
            oPERMSInterface.StartNewExport("PI PQR - 1", twGlobal.MyDocumentsExportTempFolder(), sPERMS, "tester", "TX")

            ' ExportReport prints the PQR Officer report for the SSN into the open batch, and
            ' CompleteBatch then writes the batch XML to PERMS.
            frmPQR.ExportReport(oPERMSInterface, frmReportViewer.ReportTypeEnum.PQROfficer, "123456789")
            oPERMSInterface.CompleteBatch()

            oBatch.Load(Path.Combine(sPERMS, "PI PQR - 1.xml"))
            Dim sTiff As String = oBatch.SelectSingleNode("//Document/Pages/Page/@ImportFileName").Value
            Assert.Equal("PQR Officer", oBatch.SelectSingleNode("//IndexField[@Name='Document Name']/@Value").Value)
            Assert.Equal("DOE JOHN A", oBatch.SelectSingleNode("//IndexField[@Name='Soldier Name']/@Value").Value)
            Assert.Equal("20100601", oBatch.SelectSingleNode("//IndexField[@Name='Effective Date']/@Value").Value)
            Using oTiff As BitMiracle.LibTiff.Classic.Tiff = BitMiracle.LibTiff.Classic.Tiff.Open(Path.Combine(sPERMS, sTiff), "r")
                ' A printed page exists when the TIFF has at least one directory.
                Assert.True(oTiff.NumberOfDirectories() >= 1)
            End Using
        End Using
    End Sub

End Class
