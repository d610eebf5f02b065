Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' The configuration screen (File > Configuration), driven as a user drives it: each tab shows what
''' is stored, its Save stores what was typed where the program reads it, Cancel stores nothing.
''' </summary>
Public Class frmConfigureTests

    ''' <summary>
    ''' Opens the screen as File > Configuration does; no window may pop up while it loads.
    ''' </summary>
    Private Shared Function Open() As frmConfigure
        Dim ofrmConfigure As New frmConfigure

        ' Show runs Load inside Answering, so any message or error window Load opens is caught,
        ' closed and reported. The empty list proves none appeared.
        Assert.Empty(TestProgram.Answering(Sub() ofrmConfigure.Show()))
        Return ofrmConfigure
    End Function

    ''' <summary>
    ''' Brings up the tab that holds oControl, then runs oAction, answering the windows it opens.
    ''' </summary>
    Private Shared Function OnTab(ByVal oControl As Control, ByVal oAction As Action, Optional ByVal oAnswer As Action(Of Form) = Nothing) As List(Of String)
        ' The control must sit on a tab page. Otherwise the walk reaches Nothing, the TypeOf test
        ' stays False, and reading Parent throws.
        Dim oTab As Control = oControl

        Do Until TypeOf oTab Is TabPage
            oTab = oTab.Parent
        Loop
        ' A button on an unselected tab is not visible, and PerformClick raises no Click on a
        ' button that cannot be selected. So the tab is brought up first.
        CType(oTab.Parent, TabControl).SelectedTab = oTab
        Return TestProgram.Answering(oAction, oAnswer)
    End Function

    Private Shared Function Click(ByVal oButton As Button, Optional ByVal oAnswer As Action(Of Form) = Nothing) As List(Of String)
        Return OnTab(oButton, Sub() oButton.PerformClick(), oAnswer)
    End Function

    ''' <summary>
    ''' Find with True searches inside the tab pages where the grids sit; the Control it returns is
    ''' converted to UltraGrid on return.
    ''' </summary>
    Private Shared Function Grid(ByVal ofrmConfigure As frmConfigure, ByVal sName As String) As Infragistics.Win.UltraWinGrid.UltraGrid
        Return ofrmConfigure.Controls.Find(sName, True)(0)
    End Function

    ''' <summary>
    ''' The text of a message box.
    ''' </summary>
    Private Shared Function MessageText(ByVal oForm As Form) As String
        ' The text is read by reflection from a non-public field. On a window without that field,
        ' GetField gives Nothing and GetValue throws.
        Return oForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oForm)
    End Function

    <Fact>
    Public Sub Load_ShowsTheStoredValuesOnEveryTab()
        ' ScratchServer puts the config file back on Dispose, so the values stored below do not
        ' carry into other tests.
        Using oServer As New ScratchServer
            ' Every value is stored before the screen opens, so the asserts prove Load reads them
            ' rather than showing defaults.
            SetValue(enConfigKey.XML_IMPORT_DIRECTORY, "/perms/imports", True)
            SetValue(enConfigKey.EXPORT_PRINTER, "PERMSIntegrator")
            ' "False" selects SQL authentication: the SQL radio is checked and the login box
            ' enabled.
            SetValue(enConfigKey.SQL_INTEGRATED, "False")
            SetValue(enConfigKey.SQL_LOGIN, "permsapp")
            ' With LinkedServer chosen, the Oracle server box stays disabled.
            SetValue(enConfigKey.ORACLECNNTYPE, "LinkedServer")
            ' The NGB option shown follows NGB_VERSION. "1" checks the RCAS 7 option even though
            ' RCAS8 is set True below.
            SetValue(enConfigKey.NGB_VERSION, "1")
            SetValue(enConfigKey.EFFECTIVEDATEFORRPAMNGB23, "LAST_CLOSE_AYEDT")
            SetValue(enConfigKey.PQROFFICER_DOCTYPE, "PQR Officer")
            SetValue(enConfigKey.SPLIT_BATCHES, "True")
            SetValue(enConfigKey.RCAS8, "True")
            SetValue(enConfigKey.LICENSEE_STATE, "TX-ARNG")
            ' One row in each mapping table gives both grids something to show.
            ExecSQL(sCN(), "INSERT INTO AFCOSType (DocName, DocType) VALUES ('Promotion', 'NGB 4100')")
            ExecSQL(sCN(), "INSERT INTO MILPO_Order_Types (FormatNumber, DocType, AmendmentDocType) VALUES (400, 'MILPO 400', 'MILPO 400 AM')")

            Dim ofrmConfigure As frmConfigure = Open()

            With ofrmConfigure
                Assert.Equal("/perms/imports", .txtXMLImportDirectory.Text)
                Assert.Equal("PERMSIntegrator", .lnkPrinter.Text)
                Assert.True(.radAuthenticationMethodSQL.Checked)
                Assert.True(.txtSQLLogin.Enabled)
                Assert.Equal("permsapp", .txtSQLLogin.Text)
                Assert.True(.rbtnLinkedServerConnection.Checked)
                Assert.False(.txtOracleServer.Enabled)
                Assert.True(.optNGBRCAS7.Checked)
                Assert.True(.optAyeDt.Checked)
                Assert.Equal("PQR Officer", .txtPQROfficerDocType.Text)
                Assert.True(.ckBoxSplit.Checked)
                Assert.Equal("TX-ARNG", .cboState.Text)
                Assert.Equal("The license key is not valid.", .LblLicenseMsg.Text)
            End With
            Dim oTypes As DataTable = Grid(ofrmConfigure, "grdTypeMap").DataSource
            ' The first row's ItemArray must be exactly these three values in this order. So the
            ' grid's table holds FormatNumber, DocType and AmendmentDocType as its columns.
            Assert.Equal({"400", "MILPO 400", "MILPO 400 AM"}, oTypes.Rows(0).ItemArray.Select(Function(o) o.ToString))
            Dim oFormats As DataTable = Grid(ofrmConfigure, "grdMOBTypeMap").DataSource
            Assert.Equal("NGB 4100", oFormats.Rows(0)("DocType"))
            ofrmConfigure.Close()
        End Using
    End Sub

    ''' <summary>
    ''' With the database out of reach the screen says so and still shows the settings, so that the
    ''' server can be put right there.
    ''' </summary>
    <Fact>
    Public Sub Load_WithNoDatabase_ShowsTheErrorAndTheSettings()
        ' False skips creating PERMSIntegrator while the config still points at the scratch
        ' server, so opening that database fails.
        Using oServer As New ScratchServer(False)
            Dim ofrmConfigure As New frmConfigure

            ' Open is not used here, because it asserts that no window appears; this test expects
            ' one.
            Dim colSeen As List(Of String) = TestProgram.Answering(Sub() ofrmConfigure.Show())

            ' The error is the only window, and Load still fills the settings after it.
            Assert.Single(colSeen)
            Assert.StartsWith("frmError: Cannot open database ""PERMSIntegrator""", colSeen(0))
            ' The server box shows the path ScratchServer wrote into the config.
            Assert.Equal(oServer.Server, ofrmConfigure.txtSQLServer.Text)
            Assert.Equal("The license key is not valid.", ofrmConfigure.LblLicenseMsg.Text)
            ofrmConfigure.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SaveOnEachTab_StoresWhatWasTyped_AndTheReopenedScreenShowsIt()
        Using oServer As New ScratchServer
            Dim ofrmConfigure As frmConfigure = Open()
            ' ScratchServer stores SQL_INTEGRATED as SSPI, so the login and password boxes start
            ' disabled.
            Assert.False(ofrmConfigure.txtSQLLogin.Enabled Or ofrmConfigure.txtSQLPassword.Enabled)
            ofrmConfigure.txtXMLImportDirectory.Text = "/perms/imports"
            ofrmConfigure.ckBoxTiffdb.Checked = True
            ofrmConfigure.txtAcrobatReader.Text = "/opt/AcroRd32.exe"
            ofrmConfigure.txtWordPath.Text = "/opt/Word/winword.exe"
            ofrmConfigure.chkBold.Checked = True
            ofrmConfigure.ckboxUsePdfToSendDocs.Checked = True
            ' This Save stores the general tab and closes the form. IsDisposed confirms it, which
            ' is why a new form is opened for each tab below.
            Assert.Empty(Click(ofrmConfigure.cmdSave))
            Assert.True(ofrmConfigure.IsDisposed)

            ofrmConfigure = Open()
            ofrmConfigure.radAuthenticationMethodSQL.Checked = True
            ofrmConfigure.txtSQLLogin.Text = "permsapp"
            ofrmConfigure.txtSQLPassword.Text = "s3cret"
            ofrmConfigure.rbtnLinkedServerConnection.Checked = True
            Assert.Empty(Click(ofrmConfigure.cmdSaveDatabase))

            ofrmConfigure = Open()
            ofrmConfigure.txtNGB23DocType.Text = "NGB 23"
            ' Saving with RCAS 7 checked stores NGB_VERSION "1" and RCAS8 "False", as asserted
            ' below.
            ofrmConfigure.optNGBRCAS7.Checked = True
            ofrmConfigure.optAyeDt.Checked = True
            Assert.Empty(Click(ofrmConfigure.cmdSaveRPAM))

            ofrmConfigure = Open()
            ofrmConfigure.txtPQREnlistedDocType.Text = "PQR Enlisted"
            Assert.Empty(Click(ofrmConfigure.cmdSavePQR))

            ofrmConfigure = Open()
            ofrmConfigure.ckBoxSplit.Checked = True
            Assert.Empty(Click(ofrmConfigure.cmdSaveMILPOOrder))

            ofrmConfigure = Open()
            ' The header's CR LF line break must survive saving and reloading.
            ofrmConfigure.txtAFCOSHeader.Text = "STATE OF TEXAS" & vbCrLf & "ADJUTANT GENERAL'S DEPARTMENT"
            Assert.Empty(Click(ofrmConfigure.cmdSaveAFCOS))

            ofrmConfigure = Open()
            ofrmConfigure.txtLicense.Text = "KEY-0001"
            ofrmConfigure.cboState.Text = "TX-ARNG"
            Assert.Empty(Click(ofrmConfigure.cmdSaveLicense))

            ' These values are read from the config itself, not through the form.
            Assert.Equal("/perms/imports", GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True))
            Assert.Equal("True", GetValue(enConfigKey.TIFFDB))
            Assert.Equal("False", GetValue(enConfigKey.SQL_INTEGRATED))
            Assert.Equal("s3cret", GetValue(enConfigKey.SQL_PASSWORD))
            Assert.Equal("LinkedServer", GetValue(enConfigKey.ORACLECNNTYPE))
            Assert.Equal("1", GetValue(enConfigKey.NGB_VERSION))
            Assert.Equal("False", GetValue(enConfigKey.RCAS8))
            Assert.Equal("LAST_CLOSE_AYEDT", GetValue(enConfigKey.EFFECTIVEDATEFORRPAMNGB23))
            Assert.Equal("PQR Enlisted", GetValue(enConfigKey.PQRENLISTED_DOCTYPE))
            Assert.Equal("True", GetValue(enConfigKey.SPLIT_BATCHES))
            Assert.Equal("KEY-0001", GetValue(enConfigKey.LICENSE_KEY))
            ' Storing a key does not make it valid: KEY-0001 fails the check, and the reopened
            ' label keeps the invalid message.
            Assert.False(New twLicenseKey().CheckValidLicense())

            ' Reopening checks that Load shows every value saved across the seven tabs.
            ofrmConfigure = Open()
            With ofrmConfigure
                Assert.Equal("/perms/imports", .txtXMLImportDirectory.Text)
                Assert.True(.ckBoxTiffdb.Checked)
                Assert.Equal("/opt/AcroRd32.exe", .txtAcrobatReader.Text)
                ' Three settings are compared in one array, so a failure shows all three together.
                Assert.Equal({"/opt/Word/winword.exe", "True", "True"}, {.txtWordPath.Text, .chkBold.Checked.ToString, .ckboxUsePdfToSendDocs.Checked.ToString})
                Assert.Equal("STATE OF TEXAS" & vbCrLf & "ADJUTANT GENERAL'S DEPARTMENT", .txtAFCOSHeader.Text)
                Assert.Equal("s3cret", .txtSQLPassword.Text)
                Assert.True(.rbtnLinkedServerConnection.Checked)
                Assert.Equal("NGB 23", .txtNGB23DocType.Text)
                Assert.True(.optNGBRCAS7.Checked)
                Assert.True(.optAyeDt.Checked)
                Assert.Equal("PQR Enlisted", .txtPQREnlistedDocType.Text)
                Assert.True(.ckBoxSplit.Checked)
                Assert.Equal("KEY-0001", .txtLicense.Text)
                Assert.Equal("The license key is not valid.", .LblLicenseMsg.Text)
            End With
            ofrmConfigure.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CancelOnEachTab_ClosesAndStoresNothing()
        Using oServer As New ScratchServer
            ' The config text is captured after ScratchServer wrote its settings, so the final
            ' comparison sees only changes made by the cancels.
            Dim sConfig As String = File.ReadAllText(Path.Combine(TestProgram.Folder, CONFIG_FILE))

            ' Each cancel button belongs to one tab. Each pass opens a fresh form, types on
            ' several tabs, adds an AFCOS row, then cancels.
            For Each sCancel As String In {"cmdCancel", "cmdCancelDatabase", "cmdCancelRPAM", "cmdCancelPQR", "cmdCancelMILPOOrder", "cmdCancelAFCOS", "cmdCancelLicense"}
                Dim ofrmConfigure As frmConfigure = Open()
                ' The boxes lie on the general, database, RPAM, PQR and license tabs, so every
                ' cancel meets typed values on tabs other than its own.
                For Each oBox As TextBox In {ofrmConfigure.txtXMLImportDirectory, ofrmConfigure.txtSQLServer, ofrmConfigure.txtNGB23DocType,
                                             ofrmConfigure.txtPQROfficerDocType, ofrmConfigure.txtLicense}
                    oBox.Text = "typed"
                Next
                ofrmConfigure.ckBoxSplit.Checked = True
                ' frmMOBConfig is answered so a row is added to the grid only. Except drops its
                ' title, so any other window, such as an error, fails the check.
                Assert.Empty(TestProgram.Answering(Sub() ofrmConfigure.cmdAFCOSAdd.PerformClick(),
                                                   Sub(oForm)
                                                       CType(oForm, frmMOBConfig).txtDocName.Text = "typed"
                                                       CType(oForm, frmMOBConfig).cmdSelect.PerformClick()
                                                   End Sub).Except({"frmMOBConfig"}))

                ' Cancel must close and dispose the form without a prompt, even with the unsaved
                ' AFCOS row.
                Assert.Empty(Click(ofrmConfigure.Controls.Find(sCancel, True)(0)))
                Assert.True(ofrmConfigure.IsDisposed)
            Next
            Assert.Equal(sConfig, File.ReadAllText(Path.Combine(TestProgram.Folder, CONFIG_FILE)))
            ' The import directory is still empty, and AFCOSType has no rows because the added
            ' rows never reached the database. Values reads the SQLite file, so the count comes
            ' back as the text "0".
            Assert.Equal({"", "0"}, {GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True), oServer.Values("PERMSIntegrator", "SELECT COUNT(*) FROM AFCOSType")(0)})
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionTests_SayWhetherTheServerTypedOpens()
        Using oServer As New ScratchServer
            Dim ofrmConfigure As frmConfigure = Open()
            Dim colMessages As New List(Of String)
            ' Each message box's text is collected in the order shown, so the three clicks must
            ' give exactly three texts.
            Dim oRead As Action(Of Form) = Sub(oForm) colMessages.Add(MessageText(oForm))

            ' The first test uses the server already in the config, the scratch one, so it
            ' succeeds.
            Click(ofrmConfigure.cmdTestSQLServer, oRead)
            ' This path was never created, so the test fails, and the failure text carries the
            ' server name.
            ofrmConfigure.txtSQLServer.Text = Path.Combine(oServer.Folder, "NoServer")
            Click(ofrmConfigure.cmdTestSQLServer, oRead)
            ' The Oracle test opens whatever server is typed in txtOracleServer, here the scratch
            ' server.
            ofrmConfigure.txtOracleServer.Text = oServer.Server
            Click(ofrmConfigure.cmdTestOracle, oRead)

            Assert.Equal(3, colMessages.Count)
            Assert.Equal("The connection to SQL Server succeeded.", colMessages(0))
            Assert.StartsWith("The connection to SQL Server failed: ", colMessages(1))
            Assert.Contains("NoServer", colMessages(1))
            Assert.Equal("The connection to Oracle succeeded.", colMessages(2))
            ofrmConfigure.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AFCOSFormatAddedThroughFrmMOBConfig_LandsInAFCOSType()
        Using oServer As New ScratchServer
            Dim ofrmConfigure As frmConfigure = Open()

            ' The answer fills all six fields and clicks Select, which adds the row to the grid.
            ' Only cmdSaveAFCOS writes it to AFCOSType.
            Dim colSeen As List(Of String) = Click(ofrmConfigure.cmdAFCOSAdd,
                Sub(oForm)
                    With CType(oForm, frmMOBConfig)
                        .txtDocName.Text = "Promotion"
                        .txtDocType.Text = "NGB 4100"
                        .txtSearchText.Text = "PROMOTION"
                        .txtSubSearchText.Text = "ORDERS"
                        .txtEffectiveDateSearch.Text = "EFFECTIVE DATE:"
                        .txtEffectiveDateMaxLength.Text = "20"
                        .cmdSelect.PerformClick()
                    End With
                End Sub)
            Assert.Equal({"frmMOBConfig"}, colSeen)
            Assert.Empty(Click(ofrmConfigure.cmdSaveAFCOS))

            ' The columns are joined with SQLite's || so one string checks all six. The max length
            ' typed as "20" reads back as 20.
            Assert.Equal({"Promotion|NGB 4100|PROMOTION|ORDERS|EFFECTIVE DATE:|20"},
                         oServer.Values("PERMSIntegrator", "SELECT DocName || '|' || DocType || '|' || SearchText || '|' || SubSearchText || '|' || EffectiveDateSearchText || '|' || EffectiveDateMaxLength FROM AFCOSType"))
        End Using
    End Sub

    ''' <summary>
    ''' A double-click on a row edits it in frmMOBConfig (one on the column headers does not); closing
    ''' by the window's close box offers to save the change.
    ''' </summary>
    <Fact>
    Public Sub AFCOSFormatDoubleClicked_IsChangedInAFCOSType()
        Using oServer As New ScratchServer
            ' The row is inserted before Open, so Load puts it in the grid.
            ExecSQL(sCN(), "INSERT INTO AFCOSType (DocName, DocType, SearchText) VALUES ('Promotion', 'NGB 4100', 'PROMOTION')")
            Dim ofrmConfigure As frmConfigure = Open()
            Dim oGrid As Infragistics.Win.UltraWinGrid.UltraGrid = Grid(ofrmConfigure, "grdMOBTypeMap")
            ' OnDoubleClick is protected and is invoked to raise DoubleClick as a user would. The
            ' handler judges by the cursor, so Cursor.Position is set before each call.
            Dim oDoubleClick As MethodInfo = GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim sShown As String = ""

            ' Point (5, 5) in the grid's corner lies on the column headers. A double-click there
            ' must open no window.
            Dim colSeen As List(Of String) = OnTab(oGrid, Sub()
                                                              Cursor.Position = oGrid.PointToScreen(New Drawing.Point(5, 5))
                                                              oDoubleClick.Invoke(oGrid, {EventArgs.Empty})
                                                          End Sub)
            Assert.Empty(colSeen)

            colSeen = OnTab(oGrid, Sub()
                                       ' The cursor goes 5 pixels inside the first cell and that
                                       ' cell is made current, so the double-click lands on the
                                       ' row.
                                       Dim oCell As Drawing.Rectangle = oGrid.GetCellDisplayRectangle(0, 0, False)
                                       oGrid.CurrentCell = oGrid.Rows(0).Cells(0)
                                       Cursor.Position = oGrid.PointToScreen(New Drawing.Point(oCell.X + 5, oCell.Y + 5))
                                       oDoubleClick.Invoke(oGrid, {EventArgs.Empty})
                                   End Sub,
                                   Sub(oForm)
                                       With CType(oForm, frmMOBConfig)
                                           ' sShown records what frmMOBConfig showed before the
                                           ' edits, proving it was loaded from the row.
                                           sShown = .txtDocName.Text & "|" & .txtDocType.Text & "|" & .txtSearchText.Text
                                           .txtDocName.Text = "Promotion Order"
                                           .txtDocType.Text = "NGB 4100-1"
                                           .cmdSelect.PerformClick()
                                       End With
                                   End Sub)
            Assert.Equal({"frmMOBConfig"}, colSeen)
            Assert.Equal("Promotion|NGB 4100|PROMOTION", sShown)

            ' No Save was clicked, so closing the screen asks about the change in a message box.
            ' Answering Yes saves it, and that box is the one window seen.
            colSeen = TestProgram.Answering(Sub() ofrmConfigure.Close(), Sub(oForm) TestProgram.Click(oForm, "Yes"))
            Assert.Equal({"MessageBoxForm"}, colSeen)
            ' SearchText keeps PROMOTION and there is still one row, so the edit updated the row
            ' rather than adding one.
            Assert.Equal({"Promotion Order|NGB 4100-1|PROMOTION"}, oServer.Values("PERMSIntegrator", "SELECT DocName || '|' || DocType || '|' || SearchText FROM AFCOSType"))
        End Using
    End Sub

    ''' <summary>
    ''' The doc types of an order type looked up are stored where the MILPO export reads them:
    ''' MILPO_Order_Types with RCAS8, typemap.xml and amtypemap.xml before it.
    ''' </summary>
    <Fact>
    Public Sub OrderTypeMapAdded_IsReadByTheMILPOOrders()
        Using oServer As New ScratchServer
            ' This test writes the two XML files in the output folder. Their texts are kept here
            ' and written back in Finally.
            Dim asFiles() As String = {Path.Combine(TestProgram.Folder, "typemap.xml"), Path.Combine(TestProgram.Folder, "amtypemap.xml")}
            Dim asTexts() As String = asFiles.Select(Function(s) File.ReadAllText(s)).ToArray()
            ' Only frmFindOrderType is answered, by picking its first row. Answering closes any
            ' other window unanswered.
            Dim oLookUp As Action(Of Form) = Sub(oForm)
                                                 If Not TypeOf oForm Is frmFindOrderType Then Exit Sub
                                                 Dim oType As Infragistics.Win.UltraWinGrid.UltraGrid = CType(oForm, frmFindOrderType).grdType
                                                 oType.CurrentCell = oType.Rows(0).Cells(0)
                                                 oType.Rows(0).Selected = True
                                                 CType(oForm, frmFindOrderType).cmdSelect.PerformClick()
                                             End Sub
            Try
                SetValue(enConfigKey.ORACLE_SERVER, oServer.Server)
                ' The PER row, format 400, gives the RCAS8 lookup its Promotion type. The cms
                ' group 7 row gives the other lookup its Reassignment type.
                ExecSQL("Provider=OraOLEDB.Oracle;Data Source=" & oServer.Server, "INSERT INTO PER.MILPO_ORDER_PAR_TYPE (ORDER_TYP_PAR_ID, FORMAT_NBR, PAR_TYP_GROUP_ID, PAR_TYP_DESC) VALUES (1, 400, 4, 'Promotion')")
                ExecSQL(sCN().Replace("PERMSIntegrator", "cms"), "INSERT INTO ordPARTypeGroups (opgintID, opgstrDescription) VALUES (7, 'Reassignment')")

                ' The same steps run with RCAS8 on, then off, since the setting decides where
                ' types are looked up and stored.
                For Each bRCAS8 As Boolean In {True, False}
                    SetValue(enConfigKey.RCAS8, bRCAS8.ToString)
                    Dim ofrmConfigure As frmConfigure = Open()
                    ' Saving with no order type chosen brings up a message box and stores nothing,
                    ' as the single row counted below shows.
                    Assert.Equal({"MessageBoxForm"}, Click(ofrmConfigure.cmdSaveTypeMap))

                    Assert.Equal({"frmFindOrderType"}, Click(ofrmConfigure.cmdOrderType, oLookUp))
                    ' With RCAS8 the type comes from PER; without it, from the cms group.
                    Assert.Equal(If(bRCAS8, "Promotion", "Reassignment"), ofrmConfigure.txtTypeMapType.Text)
                    ofrmConfigure.txtTypeMapValue.Text = "First"
                    Assert.Empty(Click(ofrmConfigure.cmdSaveTypeMap))
                    ' Looking up the same type again and saving replaces the value "First", so the
                    ' grid still holds one row.
                    Click(ofrmConfigure.cmdOrderType, oLookUp)
                    ofrmConfigure.txtTypeMapValue.Text = "Order Doc"
                    ofrmConfigure.txtAmTypeValue.Text = "Amendment Doc"
                    Assert.Empty(Click(ofrmConfigure.cmdSaveTypeMap))

                    Dim oTypes As DataTable = Grid(ofrmConfigure, "grdTypeMap").DataSource
                    Assert.Equal(1, oTypes.Rows.Count)
                    If bRCAS8 Then
                        ' With RCAS8 the export looks up the doc type by format number 400.
                        ' Without it, it looks up by group 7, and the amendment doc type lands in
                        ' amtypemap.xml.
                        Assert.Equal("Order Doc", New twMILPOOrderRCAS8().GetDocTypeValue(400))
                        Assert.Equal({"Amendment Doc"}, oServer.Values("PERMSIntegrator", "SELECT AmendmentDocType FROM MILPO_Order_Types WHERE FormatNumber = 400"))
                    Else
                        Assert.Equal("Order Doc", New twMILPOOrder().GetDocTypeValue(7))
                        Assert.Contains("Amendment Doc", File.ReadAllText(asFiles(1)))
                    End If
                    ofrmConfigure.Close()
                Next
            Finally
                File.WriteAllText(asFiles(0), asTexts(0))
                File.WriteAllText(asFiles(1), asTexts(1))
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Select Printer: the printer chosen becomes the export printer, with the driver and port Windows
    ''' lists for it under Devices.
    ''' </summary>
    <Fact>
    Public Sub PrinterChosen_IsStoredAsTheExportPrinterWithItsDriverAndPort()
        Using oServer As New ScratchServer
            Dim sDevices As String = "Software\Microsoft\Windows NT\CurrentVersion\Devices"
            Dim sPrinter As String = ""
            ' The export printer is cleared, so the link afterwards can only show the printer
            ' chosen here.
            SetValue(enConfigKey.EXPORT_PRINTER, "")
            Dim ofrmConfigure As frmConfigure = Open()
            ' OnLinkClicked is protected. It is invoked with the label's first link, as a click
            ' would do.
            Dim oLinkClicked As MethodInfo = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)

            Try
                Dim colSeen As List(Of String) = OnTab(ofrmConfigure.lnkPrinter,
                    Sub() oLinkClicked.Invoke(ofrmConfigure.lnkPrinter, {New LinkLabelLinkClickedEventArgs(ofrmConfigure.lnkPrinter.Links(0))}),
                    Sub(oForm)
                        With CType(oForm, frmSelectPrinter)
                            ' The first listed printer depends on the machine, so its name is
                            ' recorded for the asserts.
                            .lbPrinters.SelectedIndex = 0
                            sPrinter = .lbPrinters.SelectedItem
                            ' A Devices entry of the form "driver,port" is written before Select.
                            ' Saving then stores the two parts split at the comma.
                            Registry.CurrentUser.CreateSubKey(sDevices).SetValue(sPrinter, "winspool,Ne01:")
                            .cmdSelect.PerformClick()
                        End With
                    End Sub)
                Assert.Equal({"frmSelectPrinter"}, colSeen)
                Assert.Equal(sPrinter, ofrmConfigure.lnkPrinter.Text)
                ' The general tab's Save stores the export printer along with its driver and port.
                Assert.Empty(Click(ofrmConfigure.cmdSave))

                Assert.Equal({sPrinter, "winspool", "Ne01:"}, {GetExportPrinter(), GetValue(enConfigKey.EXPORT_PRINTER_DRIVER), GetValue(enConfigKey.EXPORT_PRINTER_PORT)})
            Finally
                ' False makes DeleteValue quiet when the entry is missing, for example if the
                ' answer never ran.
                Registry.CurrentUser.CreateSubKey(sDevices).DeleteValue(sPrinter, False)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' frmBrowser's File > Export prints the order shown to the export printer, which writes the TIFF
    ''' the program named. Needs the printer set up (stubs/Printer/setup.sh).
    ''' </summary>
    <Fact>
    Public Sub BrowserExport_PrintsTheOrderShownAsTiff()
        Using oServer As New ScratchServer
            gfrmMain = New frmMain
            Dim oBrowser As New frmBrowser
            oBrowser.WriteHTML("<html><body><h1>Order 123</h1><p>DOE, JOHN</p></body></html>")
            ' OutputFile is cleared, so any file name found after printing was written by this
            ' export.
            Registry.CurrentUser.CreateSubKey("Software\PERMSIntegrator\ExportPrinter").SetValue("OutputFile", "")

            Assert.Empty(TestProgram.Answering(Sub() oBrowser.mnuPrint.PerformClick()))

            ' The printer records the file it wrote under OutputFile; that path must end in .tif
            ' and exist.
            Dim sTif As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\Software\PERMSIntegrator\ExportPrinter", "OutputFile", ""))
            Assert.EndsWith(".tif", sTif)
            Assert.True(File.Exists(sTif))
        End Using
    End Sub

End Class
