Imports BitMiracle.LibTiff.Classic

''' <summary>
''' Export printing: the jobs print to the PERMSIntegrator TIFF printer, which writes
''' the TIFF to the file PrintJobStarting named. Needs the printer set up (stubs/Printer/setup.sh).
''' </summary>
Public Class ExportPrintingTests

    ''' <summary>
    ''' Counts a TIFF's pages as its image directories, since a multi-page TIFF holds one directory
    ''' per page; the file is opened read-only and closed by the Using block.
    ''' </summary>
    Private Shared Function TiffPages(ByVal sFile As String) As Integer
        Using oTiff As Tiff = Tiff.Open(sFile, "r")
            Return oTiff.NumberOfDirectories()
        End Using
    End Function

    <Fact>
    Public Sub PrintToTIFF_PrintsTheRtfPagesToTheNamedTiff()
        ' A fresh random folder under the temp path keeps this run's RTF and TIFF apart from any
        ' other run's.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        System.IO.Directory.CreateDirectory(sDir)
        Dim sRtf As String = Path.Combine(sDir, "NGB_1.rtf")
        Dim sTif As String = Path.Combine(sDir, "NGB_1.tif")
        ' The \page control word splits the text into two pages, which is why the printed TIFF
        ' must hold two.
        File.WriteAllText(sRtf, "{\rtf1\ansi{\fonttbl{\f0 Courier New;}}\f0\fs20 NGB Form 23, DOE, JOHN\par Points 50\page Page two\par}")
        TestProgram.Use()

        ' PrintToTIFF must raise no form at all: Answering returns the forms that came up while
        ' the call ran, and that list has to be empty.
        Assert.Empty(TestProgram.Answering(Sub() Call New twRPAM().PrintToTIFF(sRtf, sTif, New twWord)))
        Assert.Equal(2, TiffPages(sTif))
    End Sub

    ''' <summary>
    ''' RPAM export from the screen with the AYE date as effective date: the report (found by its
    ''' run date) is printed into the batch, and Export History finds its row by SSN.
    ''' </summary>
    <Fact>
    Public Sub RPAMExportInAYEMode_PrintsTheReport_AndExportHistoryFindsItBySSN()
        Using oServer As New ScratchServer
            Dim sRCAS As String = "Provider=OraOLEDB.Oracle;Data Source=" & oServer.Server
            Dim sPERMS As String = Path.Combine(oServer.Folder, "PERMS")
            Dim oBatch As New Xml.XmlDocument

            System.IO.Directory.CreateDirectory(sPERMS)
            SetValue(enConfigKey.XML_IMPORT_DIRECTORY, sPERMS, True)
            SetValue(enConfigKey.ORACLE_SERVER, oServer.Server)
            ' With LAST_CLOSE_AYEDT as the effective date, the batch takes the report's 2011-02-28
            ' year-end date rather than its 2011-03-01 run date, giving the 20110228 asserted
            ' below.
            SetValue(enConfigKey.EFFECTIVEDATEFORRPAMNGB23, "LAST_CLOSE_AYEDT")
            ExecSQL(sRCAS, "INSERT INTO PER.PER_ORGANIZATION (UPC, UNIT_NAME, RPT_SEQ_CODE) VALUES ('W1AA01', 'HHC 1-111 IN', '0011')")
            ExecSQL(sRCAS, "INSERT INTO PER.PER_SOLDIER (SOLDIER_ID, SOLDIER_NAME, SSN_SM, GR_ABBR_CD, UPC) VALUES ('S1', 'DOE JOHN A', '123456789', 'SGT', 'W1AA01')")
            ExecSQL(sRCAS, "INSERT INTO PER.RPAM_SOLDIER_REPORT (SOLDIER_ID, REPORT_RUN_DT, LAST_CLOSE_AYEDT, REASON) VALUES ('S1', to_date('2011-03-01', 'YYYY-MM-DD'), to_date('2011-02-28', 'YYYY-MM-DD'), 'Annual')")
            ExecSQL(sRCAS, "INSERT INTO PER.RPAM_REPORT_CONTENT (SOLDIER_ID, REPORT_RUN_DT, ANNIVERSARY_YEAR_END_DT, CONTENT) VALUES ('S1', to_date('2011-03-01', 'YYYY-MM-DD'), to_date('2011-02-28', 'YYYY-MM-DD'), '{\rtf1\ansi NGB Form 23, DOE JOHN A\par}')")
            ' A log row for another soldier, ROE JANE, so the Export History search has to filter
            ' by SSN to return only DOE JOHN A.
            Call New twExportLog().ExportLog_Insert("PQR Officer", #6/1/2010#, "tester", Now, "ROE JANE", Nothing, Guid.Empty)
            Dim ofrmRPAM As New frmNewRPAM
            ofrmRPAM.Show()
            ofrmRPAM.cmdFind.PerformClick()
            ' Find fills the grid with the one seeded report, and its first row is selected so the
            ' print menu has a report to export.
            CType(ofrmRPAM.grdRPAMs, DataGridView).Rows(0).Selected = True

            ' The batch-name form is the only one allowed to come up while printing.
            Assert.Empty(TestProgram.Answering(Sub() ofrmRPAM.mnuPrint.PerformClick()).Where(Function(s) s <> "frmBatchName"))
            ofrmRPAM.Close()
            ' Single requires exactly one batch XML in the import folder.
            oBatch.Load(System.IO.Directory.GetFiles(sPERMS, "*.xml").Single())
            Assert.Equal("20110228", oBatch.SelectSingleNode("//IndexField[@Name='Effective Date']/@Value").Value)
            ' The stored RTF has no page break, so the TIFF named by the batch's page must hold
            ' one page.
            Assert.Equal(1, TiffPages(Path.Combine(sPERMS, oBatch.SelectSingleNode("//Document/Pages/Page/@ImportFileName").Value)))
            Dim ofrmExportLog As New frmExportLog
            ofrmExportLog.Show()
            ofrmExportLog.txtSoldierSSN.Text = "123456789"
            TestProgram.Click(ofrmExportLog, "Find")
            Assert.Equal({"DOE JOHN A"}, CType(ofrmExportLog.grdLogs.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(o) o("Soldier_Name").ToString))
            ofrmExportLog.Close()
        End Using
    End Sub

    <Fact>
    Public Sub WaitForPrintJobToComplete_FailsAfterItsLimitWhenNothingPrints()
        ' Names a target file that nothing will print, so the wait can end only by its limit.
        PrintJobStarting(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".tif"))
        Dim dStart As Date = Now

        Assert.ThrowsAny(Of Exception)(Sub() WaitForPrintJobToComplete())
        ' The failure must come no earlier than 60 seconds after the start, so the wait runs its
        ' full limit before giving up.
        Assert.True((Now - dStart).TotalSeconds >= 60)
    End Sub

End Class
