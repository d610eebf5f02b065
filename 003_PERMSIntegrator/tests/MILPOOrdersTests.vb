Imports System.Reflection

''' <summary>
''' The MILPO orders screen (Documents > MILPO Orders) on RCAS 8 (schema PER) and RCAS 7 (cms's ord*
''' tables): Find and the order shown in the browser.
''' </summary>
Public Class MILPOOrdersTests

    ''' <summary>
    ''' The same three orders on both versions: two promotions (045-012 of DOE JOHN A, 047-003 of ROE
    ''' JANE) and a reassignment of DOE JOHN A (046-001); 045-012 has its page.
    ''' </summary>
    Private Shared Sub AddOrders()
        ' RCAS 8 rows go to Oracle at the configured server under schema PER, while RCAS 7 rows go
        ' to the cms database beside the program's own.
        Dim sRCAS As String = "Provider=OraOLEDB.Oracle;Data Source=" & GetValue(enConfigKey.ORACLE_SERVER)
        Dim sCMS As String = sCN().Replace("PERMSIntegrator", "cms")
        ' The HTML carries its own SQL quotes so it can be appended as a literal to both inserts.
        Dim sHTML As String = "'<html><body><p>ORDERS 045-012</p><p>DOE JOHN A is promoted to SSG.</p></body></html>'"

        ExecSQL(sRCAS, "INSERT INTO PER.PER_ORGANIZATION (UPC, UNIT_NAME, RPT_SEQ_CODE) VALUES ('W1AA01', 'HHC 1-111 IN', '0011')")
        ExecSQL(sRCAS, "INSERT INTO PER.PER_SOLDIER (SOLDIER_ID, SOLDIER_NAME, SSN_SM, GR_ABBR_CD, UPC) VALUES ('S1', 'DOE JOHN A', '123456789', 'SGT', 'W1AA01')")
        ExecSQL(sRCAS, "INSERT INTO PER.PER_SOLDIER (SOLDIER_ID, SOLDIER_NAME, SSN_SM, GR_ABBR_CD, UPC) VALUES ('S2', 'ROE JANE', '987654321', 'CPT', 'W1AA01')")
        ' PAR types 1 and 2 belong to groups 4 and 5 on both sides, so a search by type gives the
        ' same orders on either version.
        ExecSQL(sRCAS, "INSERT INTO PER.MILPO_ORDER_PAR_TYPE (ORDER_TYP_PAR_ID, FORMAT_NBR, PAR_TYP_GROUP_ID, PAR_TYP_DESC) VALUES (1, 400, 4, 'Promotion')")
        ExecSQL(sRCAS, "INSERT INTO PER.MILPO_ORDER_PAR_TYPE (ORDER_TYP_PAR_ID, FORMAT_NBR, PAR_TYP_GROUP_ID, PAR_TYP_DESC) VALUES (2, 500, 5, 'Reassignment')")
        ExecSQL(sCMS, "INSERT INTO tblOrganization (orgstrUPC, orgstrUname, orgstrSequence) VALUES ('W1AA01', 'HHC 1-111 IN', '001')")
        ExecSQL(sCMS, "INSERT INTO ordPARTypeGroups (opgintID, opgstrDescription) VALUES (4, 'Promotion')")
        ExecSQL(sCMS, "INSERT INTO ordPARTypeGroups (opgintID, opgstrDescription) VALUES (5, 'Reassignment')")
        ExecSQL(sCMS, "INSERT INTO ordOrderPARType (optintID, optstrDescription, optintFormatNumber, optPARTypeGroupID) VALUES (1, 'Promotion', 40, 4)")
        ExecSQL(sCMS, "INSERT INTO ordOrderPARType (optintID, optstrDescription, optintFormatNumber, optPARTypeGroupID) VALUES (2, 'Reassignment', 50, 5)")
        ' Each order goes into both order logs with the same ID, number and type, so the Find
        ' results can be compared across versions.
        For Each oOrder In {New With {.ID = 11, .Type = 1, .Number = "045-012", .Soldier = "S1", .Name = "DOE JOHN A", .SSN = "123456789", .Published = "2011-02-14"},
                            New With {.ID = 12, .Type = 2, .Number = "046-001", .Soldier = "S1", .Name = "DOE JOHN A", .SSN = "123456789", .Published = "2011-02-15"},
                            New With {.ID = 13, .Type = 1, .Number = "047-003", .Soldier = "S2", .Name = "ROE JANE", .SSN = "987654321", .Published = "2011-02-16"}}
            ' All three orders share unit W1AA01 and effective date 2011-03-01, and they differ
            ' only in publishing date.
            ExecSQL(sRCAS, "INSERT INTO PER.MILPO_ORDER_LOG (ORDER_LOG_ID, ORDER_TYP_PAR_ID, ORDER_NBR, ORDER_SEQ_NBR, SOLDIER_ID, SOLDIER_NM, UPC, PUB_DT, EFFECTIVE_DT) VALUES (" &
                    oOrder.ID & ", " & oOrder.Type & ", '" & oOrder.Number & "', 1, '" & oOrder.Soldier & "', '" & oOrder.Name & "', 'W1AA01', to_date('" & oOrder.Published & "', 'YYYY-MM-DD'), to_date('2011-03-01', 'YYYY-MM-DD'))")
            ' Every cms order gets parent ID 0 and manual flag 0.
            ExecSQL(sCMS, "INSERT INTO ordOrderLog (olintID, olintParentID, olintPARType, olstrOrderNumber, olstrSoldierName, olstrSoldierSSN, olstrSoldierUIC, oldatPublishingDate, olintOrderSequenceNumber, olynManual) VALUES (" &
                    oOrder.ID & ", 0, " & oOrder.Type & ", '" & oOrder.Number & "', '" & oOrder.Name & "', '" & oOrder.SSN & "', 'W1AA01', '" & oOrder.Published & "', 1, 0)")
        Next
        ' Only order 11, which is 045-012, has HTML, and that is the order the double-click test
        ' opens.
        ExecSQL(sRCAS, "INSERT INTO PER.MILPO_ORDER_HTML (ORDER_LOG_ID, HTML) VALUES (11, " & sHTML & ")")
        ExecSQL(sCMS, "INSERT INTO ordOrderHTML (ohinOrdertID, ohtxtHTML) VALUES (11, " & sHTML & ")")
    End Sub

    ''' <summary>
    ''' Runs Find, which must raise no form, and returns the grid's order numbers sorted so the
    ''' asserts don't depend on row order; the column is olstrOrderNumber in both modes.
    ''' </summary>
    Private Shared Function Find(ByVal ofrmOrders As frmMILPOOrders) As String()
        Assert.Empty(TestProgram.Answering(Sub() ofrmOrders.cmdFind.PerformClick()))
        Return CType(ofrmOrders.grdOrders.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(o) o("olstrOrderNumber").ToString).OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Public Sub Find_ListsTheOrdersOfTheNameOrOrderTypeChosen_OnRCAS8AndRCAS7()
        Using oServer As New ScratchServer
            AddOrders()
            ' Every check runs twice over the same seeded data, once with the RCAS8 setting True
            ' and once with it False.
            For Each bRCAS8 As Boolean In {True, False}
                SetValue(enConfigKey.RCAS8, bRCAS8.ToString)
                Dim ofrmOrders As New frmMILPOOrders
                Assert.Empty(TestProgram.Answering(Sub() ofrmOrders.Show()))

                ' The lower-case fragment doe must still find both orders of DOE JOHN A, so the
                ' name search ignores case and matches part of the name.
                ofrmOrders.txtSoldierName.Text = "doe"
                Assert.Equal({"045-012", "046-001"}, Find(ofrmOrders))

                ' Clear empties the name box, so the type search that follows isn't narrowed by
                ' it.
                ofrmOrders.cmdClear.PerformClick()
                ' The handler sets the type grid's current cell and selects its first row,
                ' Promotion, before pressing Select; frmFindOrderType must be the only form
                ' raised.
                Assert.Equal({"frmFindOrderType"}, TestProgram.Answering(Sub() ofrmOrders.cmdFindOrderType.PerformClick(),
                                                                         Sub(oForm)
                                                                             Dim oType As Infragistics.Win.UltraWinGrid.UltraGrid = CType(oForm, frmFindOrderType).grdType
                                                                             oType.CurrentCell = oType.Rows(0).Cells(0)
                                                                             oType.Rows(0).Selected = True
                                                                             CType(oForm, frmFindOrderType).cmdSelect.PerformClick()
                                                                         End Sub))
                Assert.Equal("Promotion", ofrmOrders.txtOrderType.Text)
                ' The Promotion orders are 045-012 and 047-003, one for each soldier.
                Assert.Equal({"045-012", "047-003"}, Find(ofrmOrders))

                ' A search selects its first unit: Select takes it, Cancel takes none.
                For Each oCase In {New With {.Button = "Select", .UPC = "W1AA01"}, New With {.Button = "Cancel", .UPC = ""}}
                    ' The handler searches for units named HHC and then presses the case's button.
                    Assert.Equal({"frmFindOrganization"}, TestProgram.Answering(Sub() ofrmOrders.cmdFindOrganization.PerformClick(),
                                                                                Sub(oForm)
                                                                                    CType(oForm, frmFindOrganization).txtOrgName.Text = "HHC"
                                                                                    CType(oForm, frmFindOrganization).cmdFind.PerformClick()
                                                                                    TestProgram.Click(oForm, oCase.Button)
                                                                                End Sub))
                    ' Select leaves W1AA01 in the UPC box, while Cancel leaves it empty.
                    Assert.Equal(oCase.UPC, ofrmOrders.txtUPC.Text)
                Next
                ' The screen is closed before the next mode opens a new one.
                ofrmOrders.Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OrderDoubleClicked_ShowsItsPageInTheBrowser()
        Using oServer As New ScratchServer
            AddOrders()
            For Each bRCAS8 As Boolean In {True, False}
                SetValue(enConfigKey.RCAS8, bRCAS8.ToString)
                Dim ofrmOrders As New frmMILPOOrders
                ofrmOrders.Show()
                ' Searching by order number alone gives the one order that has a page.
                ofrmOrders.txtOrderNumber.Text = "045-012"
                Assert.Equal({"045-012"}, Find(ofrmOrders))

                Dim oGrid As Infragistics.Win.UltraWinGrid.UltraGrid = ofrmOrders.grdOrders
                ' The first visible column is used, since a hidden column has no cell on screen to
                ' point at.
                Dim iColumn As Integer = oGrid.Columns.Cast(Of DataGridViewColumn).First(Function(o) o.Visible).Index
                Dim oCell As Drawing.Rectangle = oGrid.GetCellDisplayRectangle(iColumn, 0, False)
                oGrid.CurrentCell = oGrid.Rows(0).Cells(iColumn)
                ' The cursor is put 5 pixels inside row 0's cell, so a double-click handler that
                ' looks up the row under the mouse finds that row.
                Cursor.Position = oGrid.PointToScreen(New Drawing.Point(oCell.X + 5, oCell.Y + 5))
                ' OnDoubleClick is protected, so it is called by reflection to raise the grid's
                ' DoubleClick as a user would; no form may come up.
                Assert.Empty(TestProgram.Answering(Sub() GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oGrid, {EventArgs.Empty})))

                ' Single requires exactly one browser window to be open.
                Dim ofrmBrowser As frmBrowser = Application.OpenForms.OfType(Of frmBrowser).Single()
                Assert.Equal(11, ofrmBrowser.OrderID)
                Assert.Equal("Order 045-012", ofrmBrowser.Text)
                ' The browser shows the stored HTML of order 11.
                Assert.Contains("DOE JOHN A is promoted to SSG.", ofrmBrowser.oWebBrowser.Text)
                ' The browser is closed too, so the next mode again finds only one.
                ofrmBrowser.Close()
                ofrmOrders.Close()
            Next
        End Using
    End Sub

End Class
