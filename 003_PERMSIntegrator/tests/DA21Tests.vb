''' <summary>
''' Documents > DA 2-1: the search screen, and a DA 2-1's report in the browser from the DA 2-1
''' report server (its stand-in, started on a free port).
''' </summary>
Public Class DA21Tests

    ''' <summary>
    ''' DA 2-1 1: DOE JOHN A (123456789, unit W1AA01, modified 03/01/2011, RYE 0315, Final); DA 2-1 2:
    ''' ROE JANE (987654321, unit W1BB02, modified 04/15/2011, RYE 0920, Draft).
    ''' </summary>
    Private Shared Sub AddDA21s()
        ' The DA21 and cms databases are reached by swapping the catalog name in the program's own
        ' connection string, so they share its server.
        Dim sDA21 As String = sCN().Replace("PERMSIntegrator", "DA21")
        Dim sCMS As String = sCN().Replace("PERMSIntegrator", "cms")

        ExecSQL(sDA21, "INSERT INTO DA21Statuses (StatusID, Status) VALUES (1, 'Draft')")
        ExecSQL(sDA21, "INSERT INTO DA21Statuses (StatusID, Status) VALUES (2, 'Final')")
        ' The tests expect these two rows to get DA21ID 1 and 2 in this order: ID 1 is Final
        ' (status 2) and ID 2 is Draft (status 1).
        ExecSQL(sDA21, "INSERT INTO DA21 (SSN, Name, DateModified, StatusID) VALUES ('123456789', 'DOE JOHN A', '03/01/2011', 2)")
        ExecSQL(sDA21, "INSERT INTO DA21 (SSN, Name, DateModified, StatusID) VALUES ('987654321', 'ROE JANE', '04/15/2011', 1)")
        ExecSQL(sCMS, "INSERT INTO tblOrganization (orgstrUPC, orgstrUname) VALUES ('W1AA01', 'HHC 1-111 IN')")
        ExecSQL(sCMS, "INSERT INTO tblOrganization (orgstrUPC, orgstrUname) VALUES ('W1BB02', 'A CO 2-222 AR')")
        ' RYE dates are month-day strings, 0315 and 0920, which the month-day range case below
        ' relies on.
        ExecSQL(sCMS, "INSERT INTO tblSIDPERS (sidstrSSN_SM, sidstrNAME_IND, sidstrGR_ABBR_CODE, sidstrCURR_UPC, sidstrRYE_DATE) VALUES ('123456789', 'DOE JOHN A', 'CPT', 'W1AA01', '0315')")
        ExecSQL(sCMS, "INSERT INTO tblSIDPERS (sidstrSSN_SM, sidstrNAME_IND, sidstrGR_ABBR_CODE, sidstrCURR_UPC, sidstrRYE_DATE) VALUES ('987654321', 'ROE JANE', 'SGT', 'W1BB02', '0920')")
    End Sub

    ''' <summary>
    ''' The DA21ID column of the table bound to the grid is read in row order, so assertions check
    ''' order as well as content.
    ''' </summary>
    Private Shared Function ListedIDs(ByVal ofrmDA21 As frmDA21) As IEnumerable(Of String)
        Return CType(ofrmDA21.grdDA21.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(oRow) oRow("DA21ID").ToString())
    End Function

    <Fact>
    Public Sub FindByEachCriterion_AndAnSSNList_ListTheRightDA21s()
        Using oServer As New ScratchServer
            AddDA21s()
            Dim ofrmDA21 As New frmDA21
            Assert.Empty(TestProgram.Answering(Sub() ofrmDA21.Show()))

            ' Each case sets one criterion on a cleared form and names the IDs Find must list; the
            ' SSN is typed with dashes but matches the stored nine digits, and status index 1
            ' lists only the Draft one while index 0 lists both.
            For Each oCase In {New With {.Criterion = New Action(Sub() ofrmDA21.txtSoldierName.Text = "ROE"), .IDs = {"2"}},
                               New With {.Criterion = New Action(Sub() ofrmDA21.txtSoldierSSN.Text = "123-45-6789"), .IDs = {"1"}},
                               New With {.Criterion = New Action(Sub() ofrmDA21.txtUPC.Text = "W1BB02"), .IDs = {"2"}},
                               New With {.Criterion = New Action(Sub()
                                                                     ' The range 02/15 to 03/15/2011 holds 03/01/2011 but
                                                                     ' not 04/15/2011, so only ID 1 is listed.
                                                                     ofrmDA21.txtModifiedStart.Text = "02/15/2011"
                                                                     ofrmDA21.txtModifiedEnd.Text = "03/15/2011"
                                                                 End Sub), .IDs = {"1"}},
                               New With {.Criterion = New Action(Sub()
                                                                     ' Month-day bounds 09/01 to 09/30 take in RYE 0920
                                                                     ' and leave out 0315.
                                                                     ofrmDA21.txtStartDate.Text = "09/01"
                                                                     ofrmDA21.txtEndDate.Text = "09/30"
                                                                 End Sub), .IDs = {"2"}},
                               New With {.Criterion = New Action(Sub() ofrmDA21.cboStatus.SelectedIndex = 1), .IDs = {"2"}},
                               New With {.Criterion = New Action(Sub() ofrmDA21.cboStatus.SelectedIndex = 0), .IDs = {"1", "2"}}}
                ' Clearing first keeps the previous case's criterion from narrowing this search.
                ofrmDA21.cmdClear.PerformClick()
                oCase.Criterion.Invoke()
                ' Answering returns the names of the forms shown during the click, so an empty
                ' result means Find raised no dialog.
                Assert.Empty(TestProgram.Answering(Sub() ofrmDA21.cmdFind.PerformClick()))
                Assert.Equal(oCase.IDs, ListedIDs(ofrmDA21))
            Next

            ' The SSN list holds one known SSN and one that matches no DA 2-1; only ID 2 is
            ' listed, and the label reads "(1)" although two SSNs were entered.
            Dim colSeen As List(Of String) = TestProgram.Answering(Sub() ofrmDA21.btnSSNList.PerformClick(),
                Sub(oForm)
                    CType(oForm, frmSSNList).txtList.Text = "987654321" & vbLf & "111111111"
                    CType(oForm, frmSSNList).btnFind.PerformClick()
                End Sub)
            Assert.Equal({"frmSSNList"}, colSeen)
            Assert.Equal({"2"}, ListedIDs(ofrmDA21))
            Assert.Equal("(1)", ofrmDA21.lblListElements.Text)
            ofrmDA21.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheBrowserShowsTheDA21ReportOfItsID()
        Using oServer As New ScratchServer
            AddDA21s()
            ' Binding to port 0 lets the system pick a free port; the listener is stopped at once
            ' so the report server can bind that port.
            Dim oFreePort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            oFreePort.Start()
            Dim sServer As String = "localhost:" & CType(oFreePort.LocalEndpoint, Net.IPEndPoint).Port
            oFreePort.Stop()
            SetValue(enConfigKey.DA21_SERVER, sServer)

            ' The server gets the scratch database and host:port as arguments; ReadLine blocks
            ' until it writes its first line, so the browser opens only after that.
            Using oDA21Server As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(TestProgram.Folder, "DA21Server.exe") & """ """ & oServer.Server & """ " & sServer) With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Try
                    oDA21Server.StandardOutput.ReadLine()
                    Dim ofrmDA21Browser As New frmDA21Browser With {.DA21ID = 1}
                    ofrmDA21Browser.Show()
                    ofrmDA21Browser.OpenUrl()

                    ' The page holds ID 1's name and SSN but not the other soldier's, so the
                    ' report follows DA21ID.
                    Assert.Contains("DOE JOHN A", ofrmDA21Browser.oWebBrowser.Text)
                    Assert.Contains("123456789", ofrmDA21Browser.oWebBrowser.Text)
                    Assert.DoesNotContain("ROE JANE", ofrmDA21Browser.oWebBrowser.Text)
                    ofrmDA21Browser.Close()
                Finally
                    ' Kill in Finally ends the server process even when an assertion fails.
                    oDA21Server.Kill()
                End Try
            End Using
        End Using
    End Sub

End Class
