Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Documents > DA 2-1: finds the DA 2-1s (by name, SSN, UPC, date modified, RYE date and status, or
''' by a list of SSNs), opens one in the DA 2-1 browser and exports the selected ones to PERMS.
''' </summary>
Partial Public Class frmDA21
    Inherits PERMSIntegrator.frmBase

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Binds the status list. Without a valid license, it disables the export menu item and
    ''' explains why in the status bar.
    ''' </summary>
    Private Sub frmDA21_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim objtwLicenseKey As New twLicenseKey
            Dim oDA21 As New twDA2_1

            ' The "All" row (StatusID -1) heads the statuses, and means no status filter.
            cboStatus.DataSource = oDA21.GetDA21Statuses()
            cboStatus.DisplayMember = "Status"
            cboStatus.ValueMember = "StatusID"
            If objtwLicenseKey.CheckValidLicense() = False Then
                mnuPrint.Enabled = False
                If objtwLicenseKey.LicenseExpired() = True Then
                    sbpDirections.Text = "Your license for this product has expired. Please contact MelnoDor, Inc. for an updated license key."
                Else
                    sbpDirections.Text = "Your license for this product is incorrect. Please contact MelnoDor, Inc. for an updated license key."
                End If
            End If
        Catch ex As Exception
            ' A Source starting with '*' already names the failing method, so only the first
            ' handler that catches the exception stamps its own name.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".frmDA21_Load"
            HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the DA 2-1s found (Nothing clears the grid).
    ''' </summary>
    Private Sub ShowDA21s(ByVal oDA21s As DataTable)
        ' The grid is bound before the Nothing check, so passing Nothing empties the grid and
        ' skips the column setup.
        grdDA21.DataSource = oDA21s
        If oDA21s Is Nothing Then Exit Sub
        ' DA21ID stays in each row for the browser and the export but is hidden from view.
        With grdDA21.DisplayLayout.Bands(0)
            .Columns("DA21ID").Hidden = True
            .Columns("sidstrCURR_UPC").Hidden = True
            .Columns("EffectiveDate").Hidden = True
            .Columns("sidstrGR_ABBR_CODE").Header.Caption = "Rank"
            .Columns("orgstrUPC").Header.Caption = "UPC"
            .Columns("orgstrUname").Header.Caption = "Unit"
            .Columns("ExportDate").Header.Caption = "Exported Date"
            .Columns("ExportTime").Header.Caption = "Exported Time"
        End With
        FormatGrid(grdDA21)
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            Dim oSearch As New twDA21Search
            Dim oDA21 As New twDA2_1

            With oSearch
                .AddName(txtSoldierName.Text)
                ' Surrounding spaces and dashes are dropped from the SSN, so '012-34-5678' is
                ' searched as '012345678'.
                .AddSSN(Replace(Trim(txtSoldierSSN.Text), "-", ""))
                .AddUPC(txtUPC.Text)
                .AddDateModifiedRange(txtModifiedStart.Text, txtModifiedEnd.Text)
                ' The mm/dd boxes reach the search as "0315"-style text, as on the PQR screen.
                .AddDateRYERange(Replace(txtStartDate.Text, "/", ""), Replace(txtEndDate.Text, "/", ""))
                .AddStatus(CInt(cboStatus.SelectedValue))
                ' The count label belongs to SSN-list results, so a criteria search clears it.
                lblListElements.Text = ""
                ' WhereClause holds the criteria added above, for GetDA21s.
                ShowDA21s(oDA21.GetDA21s(.WhereClause))
            End With
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdFind_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try
            txtSoldierName.Text = ""
            txtSoldierSSN.Text = ""
            txtUPC.Text = ""
            txtModifiedStart.Text = ""
            txtModifiedEnd.Text = ""
            txtStartDate.Text = ""
            txtEndDate.Text = ""
            ' Index 0 is the All row, so the status filter is reset too. The grid keeps its last
            ' results.
            cboStatus.SelectedIndex = 0
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdClear_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub cmdFindOrganization_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindOrganization.Click
        Try
            Dim objfrmFindOrganization As New frmFindOrganization()
            objfrmFindOrganization.ShowInTaskbar = False
            objfrmFindOrganization.ShowDialog()
            ' The chosen organization's UPC fills the UPC box for the next Find.
            txtUPC.Text = objfrmFindOrganization.SelectedValue("orgstrUPC")
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdFindOrganization_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub btnSSNList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSSNList.Click
        Try
            Dim objfrmSSNList As New frmSSNList()
            Dim oDA21 As New twDA2_1

            objfrmSSNList.ShowInTaskbar = False
            ' The list form is shown modally with this form as owner, and its sArray is read once
            ' it closes.
            objfrmSSNList.ShowDialog(Me)
            ' When sArray is Nothing, the grid and the count label keep their earlier state.
            If Not IsNothing(objfrmSSNList.sArray) Then
                ShowDA21s(oDA21.GetDA21bySSNList(objfrmSSNList.sArray))
                ' Shows the number of DA 2-1s found, e.g. '(3)', or '(0)' when nothing was
                ' returned.
                lblListElements.Text = "(" & If(grdDA21.DataSource Is Nothing, 0, grdDA21.DataSource.Rows.Count) & ")"
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".btnSSNList_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub grdDA21_AfterSelectChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdDA21.AfterSelectChange
        Try
            Dim objtwLicenseKey As New twLicenseKey
            ' Without a valid license, the license message stays in the status bar instead of the
            ' selection count.
            If objtwLicenseKey.CheckValidLicense() = True Then
                sbpDirections.Text = grdDA21.Selected.Rows.Count & " selected. To begin export click File -> Export"
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".grdDA21_AfterSelectChange"
            HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' A double-click on a row opens that DA 2-1's report in the browser, beside this screen.
    ''' </summary>
    Private Sub grdDA21_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDA21.DoubleClick
        Try
            ' Hit-tests the point under the mouse, so double-clicks on headers, scroll bars or
            ' empty space open nothing.
            Dim oUiElement As Infragistics.Win.UIElement = grdDA21.DisplayLayout.UIElement.ElementFromPoint(grdDA21.PointToClient(Control.MousePosition))

            ' The browser opens only when the click landed inside a row element and the grid has
            ' an active row.
            If Not IsNothing(grdDA21.ActiveRow) AndAlso Not IsNothing(oUiElement) AndAlso Not IsNothing(oUiElement.GetAncestor(GetType(RowUIElement))) Then
                Dim ofrmDA21Browser As New frmDA21Browser
                ofrmDA21Browser.DA21ID = CInt(grdDA21.ActiveRow.Cells("DA21ID").Value)
                ' Sharing this form's MDI parent opens the browser as a sibling window.
                ofrmDA21Browser.MdiParent = Me.MdiParent
                ofrmDA21Browser.Show()
                ' The URL is loaded after Show, once DA21ID has been set.
                ofrmDA21Browser.OpenUrl()
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".grdDA21_DoubleClick"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Try
            ' Exports go into the configured XML import directory. A missing folder stops the
            ' export before anything is written.
            Dim sDirectory As String = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)

            If System.IO.Directory.Exists(sDirectory) = False Then
                MessageBox.Show("Invalid destination folder '" & sDirectory & "'. You can enter the correct path through 'File->Configuration->System->PERMS XML Import Directory'.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' The trailing backslash is trimmed because ExportDA21s adds its own: 'D:\PERMS\'
            ' becomes 'D:\PERMS', and the files land at 'D:\PERMS\DA21_<SSN>.TIF'.
            ExportDA21s(sDirectory.TrimEnd("\"c))
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".mnuPrint_Click"
            HandleEx(ex, Erl)
        Finally
            ' The wait cursor set above is always reset here, even when the export throws.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Exports each selected DA 2-1 through the browser's PrintMultiple: the report page, saved as a
    ''' PDF at DA21_&lt;SSN&gt;.TIF in the PERMS folder (the page twDA21XMLExport's batch names), is
    ''' opened and printed by Acrobat Reader to the export printer, which writes the TIFF over it;
    ''' then the DA 2-1's batch is written.
    ''' </summary>
    Private Sub ExportDA21s(ByVal sDirectory As String)
        ' One hidden browser form serves every row and is disposed in Finally, even when a row
        ' fails.
        Dim ofrmDA21Browser As New frmDA21Browser
        Dim oDA21XMLExport As New twDA21XMLExport

        Try
            For Each oRow As UltraGridRow In grdDA21.Selected.Rows
                ' The file name is built from the row's SSN cell, so two rows with the same SSN
                ' write to the same file.
                Dim sFile As String = sDirectory & "\DA21_" & oRow.Cells("SSN").Value & ".TIF"

                ofrmDA21Browser.DA21ID = CInt(oRow.Cells("DA21ID").Value)
                Using oClient As New System.Net.WebClient
                    ' The report page is downloaded from the browser's URL for this DA 2-1 and
                    ' loaded as HTML into an Aspose PDF document.
                    Dim oPDF As New Aspose.Pdf.Document(New System.IO.MemoryStream(oClient.DownloadData(ofrmDA21Browser.getURL(CStr(ofrmDA21Browser.DA21ID)))), New Aspose.Pdf.HtmlLoadOptions())
                    oPDF.Save(sFile)
                End Using
                ' A failed print stops the loop: this DA 2-1 gets no batch, and the rows after it
                ' are not exported.
                If Not ofrmDA21Browser.PrintMultiple(sFile) Then Exit For
                ' The batch is written only after its image has been printed.
                oDA21XMLExport.CreateSingleDocumentBatch(CStr(ofrmDA21Browser.DA21ID))
                ' gTerminateApp is checked after each DA 2-1, so an exit request lets the current
                ' export finish first.
                If gTerminateApp Then Exit For
            Next
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".ExportDA21s"
            ' The exception is rethrown to mnuPrint_Click, whose handler reports it.
            Throw ex
        Finally
            ofrmDA21Browser.Dispose()
        End Try
    End Sub

End Class
