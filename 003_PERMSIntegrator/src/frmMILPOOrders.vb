Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' MILPO orders: finds the orders of RCAS (RCAS 8's schema PER with the RCAS8 setting, else the
''' legacy ord* tables of cms), shows one in the browser and exports the selected ones to PERMS.
''' </summary>
Public Class frmMILPOOrders

#Region " Variables "
    Private mbRCAS8 As Boolean
    ''' <summary>
    ''' The order type chosen through frmFindOrderType; 0 is any type.
    ''' </summary>
    Private miOrderTypeID As Integer
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The order classes of the RCAS version configured: twMILPOOrderRCAS8 or twMILPOOrder.
    ''' </summary>
    Private Function MILPOOrder() As Object
        If mbRCAS8 Then Return New twMILPOOrderRCAS8
        Return New twMILPOOrder
    End Function

    Private Sub frmMILPOOrders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim oLicense As New twLicenseKey

            mbRCAS8 = GetValue(enConfigKey.RCAS8, False).ToUpper = "TRUE"
            ' Export stays disabled without a valid license, as in the browser.
            If Not oLicense.CheckValidLicense Then
                mnuPrint.Enabled = False
                sbpDirections.Text = "Your license for this product is " & If(oLicense.LicenseExpired, "expired", "incorrect") & ". Please contact MelnoDor, Inc. for an updated license key."
            End If

            ' "Enlisted" and "Officers" stand for their whole lists of ranks; only RCAS 8 knows ranks.
            cboRank.Items.AddRange({"All", "Enlisted", "Officers"})
            If mbRCAS8 Then
                For Each oRank As DataRow In New twMILPOOrderRCAS8().GetRanks().Rows
                    cboRank.Items.Add(oRank("Rank").ToString)
                Next
            End If
            cboRank.SelectedIndex = 0
            cboRank.Enabled = mbRCAS8
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".frmMILPOOrders_Load"
            HandleEx(ex, Erl)
        End Try
    End Sub

#Region "Search Methods, Events, and Functions"
    Private Function CheckDate(ByVal dtPick As DateTimePicker) As DateTime
        ' Nothing (DateTime.MinValue) leaves that side of the range open.
        If dtPick.Checked Then Return dtPick.Value.Date
        Return Nothing
    End Function

    ''' <summary>
    ''' The criteria typed, as the search class of the RCAS version builds them into a where clause.
    ''' </summary>
    Private Function WhereClause() As String
        Dim oSearch As Object

        If mbRCAS8 Then
            oSearch = New twOrderSearchRCAS8
            oSearch.AddDatePublishedRange(CheckDate(dtStartRange), CheckDate(dtEndRange))
            Select Case cboRank.Text
                Case "Enlisted", "Officers"
                    oSearch.AddRank("All", cboRank.Text)
                Case Else
                    oSearch.AddRank(cboRank.Text, "All")
            End Select
        Else
            oSearch = New twOrderSearch
            oSearch.AddDatePublishedRange(If(dtStartRange.Checked, dtStartRange.Value.ToShortDateString, ""), If(dtEndRange.Checked, dtEndRange.Value.ToShortDateString, ""))
        End If
        oSearch.AddName(txtSoldierName.Text)
        oSearch.AddSSN(txtSSN.Text)
        oSearch.AddOrderNumber(txtOrderNumber.Text)
        oSearch.AddUPC(txtUPC.Text)
        oSearch.AddOrderType(miOrderTypeID)
        Return oSearch.WhereClause
    End Function

    Private Sub SetColumnHeaders()
        ' The two RCAS versions give slightly different columns, so each is looked at by its key (in
        ' any case, as the tables find them).
        For Each oColumn As UltraGridColumn In Me.grdOrders.DisplayLayout.Bands(0).Columns
            Select Case LCase(oColumn.Key)
                Case "olintid", "optintformatnumber", "opgintid", "ssn"
                    oColumn.Hidden = True
                Case "oldatpublishingdate"
                    oColumn.Header.Caption = "Published"
                    oColumn.Format = "yyyy-MM-dd"
                Case "effectivedate"
                    oColumn.Header.Caption = "Effective Date"
                    oColumn.Format = "yyyy-MM-dd"
                Case "olstrordernumber"
                    oColumn.Header.Caption = "Order #"
                Case "olstrsoldiername"
                    oColumn.Header.Caption = "Soldier"
                Case "optstrdescription"
                    oColumn.Header.Caption = "Order Type"
                Case "orgstruname"
                    oColumn.Header.Caption = "Organization"
                Case "exportdate"
                    oColumn.Header.Caption = "Exported Date"
                Case "exporttime"
                    oColumn.Header.Caption = "Exported Time"
            End Select
        Next
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim dtOrders As DataTable

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Both tables come with the last export's date and time of each order.
            If mbRCAS8 Then
                dtOrders = New twMILPOOrderRCAS8().GetOrders(WhereClause())
            Else
                dtOrders = New twMILPOOrder().GetOrders_effDate(WhereClause())
                ' The export reads the soldier's SSN from the column SSN, as RCAS 8 names it.
                dtOrders.Columns("ssnNumber").ColumnName = "SSN"
            End If
            Me.grdOrders.DataSource = dtOrders
            Me.grdOrders.DataBind()
            SetColumnHeaders()
            FormatGrid(Me.grdOrders)
            Me.grdOrders.DisplayLayout.Scrollbars = Scrollbars.Automatic
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdFind_Click"
            HandleEx(ex, Erl)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        txtSoldierName.Text = ""
        txtSSN.Text = ""
        txtOrderNumber.Text = ""
        txtUPC.Text = ""
        txtOrderType.Text = ""
        miOrderTypeID = 0
        dtStartRange.Checked = False
        dtEndRange.Checked = False
        cboRank.SelectedIndex = 0
    End Sub

    Private Sub cmdFindOrganization_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindOrganization.Click
        Try
            Dim frmFO As New frmFindOrganization
            frmFO.ShowInTaskbar = False
            frmFO.ShowDialog()
            txtUPC.Text = frmFO.SelectedValue("orgstrUPC")
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdFindOrganization_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub cmdFindOrderType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindOrderType.Click
        Try
            Dim frmFOT As New frmFindOrderType
            frmFOT.ShowInTaskbar = False
            frmFOT.ShowDialog()
            If frmFOT.SelectClicked Then
                miOrderTypeID = frmFOT.OrderTypeId
                txtOrderType.Text = frmFOT.OrderType
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdFindOrderType_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub
#End Region

#Region "Export Methods, Events, and Functions"
    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Try
            Dim sDestination As String = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
            If IO.Directory.Exists(sDestination) = False Then
                MessageBox.Show("Invalid destination folder '" + sDestination + "'. You can enter the correct path through 'File->Configuration->System->PERMS XML Import Directory'.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf Me.grdOrders.Selected.Rows.Count = 0 Then
                MessageBox.Show("Please select at least one record to export!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ExportOrders(sDestination)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".mnuPrint_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' The PERMS doc type of an order from the order type map; an amendment (format 700 on RCAS 8,
    ''' 7 before it) takes the amendment doc type of the order it amends.
    ''' </summary>
    Private Function DocType(ByVal lID As Long, ByVal iFormat As Integer) As String
        If mbRCAS8 Then
            Dim oOrder As New twMILPOOrderRCAS8
            If iFormat = 700 Then Return oOrder.GetDocAmTypeValue(lID)
            Return oOrder.GetDocTypeValue(iFormat)
        Else
            Dim oOrder As New twMILPOOrder
            If iFormat = 7 Then Return oOrder.GetDocAmTypeValue(lID)
            Return oOrder.GetDocTypeValue(oOrder.GetOrder(lID).Rows(0)("opgintID"))
        End If
    End Function

    ''' <summary>
    ''' Prints each selected order's page to the export printer through the browser, adds its TIFF
    ''' to the batch (one per unit when batches are split), moves the batch to PERMS, then logs the
    ''' orders and stamps their export dates through the MILPO SQL batch.
    ''' </summary>
    Private Sub ExportOrders(ByVal sDestination As String)
        Dim sTempDirectory As String = MyDocumentsExportTempFolder()
        Dim oPERMSInterface As New PERMSInterface
        Dim oFrmBrowser As New frmBrowser
        Dim oOrder As Object = MILPOOrder()
        Dim colDocTypes As New List(Of String)
        Dim colBatches As New List(Of String)
        Dim bSplit As Boolean = GetValue(enConfigKey.SPLIT_BATCHES, False).ToUpper = "TRUE"
        Dim lID As Long
        Dim sOrderNumber As String
        Dim sUnit As String
        Dim sBatch As String
        Dim sTIFDocName As String

        Me.Cursor = Cursors.WaitCursor
        sBatchName = BatchName("MILPO", "")
        Call New frmBatchName().ShowDialog()
        oPERMSInterface.StartNewExport(sBatchName, sTempDirectory, sDestination, Environment.UserName, GetValue(enConfigKey.LICENSEE_STATE, False))

        With oFrmBrowser
            .MdiParent = Me.MdiParent
            .PrepareToPrint()
            .Show()
            .SendToBack()
        End With
        Try
            For Each oRow As UltraGridRow In Me.grdOrders.Selected.Rows
                lID = oRow.Cells("olintID").Value
                sOrderNumber = oOrder.OrderNumber(lID)
                sUnit = oRow.Cells("orgstrUName").Text
                colDocTypes.Add(DocType(lID, oRow.Cells("optintFormatNumber").Value))
                ' The batch file each order lands in, named as PERMSInterface names it.
                sBatch = If(bSplit And sUnit > "", sBatchName & "[" & sUnit & "]", sBatchName)
                If Not colBatches.Contains(sBatch) Then colBatches.Add(sBatch)

                oFrmBrowser.OrderID = lID
                oFrmBrowser.WriteHTML(oOrder.OrderHTML(lID))
                oFrmBrowser.PrintOrder(False)
                sTIFDocName = "MILPO_" & DateTime.Now.ToString("MMddyyyyhhmmssfff") & ".tif"
                ' The export printer writes the G4 TIFF the batch takes.
                IO.File.Move(gfrmMain.PrintFileName, sTempDirectory & "\" & sTIFDocName)

                oPERMSInterface.AddDocument(colDocTypes(colDocTypes.Count - 1), oRow.Cells("olstrSoldierName").Text, oRow.Cells("SSN").Text, oRow.Cells("effectiveDate").Text, sTIFDocName, Nothing, sUnit, sAdditionalKey:=sOrderNumber.Replace("-", ""))
                sbpLastOrder.Text = sOrderNumber
                If gTerminateApp Then Exit For
            Next
        Finally
            oFrmBrowser.PrintingComplete()
            oFrmBrowser.Close()
            Me.Cursor = Cursors.Arrow
        End Try

        oPERMSInterface.CompleteBatch()
        twGlobalExportLog.GenerateSQLBatch(colBatches.ToArray, "", "olstrSoldierName", Me.grdOrders, "olstrOrderNumber", True, colDocTypes)
        twGlobalExportLog.ExecuteSQLExportedBatch("MILPO", Me.grdOrders, False, "olstrOrderNumber")
        sBatchName = ""
    End Sub
#End Region

#Region "grdOrders Events"
    ''' <summary>
    ''' Shows the order double-clicked in the browser, as a window of the main window.
    ''' </summary>
    Private Sub RowDoubleClick()
        Dim oOrder As Object = MILPOOrder()
        Dim ofrmBrowser As New frmBrowser
        Dim lID As Long = Me.grdOrders.ActiveRow.Cells("olintID").Value

        Me.Cursor = Cursors.WaitCursor
        ofrmBrowser.OrderID = lID
        ofrmBrowser.Text = "Order " & oOrder.OrderNumber(lID)
        ofrmBrowser.MdiParent = Me.MdiParent
        ofrmBrowser.Show()
        ofrmBrowser.WriteHTML(oOrder.OrderHTML(lID))
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub grdOrders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOrders.DoubleClick
        Try
            Dim clsObj As Infragistics.Win.UIElement = Me.grdOrders.DisplayLayout.UIElement.ElementFromPoint(grdOrders.PointToClient(Control.MousePosition))

            ' Only a double-click on the active data row opens it, not one on a header.
            If Not IsNothing(Me.grdOrders.ActiveRow) AndAlso Not IsNothing(clsObj) Then
                If Not IsNothing(clsObj.GetAncestor(GetType(RowUIElement))) Then RowDoubleClick()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".grdOrders_DoubleClick"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub grdOrders_AfterSelectChange(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs) Handles grdOrders.AfterSelectChange
        ' The selection count is shown only when the license check passes.
        If mnuPrint.Enabled Then sbpDirections.Text = Me.grdOrders.Selected.Rows.Count & " selected. To begin export click File -> Export"
    End Sub
#End Region

End Class
