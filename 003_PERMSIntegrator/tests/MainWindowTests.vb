''' <summary>
''' The program's start: the main window, its menus and the database check it makes at start.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StartOffersTheDatabaseJob_WhichCreatesTheDatabaseUpToTheScripts()
        ' The test expects the program, started against this server, to offer to create the
        ' database.
        Using oServer As New ScratchServer(False)
            Dim ofrmMain As New frmMain
            Dim sServerShown As String = ""
            ' The handler answers the login form with integrated Windows sign-in for both the
            ' program and the administrator, and presses Yes on any other form.
            Dim colSeen As List(Of String) = TestProgram.Answering(
                Sub() ofrmMain.Show(),
                Sub(oForm)
                    If TypeOf oForm Is frmSQLInstallationLogin Then
                        Dim ofrmLogin As frmSQLInstallationLogin = oForm
                        sServerShown = ofrmLogin.txtServer.Text
                        ofrmLogin.rbtnApplicationIntegratedWindows.Checked = True
                        ofrmLogin.rbtnAdminIntegratedWindows.Checked = True
                        ofrmLogin.cmdLogin.PerformClick()
                    Else
                        TestProgram.Click(oForm, "Yes")
                    End If
                End Sub)

            ' A message box comes first and the login form second, and no other form may appear.
            Assert.Equal({"MessageBoxForm", "frmSQLInstallationLogin"}, colSeen)
            ' The login form is filled in with the configured server.
            Assert.Equal(oServer.Server, sServerShown)
            ' The scripts bring the database to level 3, the highest LevelID in DBLevel, and the
            ' status bar reports that level.
            Assert.Equal({"3"}, oServer.Values("PERMSIntegrator", "SELECT MAX(LevelID) FROM DBLevel"))
            Assert.Equal("The database is at level 3.", ofrmMain.statusStripBottom.Text)
            ofrmMain.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EachMenuItemOpensItsScreen_AndExitEndsTheExports()
        Using oServer As New ScratchServer
            Dim ofrmMain As New frmMain
            ' With the database ready, the start raises no form.
            Dim colSeen As List(Of String) = TestProgram.Answering(Sub() ofrmMain.Show())
            Assert.Empty(colSeen)

            ' Each menu item must open its screen as an MDI child of the main window, without any
            ' other form coming up.
            For Each oCase In {New With {.Item = ofrmMain.mnuAFCOSOrders, .Screen = GetType(frmAFCOSOrdImp)},
                               New With {.Item = ofrmMain.mnuRPAM, .Screen = GetType(frmNewRPAM)},
                               New With {.Item = ofrmMain.mnuPQR, .Screen = GetType(frmPQR)},
                               New With {.Item = ofrmMain.mnuDA21, .Screen = GetType(frmDA21)},
                               New With {.Item = ofrmMain.mnuMILPOOrders, .Screen = GetType(frmMILPOOrders)},
                               New With {.Item = ofrmMain.mnuDocumentQueue, .Screen = GetType(frmDocumentQueue)},
                               New With {.Item = ofrmMain.mnuExportHistory, .Screen = GetType(frmExportLog)},
                               New With {.Item = ofrmMain.mnuBatchesHistory, .Screen = GetType(frmBatchesLog)}}
                colSeen = TestProgram.Answering(Sub() oCase.Item.PerformClick())
                Assert.Empty(colSeen)
                Assert.Contains(ofrmMain.MdiChildren, Function(oChild) oChild.GetType() Is oCase.Screen)
            Next
            ' Configuration and Update Database open forms of their own rather than child screens.
            Assert.Equal({"frmConfigure"}, TestProgram.Answering(Sub() ofrmMain.mnuConfiguration.PerformClick()))
            Assert.Equal({"frmSQLInstallationLogin"}, TestProgram.Answering(Sub() ofrmMain.mnuUpdateDatabase.PerformClick()))

            ' gTerminateApp is shared state: it is cleared before Exit so the assert shows that
            ' Exit set it, and cleared again afterwards so later tests start from False.
            gTerminateApp = False
            ofrmMain.mnuExit.PerformClick()
            Assert.True(ofrmMain.IsDisposed)
            Assert.True(gTerminateApp)
            gTerminateApp = False
        End Using
    End Sub

    <Fact>
    Public Sub ExportStaysDisabledWithoutAValidLicense()
        Using oServer As New ScratchServer
            ' The test expects this key for state TX to fail the license check.
            SetValue(enConfigKey.LICENSE_KEY, "0123-4567-89AB-CDEF")
            SetValue(enConfigKey.LICENSEE_STATE, "TX")
            Dim ofrmMain As New frmMain
            TestProgram.Answering(Sub() ofrmMain.Show())

            Assert.False(New twLicenseKey().CheckValidLicense())
            ' Each of these screens opens maximized, so its menu is merged into the main window's.
            For Each oItem As MenuItem In {ofrmMain.mnuPQR, ofrmMain.mnuDA21, ofrmMain.mnuMILPOOrders}
                TestProgram.Answering(Sub() oItem.PerformClick())
                ' Single holds because the previous screen is closed at the end of each pass.
                Dim ofrmScreen As Form = ofrmMain.MdiChildren.Single()
                Assert.Equal(FormWindowState.Maximized, ofrmScreen.WindowState)
                ' The menu the main window shows (Mono's ActiveMenu: for a maximized screen, its own merge).
                Dim oMenu As Menu = GetType(Form).GetProperty("ActiveMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ofrmMain)
                ' The Export item under File in the merged menu must be disabled.
                Dim oExport As MenuItem = oMenu.MenuItems.Cast(Of MenuItem).Single(Function(o) o.Text = "&File").MenuItems.Cast(Of MenuItem).Single(Function(o) o.Text = "&Export")
                Assert.False(oExport.Enabled)
                ofrmScreen.Close()
            Next

            ' The report viewer's export button stays disabled too, even with ExportButton set.
            Dim ofrmReportViewer As New frmReportViewer With {.ExportButton = True}
            ofrmReportViewer.Show()
            Assert.False(ofrmReportViewer.btnExport.Enabled)
            ofrmReportViewer.Close()
            ofrmMain.Close()
        End Using
    End Sub

    <Fact>
    Public Sub StartedWithAFolder_ImportsItsAFCOSOrdersWithoutAWindow()
        Using oServer As New ScratchServer
            Dim sOrders As String = Path.Combine(oServer.Folder, "Orders")
            Dim sPERMS As String = Path.Combine(oServer.Folder, "PERMS")

            System.IO.Directory.CreateDirectory(sOrders)
            System.IO.Directory.CreateDirectory(sPERMS)
            SetValue(enConfigKey.XML_IMPORT_DIRECTORY, sPERMS, True)
            ' This is the same Release Orders type as in the folder-scan test, so order1.doc is
            ' read as a release order.
            ExecSQL(sCN(), "INSERT INTO AFCOSType (DocName, DocType, SearchText, SubSearchText, EffectiveDateSearchText, EffectiveDateMaxLength) VALUES ('Release', 'Release Orders', 'RELEASED FROM', '', 'EFFECTIVE DATE:', 11)")
            File.WriteAllText(Path.Combine(sOrders, "order1.doc"), "<html><body>" & vbCrLf & "<p>ORDERS 045-012    14 February 2011</p>" & vbCrLf &
                              "<p>DOE JOHN A   123-45-6789   SGT   HHC 1-111 IN</p>" & vbCrLf & "<p>You are RELEASED FROM active duty. EFFECTIVE DATE: 01 Mar 2011.</p>" & vbCrLf & "</body></html>")

            ' A user on whose machine the program never ran: its working folder doesn't exist yet.
            Dim oStart As New ProcessStartInfo("mono", """" & Path.Combine(TestProgram.Folder, "PERMSIntegrator.exe") & """ """ & sOrders & """") With {.UseShellExecute = False, .RedirectStandardError = True}
            ' HOME points at a new, empty folder inside the scratch folder.
            oStart.EnvironmentVariables("HOME") = Path.Combine(oServer.Folder, "Home")
            System.IO.Directory.CreateDirectory(oStart.EnvironmentVariables("HOME"))
            Using oProgram As Process = Process.Start(oStart)
                ' Standard error is read asynchronously before waiting, so a full error pipe can't
                ' stall the program while the test waits on it.
                Dim oError As Threading.Tasks.Task(Of String) = oProgram.StandardError.ReadToEndAsync()
                ' The program gets 120000 ms, two minutes, to exit; if it is still running it is
                ' killed so it doesn't outlive the test.
                Dim bExited As Boolean = oProgram.WaitForExit(120000)
                If Not bExited Then oProgram.Kill()
                Assert.True(bExited)
                ' A nonzero exit code fails the test with the program's error output as the
                ' message.
                Assert.True(0 = oProgram.ExitCode, oError.Result)
            End Using

            ' The import must store one row holding the order number without its dash, the rank,
            ' type, name and file name, and a PDF.
            Assert.Equal({"045012|SGT|Release Orders|DOE JOHN A|order1.doc"}, oServer.Values("PERMSIntegrator", "SELECT Order_No || '|' || Rank || '|' || Doc_Type || '|' || Soldier_Name || '|' || FileName FROM AFCOSOrders WHERE PDF IS NOT NULL"))
            ' The imported file must be gone from the orders folder.
            Assert.Empty(System.IO.Directory.GetFiles(sOrders))
        End Using
    End Sub

End Class
