' Lets the user find soldiers' officer or enlisted PQR records, open one soldier's report, and
' export the selected soldiers' reports as TIFFs into one PERMS batch. Rows reach grdPQR in one of
' two ways: a search built in cmdFind_Click and passed through RefreshGrid and LoadGrid, or an SSN
' list that btnSSNList_Click stores in sSSNArray for Load_SSNList. While sSSNArray holds entries,
' LoadGrid shows the list and ignores any where clause. A double-click on a row opens a viewer
' through the two report methods. mnuPrint_Click checks both output folders, then ExportOrders
' calls ExportReport once for each selected row, and Progress shows a progress overlay in
' mctlProgress.
#Region " Imports statements "
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Xml
Imports System.Windows.Forms
Imports System.Drawing.Bitmap
#End Region

Partial Public Class frmPQR
    Inherits PERMSIntegrator.frmBase

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region " Member variables "
    ''' <summary>
    ''' Progress overlay for an export. Progress creates it on its first call, and it is Nothing
    ''' again after ExportOrders finishes or the mnuPrint_Click error handler runs.
    ''' </summary>
    Private mctlProgress As ctlProgress
	''' <summary>
	''' Declared WithEvents so that its Progress event reaches _PERMSInterface_Progress. The same
	''' instance is reused for every batch, and each batch starts with StartNewExport.
	''' </summary>
	Private WithEvents _PERMSInterface as New PERMSInterface
#End Region

#Region " Class Level "
    ''' <summary>
    ''' SSNs returned by frmSSNList. cmdFind_Click sets it to Nothing so that the next LoadGrid runs
    ''' the search instead of reloading the list.
    ''' </summary>
    Private sSSNArray() As String
    ''' <summary>
    ''' An invalid license disables mnuPrint, which is the only path to export, and shows why in the
    ''' status bar. A valid license leaves the status text unchanged here.
    ''' </summary>
    Private Sub frmPQR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim objtwLicenseKey As New twLicenseKey

            If objtwLicenseKey.CheckValidLicense() = False Then
                mnuPrint.Enabled = False
                If objtwLicenseKey.LicenseExpired() = True Then
                    sbpDirections.Text = "Your license for this product has expired. Please contact MelnoDor, Inc. for an updated license key."
                Else
                    sbpDirections.Text = "Your license for this product is incorrect. Please contact MelnoDor, Inc. for an updated license key."
                End If
            End If
            pnGrid.Refresh()
            pnSearch.Refresh()
        Catch ex As Exception
            ' A Source that starts with "*" has already been tagged by an inner method, so the
            ' innermost method name survives up to HandleEx. Every handler in this form follows
            ' this pattern.
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".frmPQR_Load"
            End If
            HandleEx(ex, Erl)
        End Try

    End Sub

    ''' <summary>
    ''' The Object parameter is converted with CStr before it reaches twCMS. If neither checkbox is
    ''' checked, the grid keeps its current DataSource, but the column setup still runs.
    ''' </summary>
    Private Sub LoadGrid(Optional ByVal sWhereClause As Object = "")
        Try
            ' An SSN list that is loaded takes priority, and sWhereClause is then ignored.
            If Not IsNothing(sSSNArray) AndAlso sSSNArray.Length > 0 Then
                Load_SSNList()
            Else
                '/ Clear the element counter...
                lblListElements.Text = ""

                Dim sDocType As String
                Dim objCMS As New twCMS

                ' Officer is tested first, so when both boxes are checked the officer list is
                ' shown. The document type comes from configuration and is passed to the list
                ' query.
                If chkPQROfficer.Checked Then
                    sDocType = GetValue(enConfigKey.PQROFFICER_DOCTYPE, False)
                    grdPQR.DataSource = objCMS.GetPQROfficersList(sDocType, CStr(sWhereClause))
                ElseIf chkPQREnlisted.Checked Then
                    sDocType = GetValue(enConfigKey.PQRENLISTED_DOCTYPE, False)
                    grdPQR.DataSource = objCMS.GetPQREnlistedList(sDocType, CStr(sWhereClause))
                End If

                ' SetColumnHeaders rethrows when an expected column is missing, and the catch
                ' below reports it.
                SetColumnHeaders()
                FormatGrid(grdPQR)
            End If

            ' This runs after both branches, so the scrollbar setting applies to search results
            ' and to SSN-list results alike.
            grdPQR.DisplayLayout.Scrollbars = CType(2, Infragistics.Win.UltraWinGrid.Scrollbars)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".LoadGrid"
            End If
            HandleEx(ex, Erl)

        End Try
    End Sub

    ''' <summary>
    ''' This is the public entry for reloading with a where clause. LoadGrid handles its own errors,
    ''' so this catch sees only errors raised outside it.
    ''' </summary>
    Public Sub RefreshGrid(ByVal sWhereClause As String)
        Try
            LoadGrid(sWhereClause)
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".mnuFileExit_Click"
            End If
            HandleEx(ex, Erl)
        End Try
    End Sub
    ''' <summary>
    ''' The data must contain the columns EffectiveDate, SSN, Rank, OrgName, Name, orgstrUPC,
    ''' ExportDate and ExportTime. SSN is hidden but stays in the row cells, and RowDoubleClick and
    ''' ExportOrders read it from there. Errors are rethrown so that the caller reports them.
    ''' </summary>
    Private Sub SetColumnHeaders()

        Try
            With grdPQR.DisplayLayout.Bands(0)
                .Columns("EffectiveDate").Hidden = True
                .Columns("SSN").Hidden = True

                .Columns("Rank").Header.Caption = "Rank"
                .Columns("Rank").Width = 50

                .Columns("OrgName").Header.Caption = "Unit"
                .Columns("OrgName").Width = 100

                .Columns("Name").Width = 100

                .Columns("orgstrUPC").Header.Caption = "UPC"
                .Columns("orgstrUPC").Width = 50

                .Columns("ExportDate").Header.Caption = "Exported Date"
                .Columns("ExportDate").Width = 60

                .Columns("ExportTime").Header.Caption = "Exported Time"
                .Columns("ExportTime").Width = 60

            End With

        Catch ex As Exception

            Me.Cursor = Cursors.Arrow

            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".SetColumnHeaders"
            End If
            Throw ex

        End Try

    End Sub
    ''' <summary>
    ''' Builds the where clause from the name, SSN, UPC and date range fields. The SSN is trimmed
    ''' and its dashes removed, so "123-45-6789" becomes "123456789". CheckDate strips the slashes
    ''' from the dates.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            Dim objCMS As New twCMSSearch
            ' Without this reset, LoadGrid would reload an earlier SSN list instead of running
            ' this search.
            sSSNArray = Nothing

            With objCMS
                .AddName(txtSoldierName.Text)
                .AddSSN(Replace(Trim(txtSoldierSSN.Text), "-", ""))
                .AddUPC(txtUPC.Text)
                .AddDateRYERange(CheckDate(txtStartDate.Text), CheckDate(txtEndDate.Text))
                ' The form is maximized after a search even when no rows come back.
                Me.RefreshGrid(.WhereClause)
                Me.WindowState = FormWindowState.Maximized
            End With

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".cmdFind_Click"
            End If
            HandleEx(ex, Erl)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Only the name, SSN and UPC boxes are cleared. The date fields and any loaded SSN list stay.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try
            txtSoldierName.Text = ""
            txtSoldierSSN.Text = ""
            txtUPC.Text = ""
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow

            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".cmdClear_Click"
            End If
            HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' The organization picker runs modally, and its orgstrUPC value is copied into the UPC search
    ''' box once it closes.
    ''' </summary>
    Private Sub cmdFindOrganization_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindOrganization.Click

        Try
            '/ Find the Organization String
            Dim objfrmFindOrganization As New frmFindOrganization()
            objfrmFindOrganization.ShowInTaskbar = False
            objfrmFindOrganization.ShowDialog()

            txtUPC.Text = objfrmFindOrganization.SelectedValue("orgstrUPC")


        Catch ex As Exception
            Me.Cursor = Cursors.Arrow

            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".cmdClear_Click"
            End If
            HandleEx(ex, Erl)
        End Try
    End Sub
    ''' <summary>
    ''' The count is shown only with a valid license, so the license message set in Load is not
    ''' overwritten.
    ''' </summary>
    Private Sub grdPQR_AfterSelectChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdPQR.AfterSelectChange
        Try
            Dim objtwLicenseKey As New twLicenseKey
            If objtwLicenseKey.CheckValidLicense() = True Then
                sbpDirections.Text = grdPQR.Selected.Rows.Count & " selected. To begin export click File -> Export"
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow

            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".grdDAs_AfterSelectChange"
            End If
            HandleEx(ex, Erl)
        End Try
    End Sub
    ''' <summary>
    ''' Enlisted is tested before officer here, which is the reverse of LoadGrid. If both boxes are
    ''' checked, the grid shows officers but the enlisted report opens. The report methods rethrow,
    ''' so their failures are reported here and the cursor is restored.
    ''' </summary>
    Private Sub RowDoubleClick()

        Try
            Me.Cursor = Cursors.WaitCursor

            If chkPQREnlisted.Checked = True Then
                PQREnlistedReport(grdPQR.ActiveRow.Cells("SSN").Value)
            ElseIf chkPQROfficer.Checked = True Then
                PQROfficerReport(grdPQR.ActiveRow.Cells("SSN").Value)
            End If

            Me.Cursor = Cursors.Arrow
        Catch ex As Exception

            Me.Cursor = Cursors.Arrow

            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".RowDoubleClick"
            End If
            HandleEx(ex, Erl)
        End Try

    End Sub

    ''' <summary>
    ''' Hit-tests the mouse position against the grid. The report opens only when the click lands
    ''' inside the active row's element and that row is not a group-by row, so a double-click on a
    ''' header or scrollbar does nothing.
    ''' </summary>
    Private Sub grdDAs_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPQR.DoubleClick
        Try
            Dim msPosition As System.Drawing.Point = System.Windows.Forms.Control.MousePosition
            Dim oUiElement As Infragistics.Win.UIElement = grdPQR.DisplayLayout.UIElement.ElementFromPoint(grdPQR.PointToClient(msPosition))

            '/ Make sure the Active Row is a row
            If Not IsNothing(grdPQR.ActiveRow) Then
                If Not IsNothing(grdPQR.ActiveRow.GetUIElement) Then
                    If Not grdPQR.ActiveRow.GetType.Name.EndsWith("UltraGridGroupByRow") Then
                        Dim rUIElement As RowUIElement = grdPQR.ActiveRow.GetUIElement
                        '/ Make sure the element clicked on is an element of type RowUIElement
                        If Not IsNothing(oUiElement) AndAlso Not IsNothing(oUiElement.GetAncestor(rUIElement.GetType)) Then
                            RowDoubleClick()
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".grdDAs_DoubleClick"
            End If
            HandleEx(ex, Erl)
        End Try
    End Sub
#Region " PQR Reports "
    ''' <summary>
    ''' Loads the officer data for one SSN, binds it to rptCMSPQROfficer and shows the report in a
    ''' modeless viewer. The report type and ID are passed so the viewer's export button knows which
    ''' soldier and form to export. Errors are rethrown to RowDoubleClick.
    ''' </summary>
    Private Sub PQROfficerReport(ByVal sSSN As String)

        Try
            Cursor.Current = Cursors.WaitCursor

            Dim sActiveReport As DataDynamics.ActiveReports.ActiveReport
            Dim objfrmReportViewer As New frmReportViewer
            Dim objdtReport As DataTable

            '/ Get the information needed for the report
            Dim objCMS As New twCMS
            objdtReport = objCMS.GetPQROfficer(sSSN)

            '/ Setup the report
            sActiveReport = New rptCMSPQROfficer
            sActiveReport.DataSource = objdtReport
            sActiveReport.DataMember = "sidstrSSN"

            objfrmReportViewer.Text = "CMSPQR Officer"
            objfrmReportViewer.Report = sActiveReport
            objfrmReportViewer.ExportButton = True
            objfrmReportViewer.ReportType = frmReportViewer.ReportTypeEnum.PQROfficer
			objfrmReportViewer.ID = sSSN
			objfrmReportViewer.Show()

            Cursor.Current = Cursors.Arrow

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".cmdPQROfficer_Click"
            End If
            Throw ex

        End Try

    End Sub
    ''' <summary>
    ''' Same steps as PQROfficerReport, but with the enlisted query, the enlisted report class and
    ''' ReportTypeEnum.PQREnlisted.
    ''' </summary>
    Private Sub PQREnlistedReport(ByVal sSSN As String)

        Try
            Cursor.Current = Cursors.WaitCursor

            Dim sActiveReport As DataDynamics.ActiveReports.ActiveReport
            Dim objfrmReportViewer As New frmReportViewer
            Dim objdtReport As DataTable

            '/ Get the information needed for the report
            Dim objCMS As New twCMS
            objdtReport = objCMS.GetPQREnlisted(sSSN)

            '/ Setup the report
            sActiveReport = New rptCMSPQREnlisted
            sActiveReport.DataSource = objdtReport
            sActiveReport.DataMember = "sidstrSSN"

            objfrmReportViewer.Text = "CMSPQR Enlisted"
            objfrmReportViewer.Report = sActiveReport
            objfrmReportViewer.ExportButton = True
            objfrmReportViewer.ReportType = frmReportViewer.ReportTypeEnum.PQREnlisted
			objfrmReportViewer.ID = sSSN
			objfrmReportViewer.Show()

            Cursor.Current = Cursors.Arrow

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".PQREnlistedReport"
            End If
            Throw ex

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Before any export starts, checks that the PERMS import directory exists and that both it and
    ''' the temp export folder accept new files. It tests this by creating and deleting
    ''' WriteAccessTest.txt in each. Any failure shows a message and stops, and nothing is exported
    ''' when no row is selected.
    ''' </summary>
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Try
            Dim sDirectory As String

            '/ Check to make sure the destination folder exists
            sDirectory = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
            If System.IO.Directory.Exists(sDirectory) = False Then
                MessageBox.Show("Invalid destination folder '" & sDirectory & "'. You can enter the correct path through 'File->Configuration->System->PERMS XML Import Directory'.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            '/ Check to make sure the user can create files within that folder...
            sDirectory = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
            ' The inner Try keeps a failed write test from reaching the outer catch, so the user
            ' sees the folder message instead of HandleEx.
            Try
                '/ Create a test file...
                Dim objFileStream As System.IO.FileStream = System.IO.File.Create(sDirectory & "\WriteAccessTest.txt")
                objFileStream.Close()

                '/ Since no error, delete the test file...
                System.IO.File.Delete(sDirectory & "\WriteAccessTest.txt")
            Catch objException As Exception
                '/ Error, then the user doesn't have access...
                MessageBox.Show("You don't currently have write access to the folder '" & sDirectory & "'.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            '/ Check to make sure the user can create files within that temp folder...
            sDirectory = twGlobal.MyDocumentsExportTempFolder()
            Try
                '/ Create a test file...
                Dim objFileStream As System.IO.FileStream = System.IO.File.Create(sDirectory & "\WriteAccessTest.txt")
                objFileStream.Close()

                '/ Since no error, delete the test file...
                System.IO.File.Delete(sDirectory & "\WriteAccessTest.txt")
            Catch objException As Exception
                '/ Error, then the user doesn't have access...
                MessageBox.Show("You don't currently have write access to the folder '" & sDirectory & "'.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            If grdPQR.Selected.Rows.Count > 0 Then
                ExportOrders()
            End If

        Catch ex As Exception
            ' ExportOrders has no handler of its own, so its errors land here. The overlay is
            ' hidden and dropped so that the next Progress call builds a new one.
            If Not IsNothing(mctlProgress) Then
                mctlProgress.Hide()
            End If
            mctlProgress = Nothing

            Me.Cursor = Cursors.Arrow

            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".mnuPrint_Click"
            End If
            HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the selected soldiers' reports to PERMS as one batch, each report printed to a TIFF
    ''' through the export printer.
    ''' </summary>
    Private Sub ExportOrders()
        ' The type defaults to enlisted and switches only when the officer box is checked, so with
        ' neither box checked the export uses enlisted reports. iIndex starts at 1 for the "[n of
        ' m]" text.
        Dim eType As frmReportViewer.ReportTypeEnum = frmReportViewer.ReportTypeEnum.PQREnlisted
        Dim iIndex As Integer = 1
        Dim iCount As Integer = grdPQR.Selected.Rows.Count

        If chkPQROfficer.Checked Then eType = frmReportViewer.ReportTypeEnum.PQROfficer
        mctlProgress = Nothing
        Me.Cursor = Cursors.WaitCursor

        ' sBatchName must be set before frmBatchName is shown and before StartNewExport reads it.
        ' It is cleared at the end.
        sBatchName = BatchName("PQR", "")
        frmBatchName.ShowDialog()
        frmBatchName.Close()
        ' StartNewExport receives the batch name, the temp working folder, the import directory,
        ' the Windows user name and the licensee state.
        _PERMSInterface.StartNewExport(sBatchName, twGlobal.MyDocumentsExportTempFolder(), GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True), Environment.UserName, GetValue(enConfigKey.LICENSEE_STATE, False))

        ' With three rows selected, the title reads "[1 of 3]", then "[2 of 3]", then "[3 of 3]".
        ' gTerminateApp is checked after each report, so the current report finishes before the
        ' loop exits.
        For Each oRow As UltraGridRow In grdPQR.Selected.Rows
            Progress("Converting Reports to TIFF [" & iIndex & " of " & iCount & "]...", "Converting Report for " & oRow.Cells("Name").Text & "...", iIndex, iCount)
            ExportReport(_PERMSInterface, eType, oRow.Cells("SSN").Value.ToString)
            If gTerminateApp Then Exit For
            iIndex += 1
        Next
        ' CompleteBatch runs after a full loop and also after an early exit on gTerminateApp.
        _PERMSInterface.CompleteBatch()

        ' Removes the overlay from the form and clears the field, so the next export creates a
        ' fresh overlay.
        Me.Controls.Remove(mctlProgress)
        mctlProgress = Nothing
        Me.Cursor = Cursors.Arrow
        sBatchName = ""
    End Sub

    ''' <summary>
    ''' Runs the report of one soldier, prints it to a TIFF in the working folder through the export
    ''' printer and adds it to the export started on oPERMSInterface.
    ''' </summary>
    Friend Shared Sub ExportReport(ByVal oPERMSInterface As PERMSInterface, ByVal eType As frmReportViewer.ReportTypeEnum, ByVal sSSN As String)
        ' Shared, so it reads no form state and only needs the interface and type it is given. The
        ' TIFF name is "PQR_" plus the current time down to milliseconds.
        Dim objCMS As New twCMS
        Dim objdtReport As DataTable
        Dim sActiveReport As DataDynamics.ActiveReports.ActiveReport
        Dim sDocType As String
        Dim sTIFDocName As String = "PQR_" & DateTime.Now.ToString("MMddyyyyhhmmssfff") & ".tif"

        If eType = frmReportViewer.ReportTypeEnum.PQROfficer Then
            objdtReport = objCMS.GetPQROfficer(sSSN)
            sActiveReport = New rptCMSPQROfficer
            sDocType = GetValue(enConfigKey.PQROFFICER_DOCTYPE, False)
        Else
            objdtReport = objCMS.GetPQREnlisted(sSSN)
            sActiveReport = New rptCMSPQREnlisted
            sDocType = GetValue(enConfigKey.PQRENLISTED_DOCTYPE, False)
        End If
        sActiveReport.DataSource = objdtReport
        sActiveReport.DataMember = "sidstrSSN"
        ' Run builds the document pages, which Document.Print needs.
        sActiveReport.Run()

        ' Printing sits between PrintJobStarting, which receives the TIFF name, and
        ' WaitForPrintJobToComplete, so AddDocument below runs only after the wait returns.
        ' AddDocument reads columns 0 and 26 of the first row, so a query that returns no rows
        ' throws to the caller.
        PrintJobStarting(sTIFDocName)
        sActiveReport.Document.Print(GetExportPrinter())
        WaitForPrintJobToComplete()

        ' Name and effective date sit where the SSN list lookups read them.
        oPERMSInterface.AddDocument(sDocType, objdtReport.Rows(0)(0).ToString, sSSN, objdtReport.Rows(0)(26).ToString, sTIFDocName)
    End Sub

    ''' <summary>
    ''' Relays the interface's own progress to the same overlay used by the report loop.
    ''' </summary>
    Private Sub _PERMSInterface_Progress(ByVal sAction As String, ByVal sMessage As String, ByVal iCurrentCount As Integer, ByVal iTotalCount As Integer) Handles _PERMSInterface.Progress
        Progress(sAction, sMessage, iCurrentCount, iTotalCount)
    End Sub

    ''' <summary>
    ''' Creates the overlay on the first call, then updates the title, bar and message on every
    ''' call. The bar's Value must lie between 0 and iTotalCount. The control is recentered each
    ''' time: a form 1000 wide and an overlay 400 wide give a Left of 300. DoEvents lets the form
    ''' repaint during the long export loop.
    ''' </summary>
    Private Sub Progress(ByVal sAction As String, ByVal sMessage As String, ByVal iCurrentCount As Integer, ByVal iTotalCount As Integer)
        If IsNothing(mctlProgress) = True Then
            mctlProgress = New ctlProgress
            Me.Controls.Add(mctlProgress)
            mctlProgress.Hide()
            mctlProgress.Left = (Me.Width - mctlProgress.Width) / 2
            mctlProgress.Top = (Me.Height - mctlProgress.Height) / 2
            mctlProgress.BringToFront()
            mctlProgress.Show()
        End If

        mctlProgress.lblTitle.Text = sAction
        mctlProgress.pbProgress.Minimum = 0
        mctlProgress.pbProgress.Maximum = iTotalCount
        mctlProgress.pbProgress.Value = iCurrentCount
        mctlProgress.lblProgress.Text = sMessage
        mctlProgress.Left = (Me.Width - mctlProgress.Width) / 2
        mctlProgress.Top = (Me.Height - mctlProgress.Height) / 2
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Removes slashes, so "MM/DD/YYYY" becomes "MMDDYYYY". Any nonempty remainder compares greater
    ''' than "" and is returned, and an empty input returns "".
    ''' </summary>
    Private Function CheckDate(ByVal txtDate As String) As String
        Try
            txtDate = Replace(txtDate, "/", "")
            If txtDate > "" Then
                CheckDate = txtDate
            Else
                CheckDate = ""
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".CheckDate"
            End If
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' The list dialog is modal and owned by this form. Its array is loaded straight away and kept
    ''' for later LoadGrid calls until cmdFind_Click clears it.
    ''' </summary>
    Private Sub btnSSNList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSSNList.Click
        Try
            Dim objfrmSSNList As New frmSSNList()
            objfrmSSNList.ShowInTaskbar = False
            objfrmSSNList.ShowDialog(Me)
            sSSNArray = objfrmSSNList.sArray
            Load_SSNList()


        Catch ex As Exception
            Me.Cursor = Cursors.Arrow

            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".btnSSNList_Click"
            End If
            HandleEx(ex, Erl)
        End Try
    End Sub
    ''' <summary>
    ''' Only the officer query receives the document type. An empty array or a null result clears
    ''' the grid. The count label still shows objCMS.NumElements, even when the grid is cleared.
    ''' When sSSNArray is Nothing, the grid and the label are left unchanged.
    ''' </summary>
    Private Sub Load_SSNList()
        Dim objCMS As New twCMS

        If Not IsNothing(sSSNArray) Then
            If chkPQROfficer.Checked Then
                grdPQR.DataSource = objCMS.GetPQROfficersBySSNList(sSSNArray, GetValue(enConfigKey.PQROFFICER_DOCTYPE, False))
            ElseIf chkPQREnlisted.Checked Then
                grdPQR.DataSource = objCMS.GetPQREnlistedBySSNList(sSSNArray)
            End If

            If Not grdPQR.DataSource Is Nothing Then
                If sSSNArray.Length >= 1 Then
                    SetColumnHeaders()
                    FormatGrid(grdPQR)

                    Me.WindowState = FormWindowState.Maximized
                Else
                    grdPQR.DataSource = Nothing
                End If
            Else
                grdPQR.DataSource = Nothing
            End If
            lblListElements.Text = "(" & objCMS.NumElements & ")"
        End If
    End Sub

#End Region

End Class
