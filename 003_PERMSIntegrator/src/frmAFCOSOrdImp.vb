' Scans a chosen folder for order files, converts each one to a PDF, stores it through
' twAFCOSOrders, and then shows the stored orders in grdMOBs. LoadGrid asks twMOB for an XML
' listing of the folder and saves it to a fixed temp path. GetDataSource then reads that listing
' back through GetFile2 and adds the last export date and time from export_log. PrepareToExport
' checks that the target folders are writable and then runs ExportAllOrders on _ordToImportTable,
' which only LoadGrid fills, so LoadGrid must run first. Grid deletions are captured in
' BeforeRowsDeleted and sent to the database in AfterRowsDeleted.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Xml
Imports Infragistics.Win.UltraWinGrid
Imports System.Text
Imports System.Globalization

Imports Aspose.Pdf

Public Class frmAFCOSOrdImp
  Inherits frmBase

    ''' <summary>
    ''' Progress overlay, created on first use by Progress. ExportAllOrders removes it and sets it
    ''' to Nothing, so the next run builds and centres a new one.
    ''' </summary>
    Private mctlProgress As ctlProgress
    ''' <summary>
    ''' Together with the two fields below, this holds the printer, header and footer values copied
    ''' from the browser form after PrintOrderWithIE prints.
    ''' </summary>
    Private sOldPrinter As String
    Private sOldHeader As String
    Private sOldFooter As String
    ''' <summary>
    ''' Declared WithEvents so its Progress event reaches _PERMSInterface_Progress; ExportAllOrders
    ''' calls StartNewExport on it once per run.
    ''' </summary>
    Dim WithEvents _PERMSInterface As New PERMSInterface
    ''' <summary>
    ''' When True, progress display is suppressed and the Shown handler loads, imports and closes
    ''' the form without user input.
    ''' </summary>
    Private _autoRunImport As Boolean = False
    ''' <summary>
    ''' Holds the browser form most recently created by oFrmBrowser.
    ''' </summary>
    Dim moFrmBrowser As frmBrowser

    ''' <summary>
    ''' Candidate orders from the last LoadGrid. It stays Nothing when the folder is missing or the
    ''' listing has no nodes, and PrepareToExport then only reloads stored orders.
    ''' </summary>
    Private _ordToImportTable As DataTable

    ''' <summary>
    ''' Order IDs collected in grdMOBs_BeforeRowsDeleted and read in grdMOBs_AfterRowsDeleted.
    ''' </summary>
    Private _ListToDelete As List(Of String) = New List(Of String)()

    Public Sub ImportAFCOSOrdersToDatabaseShow(ByVal sPath As String)
        ' Setting the path raises txtPath_TextChanged, which resets the rank filter and clears the
        ' grid before the load below.
        txtPath.Text = sPath
        ' The flag stays True, so if the form is shown afterwards, frmAFCOSOrdImp_Shown loads,
        ' imports and closes it again.
        _autoRunImport = True

        If _autoRunImport = True Then
            LoadGrid()
            PrepareToExport()
        End If
    End Sub

    Private Sub frmMOB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim oTELicense As twLicenseKey = New twLicenseKey()

            ' An invalid license disables only the print menu and explains the reason in the
            ' status bar; the rest of the form stays usable.
            If Not oTELicense.CheckValidLicense Then
                'Disable printing / exporting
                mnuPrint.Enabled = False

                If oTELicense.LicenseExpired Then
                    sbpDirections.Text = "Your license for this product has expired. Please contact MelnoDor, Inc. for an updated license key."
                Else
                    sbpDirections.Text = "Your license for this product is incorrect. Please contact MelnoDor, Inc. for an updated license key."
                End If

            End If

            pnlQuery.Refresh()
        Catch ex As Exception
            ' A Source that starts with "*" has already been tagged by an inner handler. Only an
            ' untagged exception gets this form's name before it is logged, and the same pattern
            ' repeats in every handler below.
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".mnuFileExit_Click"
            End If
            NewErrorLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the grid's data and reapplies the shared formatting. Path changes and the Clear
    ''' button use it, so a listing from a previous folder is not left on screen.
    ''' </summary>
    Public Sub RefreshGrid()
        Try
            grdMOBs.DataSource = Nothing

            FormatGrid(grdMOBs)

            grdMOBs.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Vertical
        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".RefreshGrid"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    Private Sub RowDoubleClick()
        Try
            Dim oAFCOSOrders As New twAFCOSOrders
            Dim convertedOrderId As Long

            ' The active row's ID must parse as a Long; any other value makes the double-click do
            ' nothing.
            If Long.TryParse(grdMOBs.ActiveRow.Cells("ID").Value.ToString(), convertedOrderId) Then
                ' Fetches the stored PDF bytes for that order and loads them into an Aspose
                ' document so they can be written to disk.
                Dim oDoc As Byte() = oAFCOSOrders.GetOrderPDF(convertedOrderId)

                Dim loadOptions As Aspose.Pdf.HtmlLoadOptions = New Aspose.Pdf.HtmlLoadOptions()
                Dim doc As Aspose.Pdf.Document = New Aspose.Pdf.Document(New MemoryStream(oDoc))

                ' One temp subfolder per day: the short date string loses its slashes to form a
                ' valid folder name, and the folder is created on first use.
                Dim tempFolder As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, DateTime.Now.ToShortDateString().Replace("/", ""))
                If Not System.IO.Directory.Exists(tempFolder) Then
                    System.IO.Directory.CreateDirectory(tempFolder)
                End If

                ' The file name is the order ID, an underscore and the long date with commas and
                ' spaces removed; for ID 42 it is "42_" plus that date text plus ".pdf".
                Dim generatedPdf As String = tempFolder & "/" & convertedOrderId.ToString() & "_" & DateTime.Now.ToLongDateString().Replace(",", "").Replace(" ", "") & ".pdf"
                doc.Save(generatedPdf)

                ' Opens the saved file with the shell's default handler for PDF files.
                ShellOpen(generatedPdf)
            End If
        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".RowDoubleClick"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    Private Sub DisplayOrderInIE(ByVal sFileName As String)

        Try

            Dim frm As frmBrowser

            ' oFrmBrowser builds a new browser form on every call, so each order opens in its own
            ' MDI child window.
            frm = oFrmBrowser()
            frm.MdiParent = Me.MdiParent

            frm.Show()
            frm.OpenURL(sFileName)

            frm = Nothing

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".DisplayOrderInIE"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    Private Sub DisplayOrderInTextBrowser(ByVal sFileName As String)

        Try
            Dim frm As frmTextBrowser

            frm = New frmTextBrowser
            ' The wait cursor is reset after the Try block, so it returns to an arrow even when
            ' opening fails.
            Me.Cursor = Cursors.WaitCursor
            frm.URL = sFileName
            frm.MdiParent = Me.MdiParent

            frm.Show()

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".DisplayOrderInTextBrowser"
            End If
            NewErrorLog(ex)
        End Try

        Me.Cursor = Cursors.Arrow

    End Sub
    ''' <summary>
    ''' Always creates a new browser form, replaces moFrmBrowser with it and makes it a child of
    ''' this form's MDI parent.
    ''' </summary>
    Private Function oFrmBrowser() As frmBrowser
        moFrmBrowser = New frmBrowser()
        moFrmBrowser.MdiParent = Me.MdiParent
        Return moFrmBrowser
    End Function
    Private Sub PrintOrderWithIE(ByVal sFileName As String, ByRef FrmBrowser As frmBrowser)

        Try
            Dim frm As frmBrowser

            frm = FrmBrowser

            frm.Show()
            frm.OpenURL(sFileName)


            ' Prints with no dialog and then hides the form. The caller's form instance is used,
            ' so the printer settings it reports can be copied into the fields.
            frm.PrintHTML(False)  'no user interaction
            frm.Hide()

            sOldPrinter = frm.OldPrinter
            sOldHeader = frm.OldHeader
            sOldFooter = frm.OldFooter

            frm = Nothing

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".DisplayOrderInIE"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    Private Sub grdMOBs_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMOBs.DoubleClick
        Try
            Dim oPoint As System.Drawing.Point = System.Windows.Forms.Control.MousePosition()
            ' Hit-tests the current mouse position so that a double-click on a header, scrollbar
            ' or empty area does not open an order.
            Dim oElement As Infragistics.Win.UIElement = grdMOBs.DisplayLayout.UIElement.ElementFromPoint(grdMOBs.PointToClient(oPoint))

            If Not (IsNothing(grdMOBs.ActiveRow)) Then
                If Not IsNothing(grdMOBs.ActiveRow.GetUIElement) Then
                    ' Group-by rows have no order ID, so they are excluded before the row element
                    ' is cast.
                    If Not grdMOBs.ActiveRow.GetType().Name.EndsWith("UltraGridGroupByRow") Then
                        Dim rowElement As Infragistics.Win.UltraWinGrid.RowUIElement = DirectCast(grdMOBs.ActiveRow.GetUIElement, Infragistics.Win.UltraWinGrid.RowUIElement)
                        ' Opens the order only when the clicked element lies inside the active
                        ' row's element.
                        If Not IsNothing(oElement) And Not IsNothing(oElement.GetAncestor(rowElement.GetType)) Then
                            Me.RowDoubleClick()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".grdMOBs_DoubleClick"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the candidate list from the folder in txtPath, using the file spec and the skip-files
    ''' option. It does not bind that list to the grid; the grid only ever shows stored orders.
    ''' </summary>
    Private Sub LoadGrid()
        Try
            Dim oMOB As New twMOB
            Dim xmlPath As String

            Cursor.Current = Cursors.WaitCursor
            WindowState = FormWindowState.Maximized

            ' Cleared first so a failed or empty scan leaves no rows from an earlier folder for
            ' PrepareToExport to import.
            _ordToImportTable = Nothing

            If System.IO.Directory.Exists(txtPath.Text) Then
                ' Must match the path that GetDataSource reads, because the listing is passed
                ' between them through this file.
                xmlPath = twGlobal.PERMSTempWorkingFolder & "\MOB\NGB_MOB.XML"

                Dim oDoc As XmlDocument = oMOB.GetDirFilesAFCOS(txtPath.Text, txtFileSpec.Text, chkSkipFiles.Checked)

                ' An empty document leaves _ordToImportTable as Nothing.
                If oDoc.HasChildNodes Then
                    oDoc.Save(xmlPath)
                    _ordToImportTable = GetDataSource()
                End If
            Else
                RefreshGrid()
            End If

            ' When the folder is missing, xmlPath stays Nothing and File.Exists returns False, so
            ' the delete is skipped; otherwise the listing is deleted once it has been read into
            ' the table.
            If File.Exists(xmlPath) Then
                File.Delete(xmlPath)
            End If

            Cursor.Current = Cursors.Arrow

        Catch ex As Exception
            Cursor.Current = Cursors.Arrow

            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".cmdFind_Click"
            End If

            NewErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Errors here are logged but not shown.
    ''' </summary>
    Private Sub LoadGridOrders(ByVal sWhere As String)

        ' An empty sWhere lists all stored orders. SetColumnHeaders rethrows, so a missing grid
        ' column is caught and logged here.
        Try
            Dim oAfcosMOB As New twAFCOSOrders

            grdMOBs.DataSource = oAfcosMOB.GetOrders(sWhere)
            SetColumnHeaders()
            FormatGrid(grdMOBs)
            GetRanks()

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".LoadGridOrders"
            End If
            NewErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads only the candidate list; importing needs PrepareToExport.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        LoadGrid()
    End Sub

    ''' <summary>
    ''' Builds the rank filter from the slash-separated RankList. Empty pieces are dropped, the rest
    ''' sorted, "All" put first, and the previous choice reselected. For example "SGT/CPT//PVT"
    ''' gives All, CPT, PVT, SGT, and a saved rank of PVT selects index 2.
    ''' </summary>
    Private Sub GetRanks()
        Dim colList As New List(Of String)
        Dim sList() As String
        Dim iCtr As Integer = 0

        Dim iSelectIndex As Integer = 0
        Dim sCurRank As String = ""

        If Not (RankList = "") Then
            sList = RankList.Split("/"c)
            For iCtr = 0 To sList.Length - 1
                If Not (sList(iCtr) = "") Then
                    colList.Add(sList(iCtr))
                End If
            Next

            ' Saved before binding because binding the list can raise SelectedIndexChanged, whose
            ' handler overwrites SelectedRank with the first item.
            sCurRank = SelectedRank

            colList.Sort()

            colList.Insert(0, "All")
            cboRank.DataSource = colList

            SelectedRank = sCurRank
            'Find where we stopped from last iteration and reselect that row...

            iSelectIndex = 0
            For Each sRank As String In colList
                If sRank = SelectedRank Then
                    Exit For
                Else
                    iSelectIndex += 1
                End If
            Next

            ' "All" is always inserted at index 0, so it is selected directly.
            If SelectedRank = "All" Then
                cboRank.SelectedIndex = 0
            Else
                cboRank.SelectedIndex = iSelectIndex
            End If

            ' The filter controls end hidden whichever rank is selected.
            cboRank.Visible = False
            lblRank.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Reads the saved listing into a table and, for each row whose Name, AdditionalKey and DocType
    ''' are all present, looks up the latest export_log date for that combination. Rows with any
    ''' null key keep blank ExportDate and ExportTime columns.
    ''' </summary>
    Private Function GetDataSource() As DataTable
        Dim files As DataTable = GetFile2(twGlobal.PERMSTempWorkingFolder & "\MOB\NGB_MOB.XML", System.Windows.Forms.Application.StartupPath & "\AFCOS.XSD")
        Dim exportedFile As DataTable
        Dim xlIdx As Long
        Dim exIdx As Long
        Dim sSQL As New System.Text.StringBuilder
        Dim sSQLStr As String
        Dim soldierName As String = String.Empty
        Dim additionalKey As String = String.Empty
        Dim DocType As String = String.Empty
        Dim ssn As String = String.Empty
        If (files.Rows.Count > 0) Then
            For xlIdx = 0 To files.Rows.Count - 1
                soldierName = String.Empty
                additionalKey = String.Empty
                DocType = String.Empty

                If Not IsDBNull(files.Rows(CInt(xlIdx))("Name")) And Not IsDBNull(files.Rows(CInt(xlIdx))("AdditionalKey")) And Not IsDBNull(files.Rows(CInt(xlIdx))("DocType")) Then
                    ' Hyphens are removed and spaces trimmed so the keys match the stored form;
                    ' "A-B " becomes "AB" and "12-345" becomes "12345".
                    soldierName = files.Rows(CInt(xlIdx))("Name").ToString.Replace("-", "").Trim
                    additionalKey = files.Rows(CInt(xlIdx))("AdditionalKey").ToString.Replace("-", "").Trim
                    DocType = CStr(files.Rows(CInt(xlIdx))("DocType"))

                    sSQL = New System.Text.StringBuilder
                    ' Single quotes are doubled so a value containing an apostrophe stays inside
                    ' the SQL string literal.
                    sSQL.Append("SELECT Max(Export_Date) As ExportDate FROM export_log Where Soldier_Name ='" & soldierName.Replace("'", "''") & "'")
                    sSQL.Append(" And AdditionalKey='" & additionalKey.Replace("'", "''") & "'")
                    sSQL.Append(" And Doc_Type = '" & DocType.Replace("'", "''") & "'")
                    sSQLStr = sSQL.ToString

                    'Reading from the db to find out whether the order has already been exported or not
                    exportedFile = DataSQL(sCN(), sSQLStr, CommandType.Text).Tables(0)
                    ' Max returns one row whose value is null when no export matches, so only a
                    ' real date fills the columns.
                    If exportedFile.Rows.Count > 0 Then
                        For exIdx = 0 To exportedFile.Rows.Count - 1
                            If Not IsDBNull(exportedFile.Rows(CInt(exIdx))("ExportDate")) Then
                                ' The date is split into "yyyy/MM/dd" and "HH:mm:ss" text to match
                                ' the string columns GetFile2 adds.
                                files.Rows(CInt(xlIdx))("ExportDate") = Format(Date.Parse(exportedFile.Rows(CInt(exIdx))("ExportDate").ToString), "yyyy/MM/dd")
                                files.Rows(CInt(xlIdx))("ExportTime") = Format(Date.Parse(exportedFile.Rows(CInt(exIdx))("ExportDate").ToString), "HH:mm:ss")
                            End If
                        Next
                    End If
                End If
            Next
        End If
        Return files
    End Function

    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try
            ' Clearing the path also raises txtPath_TextChanged, which repeats the resets below.
            txtPath.Text = ""
            RankList = ""
            SelectedRank = "All"

            cboRank.Visible = False
            lblRank.Visible = False

            RefreshGrid()
        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".cmdClear_Click"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the XML listing into a DataSet and returns its "File" table with two extra string
    ''' columns. The schema path is only opened and closed, so it must exist and be readable, but it
    ''' does not shape the data. If either file is missing or reading fails, the error is logged and
    ''' the function returns Nothing.
    ''' </summary>
    Private Function GetFile2(ByVal xmlFileName As String, ByVal xslFileName As String) As DataTable
        Try
            Dim oDSet As New DataSet
10:         If File.Exists(xmlFileName) And File.Exists(xslFileName) Then
                Dim oTR As StreamReader
                Dim oDoc As StreamReader
20:             oTR = New StreamReader(xslFileName)
                oTR.Close()
70:             oTR = New StreamReader(xmlFileName)
90:             oDoc = oTR
                ' oDoc and oTR refer to the same reader, so the Finally block closes the XML file
                ' even when ReadXml throws.
                Try
100:                oDSet.ReadXml(oTR)
                Finally
110:                oDoc.Close()
                End Try
120:            oDoc = Nothing
130:
            End If

            ' Added after loading so GetDataSource can write the export date and time into every
            ' row.
            Dim fileExportDateColumn As DataColumn = New DataColumn("ExportDate", Type.GetType("System.String"))
            Dim fileExportTimeColumn As DataColumn = New DataColumn("ExportTime", Type.GetType("System.String"))
            oDSet.Tables("File").Columns.Add(fileExportDateColumn)
            oDSet.Tables("File").Columns.Add(fileExportTimeColumn)

            GetFile2 = oDSet.Tables("File")

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".GetFile"
            End If
            NewErrorLog(ex)
        End Try

    End Function

    ''' <summary>
    ''' Hides the key and file-name columns and sets captions and widths. It orders the visible
    ''' columns as imported date, imported time, file name, order number, document type, effective
    ''' date, rank and soldier, and makes the band read-only. Every named column must exist in the
    ''' bound data, otherwise the lookup throws and the exception is rethrown to LoadGridOrders.
    ''' </summary>
    Private Sub SetColumnHeaders()
        Try
            Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = grdMOBs.DisplayLayout.Bands(0)

            band.Columns("ID").Hidden = True
            band.Columns("UniqueKey").Hidden = True
            band.Columns("SSN").Hidden = True
            band.Columns("AdditionalKey").Header.Caption = "Order #"
            band.Columns("AdditionalKey").Width = 40
            band.Columns("Rank").Header.Caption = "Rank"
            band.Columns("Rank").Width = 50
            band.Columns("Name").Header.Caption = "Soldier"
            band.Columns("Name").Width = 70
            band.Columns("EffectiveDate").Header.Caption = "Effective Date"
            band.Columns("EffectiveDate").Width = 70
            band.Columns("DocType").Header.Caption = "Document Type"
            band.Columns("DocType").Width = 70
            band.Columns("ExportDate").Header.Caption = "Imported Date"
            band.Columns("ExportDate").Width = 50
            band.Columns("ExportTime").Header.Caption = "Imported Time"
            band.Columns("ExportTime").Width = 50

            band.Columns("ORIFileName").Hidden = True

            band.Columns("ExportDate").Header.VisiblePosition = 1
            band.Columns("ExportTime").Header.VisiblePosition = 2
            band.Columns("FileName").Header.VisiblePosition = 3
            band.Columns("AdditionalKey").Header.VisiblePosition = 4
            band.Columns("DocType").Header.VisiblePosition = 5
            band.Columns("EffectiveDate").Header.VisiblePosition = 6
            band.Columns("Rank").Header.VisiblePosition = 7
            band.Columns("Name").Header.VisiblePosition = 8

            band.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False

            band = Nothing
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".SetColumnHeaders"
            End If
            Throw ex
        End Try

    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Try
            Dim oResult As DialogResult

            oFolderBrowserDlg.Description = "Select default directory."
            oResult = oFolderBrowserDlg.ShowDialog()

            If oResult = DialogResult.OK Then
                ' Setting the path raises txtPath_TextChanged, which clears the grid before the
                ' next load.
                txtPath.Text = oFolderBrowserDlg.SelectedPath
            End If
        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".cmdBrowse_Click"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click

    End Sub

    ''' <summary>
    ''' Progress from the interface is forwarded to the overlay only in interactive use; auto-run
    ''' imports stay silent.
    ''' </summary>
    Private Sub _PERMSInterface_Progress(ByVal sAction As String, ByVal sMessage As String, ByVal iCurrentCount As Integer, ByVal iTotalCount As Integer) Handles _PERMSInterface.Progress
        If _autoRunImport = False Then
            Me.Progress(sAction, sMessage, iCurrentCount, iTotalCount)
        End If
    End Sub

    ''' <summary>
    ''' Shows progress in a centred overlay control. iCurrentCount must lie between 0 and
    ''' iTotalCount, because the progress bar rejects a value above its Maximum.
    ''' </summary>
    Private Sub Progress(ByVal sAction As String, ByVal sMessage As String, ByVal iCurrentCount As Integer, ByVal iTotalCount As Integer)
        If IsNothing(mctlProgress) Then
            mctlProgress = New ctlProgress
            Me.Controls.Add(mctlProgress)
            mctlProgress.Hide()
            ' Centres the overlay; a form 800 wide and a control 300 wide give Left = 250.
            mctlProgress.Left = CInt((Me.Width - mctlProgress.Width) / 2)
            mctlProgress.Top = CInt((Me.Height - mctlProgress.Height) / 2)
            mctlProgress.lblWarning.Text = ""
            mctlProgress.BringToFront()
            mctlProgress.Show()
        End If
        ' Recentred on every call so the overlay follows a resized form.
        mctlProgress.Left = CInt((Me.Width - mctlProgress.Width) / 2)
        mctlProgress.Top = CInt((Me.Height - mctlProgress.Height) / 2)
        mctlProgress.lblTitle.Text = sAction
        mctlProgress.pbProgress.Minimum = 0
        mctlProgress.pbProgress.Maximum = iTotalCount
        mctlProgress.pbProgress.Value = iCurrentCount
        mctlProgress.lblProgress.Text = sMessage
        mctlProgress.lblWarning.Text = ""
        ' Lets the form repaint during the long, single-threaded import loop.
        Application.DoEvents()
    End Sub

    Private Sub frmMOB_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            Dim oMOB As New twMOB

            ' Empties the MOB temp folder that LoadGrid uses for the listing file.
            oMOB.CleanDir(twGlobal.PERMSTempWorkingFolder & "\MOB\")
        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".frmMOB_Closing"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    Private Sub grdMOBs_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdMOBs.AfterSelectChange
        Try
            Dim oTELicense As twLicenseKey = New twLicenseKey()

            If oTELicense.CheckValidLicense Then

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".grdMOBs_AfterSelectChange"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    Private Sub txtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ' Any path edit resets the rank filter and clears the grid. _ordToImportTable is left as
        ' it is; LoadGrid resets it on the next load.
        RankList = ""
        SelectedRank = "All"

        cboRank.Visible = False
        lblRank.Visible = False

        RefreshGrid()
    End Sub

    Private Sub cboRank_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRank.SelectedIndexChanged
        ' Keeps SelectedRank in step with the combo, which GetRanks relies on when it reselects
        ' after rebinding.
        SelectedRank = cboRank.SelectedValue.ToString
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            Dim oResult As DialogResult

            oFolderBrowserDlg.Description = "Select default directory."
            oResult = oFolderBrowserDlg.ShowDialog()

            ' Only a confirmed folder choice starts the load and import; a cancelled dialog
            ' changes nothing.
            If oResult = DialogResult.OK Then
                txtPath.Text = oFolderBrowserDlg.SelectedPath
                LoadGrid()
                PrepareToExport()

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".btnImport_Click"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    Private Sub PrepareToExport()

        ' The configured import directory must exist; otherwise the problem is logged with a hint
        ' about where to set it, and nothing is imported.
        Dim Impdir As String = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
        If Not System.IO.Directory.Exists(Impdir) Then
            NewErrorLog(New Exception("Invalid destination folder '" & Impdir & "'. You can enter the correct path through 'File->Configuration->System->PERMS XML Import Directory'."))
            Exit Sub

        End If

        Dim sPath As String = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)

        'Check to see if we CAN write to the path
        Try
            ' Proves write access by creating and deleting a probe file; any failure is logged and
            ' the import is abandoned before any order is processed.
            Dim testFile As FileStream = File.Create(sPath & "\WriteAccessTest.txt")
            testFile.Close()
            File.Delete(sPath & "\WriteAccessTest.txt")
        Catch ex As Exception
            NewErrorLog(ex)
            Exit Sub
        End Try

        'Check to see if we CAN write to the tempfolder
        sPath = twGlobal.MyDocumentsExportTempFolder()
        Try
            Dim testFile As FileStream = File.Create(sPath & "\WriteAccessTest.txt")
            testFile.Close()
            File.Delete(sPath & "\WriteAccessTest.txt")
        Catch ex As Exception
            NewErrorLog(ex)
            Exit Sub
        End Try


        ' Both branches end with the grid listing stored orders, because ExportAllOrders calls
        ' LoadGridOrders when it finishes.
        If (_ordToImportTable IsNot Nothing) AndAlso (_ordToImportTable.Rows.Count > 0) Then
            Me.ExportAllOrders()
        Else
            LoadGridOrders("")
        End If
    End Sub

    ''' <summary>
    ''' For each candidate row whose file exists, this validates the effective date and checks for
    ''' an existing record. It converts the file to a PDF without blank pages, saves it to the temp
    ''' folder and stores it with ExportLog_Insert or ExportLog_UPDATE. It then reads the file's
    ''' text and queues both files for deletion. A failed row is traced, counted in lNumOrdNotImp
    ''' and skipped, and the remaining rows continue.
    ''' </summary>
    Private Sub ExportAllOrders()

        Dim ExportDir As String = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
        Dim PERMSDir As String = twGlobal.MyDocumentsExportTempFolder()

        Dim chooseSave As Boolean = False
        Dim cmdlnFrm As New frmExportDialog
        Dim ImgxFrm1 As New frmBrowser
        Dim frmBtchName As frmBatchName
        Dim bAllSuc As Boolean = True
        Dim bFirstSuc As Boolean = True
        Dim Afcos As New twAFCOSOrders
        Dim sNotSuc As String = ""
        Dim bImpError As Boolean = False
        Dim lNumOrdNotImp As Integer = 0

        ' File names are appended directly to PERMSDir, so it must end with a backslash.
        If PERMSDir.EndsWith("\") = False Then
            PERMSDir = PERMSDir + "\"
        End If

        If Not (_ordToImportTable Is Nothing) Then
            If _ordToImportTable.Rows.Count > 0 Then

                Me.Cursor = Cursors.WaitCursor
                ' The batch name lasts for this run only and is cleared in sBatchName once the run
                ' ends.
                sBatchName = BatchName("AFCOS", "")
                _PERMSInterface.StartNewExport(sBatchName, PERMSDir, ExportDir, System.Environment.UserName, GetValue(enConfigKey.LICENSEE_STATE, False))

                Dim Imgx As New twImgx

                ' The browser form is prepared for printing and kept behind other windows for the
                ' whole loop, then completed and closed after the last row.
                With ImgxFrm1
                    .MdiParent = Me.ParentForm
                    .PrepareToPrint()
                    .Show()
                    .SendToBack()
                End With


                ' Index advances only for rows that reach the end of the loop body; rows left
                ' early with Continue For do not advance it.
                Dim Index As Integer = 1
                Dim sName As String = String.Empty
                Dim sEffectiveDate As String = String.Empty
                Dim sSoldierSSN As String = String.Empty
                Dim sSoldierRank As String = String.Empty
                Dim sOdersName As String = String.Empty
                Dim sOrdURLName As String = String.Empty
                Dim sOrdPDFName As String = String.Empty
                Dim sOrdTiffName As String = String.Empty
                Dim bGenerateAsPdf As Boolean = True
                Dim strToConvert As String = String.Empty
                Dim bytStrToConvert As Byte()
                Dim bNeedsInsert As Boolean
                Dim arraySpecialManagEOPChars As List(Of String) = New List(Of String)()

                For Each row As DataRow In _ordToImportTable.Rows

                    bNeedsInsert = False

                    Dim sExportedFile As String = row("FileName").ToString()
                    ' Rows whose listed file no longer exists are passed over without any log
                    ' entry.
                    If File.Exists(sExportedFile) = True Then
                        sSoldierSSN = ""
                        sSoldierSSN = Replace(Trim(row("SSN").ToString()), "-", "")

                        sName = ""
                        sName = row("Name").ToString()

                        sEffectiveDate = ""
                        sEffectiveDate = row("EffectiveDate").ToString()

                        ' The personnel ID is looked up from the hyphen-free SSN and used for the
                        ' duplicate check and for the stored record.
                        Dim iPersonelID As Guid = Afcos.GetPersonelIdFromSSN(sSoldierSSN)
                        Dim sOriFileName As String = row("ORIFileName").ToString

                        sSoldierRank = row("Rank").ToString()

                        sOdersName = ""
                        sOdersName = Trim(row("AdditionalKey").ToString())
                        ' The hyphen-free key is used in the file name and in the database calls,
                        ' while sOdersName keeps the hyphens for messages.
                        Dim sAdditionalKeyStr = Replace(sOdersName, "-", "").Trim
                        ' The literal text "null" is stored and logged when the row has no
                        ' document type.
                        Dim sDocTypeString As String = "null"

                        If Not IsNothing(row("DocType")) Then
                            If Not row("DocType").ToString = "" Then
                                sDocTypeString = row("DocType").ToString
                            End If
                        End If

                        NewTraceLogEntry("Processing AFCOS Orders, Order ID #" & sOdersName)
                        bFirstSuc = False

                        sOrdURLName = String.Empty
                        sOrdTiffName = String.Empty
                        sOrdPDFName = String.Empty

                        ' A non-empty key gives a name like "AFCOS_12345_" followed by month, day,
                        ' year, 12-hour hour, minutes, seconds and milliseconds; without a key
                        ' only the timestamp follows "AFCOS_".
                        If sAdditionalKeyStr > "" Then
                            sOrdURLName = "AFCOS_" & sAdditionalKeyStr & "_" & DateTime.Now.ToString("MMddyyyyhhmmssfff")
                        Else
                            sOrdURLName = "AFCOS_" & DateTime.Now.ToString("MMddyyyyhhmmssfff")
                        End If

                        ' bGenerateAsPdf is set to True above, so the name ends in ".pdf".
                        sOrdPDFName = sOrdURLName & IIf(bGenerateAsPdf = True, ".pdf", ".html")
                        sOrdTiffName = sOrdURLName & ".TIF"

                        If _autoRunImport = False Then
                            Progress("Importing AFCOS Orders [" & Index & " of " & _ordToImportTable.Rows.Count & "]...", "Converting Order #" & sOdersName & " for " & sName & "...", Index, _ordToImportTable.Rows.Count)
                        End If

                        Dim eff As DateTime

                        Try
                            ' The effective date must be exactly eight year-month-day digits with
                            ' a year of 1900 or later. A wrong format makes ParseExact throw, an
                            ' early year throws explicitly, and both cases skip the row as an
                            ' error.
                            If DateTime.ParseExact(sEffectiveDate, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo).Year < 1900 Then
                                Throw New Exception
                            End If
                        Catch ex As Exception
                            NewTraceLogEntry("The order " & sAdditionalKeyStr.Trim & " (" & sDocTypeString & ") for the soldier " & sName.Trim & " has an invalid effective date of " & sEffectiveDate.Trim & ".")
                            bImpError = True
                            lNumOrdNotImp = lNumOrdNotImp + 1

                            Continue For

                        End Try

                        Dim lOrderID As Long = -1
                        ' Parsing again cannot fail here, because the same text just passed the
                        ' check above.
                        eff = DateTime.ParseExact(sEffectiveDate, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo)


                        ' lOrderID starts at -1 and is passed to FileExist; when a record exists,
                        ' the update branch hands it to ExportLog_UPDATE.
                        If (Afcos.FileExist(iPersonelID, sOriFileName, sAdditionalKeyStr, lOrderID) = True) Then

                            ' With the skip option checked, an existing order is left untouched;
                            ' otherwise it is overwritten rather than inserted a second time.
                            If (chkSkipOrders.Checked = True) Then

                                NewTraceLogEntry("Order ID #" & sOdersName & " it's going to be skipped because already exist in the database.")
                                Continue For

                            Else
                                bNeedsInsert = True
                            End If


                        End If


                        NewTraceLogEntry("Converted file ," & PERMSDir & sOrdPDFName)

                        PrintJobStarting(sOrdTiffName)

                        If bGenerateAsPdf = True Then
                            Try

                                Dim loadOptions As Aspose.Pdf.HtmlLoadOptions = New Aspose.Pdf.HtmlLoadOptions()
                                Dim doc As Aspose.Pdf.Document = New Aspose.Pdf.Document(New MemoryStream(System.IO.File.ReadAllBytes(sExportedFile)), loadOptions)

                                ' Aspose page numbers start at 1, so the counter starts at 1 to
                                ' record deletable pages by their real numbers.
                                Dim pageCount As Integer = 1
                                Dim arrayIndexToDelete As List(Of Integer) = New List(Of Integer)()

                                ' This is going to parse the pages of the pdf and delete the ones that have no content
                                For Each page As Aspose.Pdf.Page In doc.Pages
                                    ' A page is dropped when it has no content, annotations or images,
                                    ' or when it has no extractable text and no images. A page
                                    ' holding only an image and no text is kept.
                                    If ((page.Contents.Count = 0) And (page.Annotations.Count = 0) And (page.Resources.Images.Count = 0)) Or (PdfPageHasNoText(page) And (page.Resources.Images.Count = 0)) Then
                                        arrayIndexToDelete.Add(pageCount)
                                    End If
                                    pageCount = pageCount + 1
                                Next

                                ' Deleting after the loop keeps page numbers stable while they are
                                ' being collected.
                                If (arrayIndexToDelete.Count > 0) Then
                                    doc.Pages.Delete(arrayIndexToDelete.ToArray())
                                End If

                                ' The saved PDF is read back from disk so the stored bytes are
                                ' exactly the file written.
                                doc.Save(PERMSDir & sOrdPDFName)

                                If bNeedsInsert = False Then
                                    Afcos.ExportLog_Insert(sAdditionalKeyStr, sSoldierRank, sDocTypeString, eff, System.Environment.UserName, System.DateTime.Now, sName, iPersonelID, sOriFileName, File.ReadAllBytes(PERMSDir & sOrdPDFName))
                                Else
                                    Afcos.ExportLog_UPDATE(lOrderID, sAdditionalKeyStr, sSoldierRank, sDocTypeString, eff, System.Environment.UserName, System.DateTime.Now, sName, iPersonelID, sOriFileName, File.ReadAllBytes(PERMSDir & sOrdPDFName))
                                End If

                            Catch ex As Exception
                                ' A conversion or storage failure skips the row before its files
                                ' are queued, so the source file stays in the folder.
                                NewTraceLogEntry("The order " & sAdditionalKeyStr.Trim & " (" & sDocTypeString & ") for the soldier " & sName.Trim & " could not be converted or stored.")
                                NewErrorLog(ex)
                                bImpError = True
                                lNumOrdNotImp = lNumOrdNotImp + 1

                                Continue For
                            End Try
                        End If
                        NewTraceLogEntry("File conversion complete." & PERMSDir & sOrdPDFName)


                        ' The order file is also parsed as HTML and the inner text of its
                        ' top-level nodes is collected, with the non-breaking space entity
                        ' replaced by a space. ASCII encoding turns any non-ASCII character into
                        ' "?".
                        Try 'Next we read the ASCII version of the file
                            strToConvert = String.Empty
                            Using sr As New StreamReader(sExportedFile)
                                Dim data As String = sr.ReadToEnd()
                                Dim doc As HtmlAgilityPack.HtmlDocument = New HtmlAgilityPack.HtmlDocument()
                                doc.LoadHtml(data)

                                strToConvert = String.Empty

                                For Each docNode As HtmlAgilityPack.HtmlNode In doc.DocumentNode.ChildNodes
                                    strToConvert += docNode.InnerText
                                    strToConvert = strToConvert.Replace("&nbsp;", " ")
                                Next

                                bytStrToConvert = System.Text.Encoding.ASCII.GetBytes(strToConvert)

                            End Using


                            ' Deletion waits until after the loop; the source file and its PDF are
                            ' both queued here.
                            arraySpecialManagEOPChars.Add(sExportedFile)
                            arraySpecialManagEOPChars.Add(PERMSDir & sOrdPDFName)

                        Catch ex As Exception
                            NewTraceLogEntry("The order " & sAdditionalKeyStr.Trim & " (" & sDocTypeString & ") for the soldier " & sName.Trim & ". Error deleting file, " & sOrdPDFName & "!")
                            bImpError = True
                            lNumOrdNotImp = lNumOrdNotImp + 1

                        End Try

                        ' A global terminate request stops the remaining rows, but the queued
                        ' files are still deleted and the grid reloaded.
                        If gTerminateApp = True Then
                            Exit For
                        End If

                    End If

                    Index = Index + 1
                Next
                ImgxFrm1.PrintingComplete()
                ImgxFrm1.Close()

                For Each fileToDelete As String In arraySpecialManagEOPChars
                    File.Delete(fileToDelete)
                Next

                If Not (sNotSuc = "") Then
                    NewTraceLogEntry("Not Exported Files: " & sNotSuc)
                End If

                If bImpError = True Then
                    ' Only the count is traced here; the per-order reasons are already in the
                    ' trace and error logs.
                    NewTraceLogEntry(lNumOrdNotImp.ToString & " orders were not imported due to errors. View the error log for details.")
                End If

                LoadGridOrders("")

                ' Removing the overlay means the next import builds and centres a fresh one.
                Me.Controls.Remove(mctlProgress)
                mctlProgress = Nothing
                Me.Cursor = Cursors.Arrow
            Else
                NewTraceLogEntry("Please select at least one record to export!")
            End If
            sBatchName = ""
        End If

    End Sub

    ''' <summary>
    ''' Reports whether a page has no extractable text, with text made only of whitespace counting
    ''' as none. ExportAllOrders combines this with an image check to decide which pages to drop.
    ''' </summary>
    Private Function PdfPageHasNoText(ByVal page As Aspose.Pdf.Page) As Boolean

        ' Instantiate TextAbsorber object
        Dim absorber As Aspose.Pdf.Text.TextAbsorber = New Aspose.Pdf.Text.TextAbsorber()
        ' Accept the absorber
        page.Accept(absorber)
        ' Get the extracted text
        Dim extractedText As String = absorber.Text
        If extractedText.Trim().Length = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.Search()
    End Sub
    ''' <summary>
    ''' Loads stored orders matching the where text and resets the active row and cell appearance.
    ''' </summary>
    Public Sub RefreshGrid(ByVal sWhereClause As String)
        Try
            Me.LoadGridOrders(sWhereClause)

            ' To remove blue coloring
            grdMOBs.DisplayLayout.Override.ActiveCellAppearance.Reset()
            grdMOBs.DisplayLayout.Override.ActiveRowAppearance.Reset()

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".RefreshGrid"
            End If
            NewErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds filter criteria on twAFCOSOrders from the SSN with hyphens removed, the effective
    ''' date range and the document type. The resulting where clause is used only when it is
    ''' non-empty, so no criteria lists all stored orders.
    ''' </summary>
    Private Sub Search()

        Dim oAFCOS As New twAFCOSOrders
        Dim sWhere As String = String.Empty


        With oAFCOS
            .AddSSN(Replace(Trim(txtSoldierSSN.Text), "-", ""))
            ' An unchecked picker passes an empty string, so either end of the range can be left
            ' open.
            .AddDateEffectivetRange(CheckDate(dtEffectiveFrom), CheckDate(dtEffectiveTo))
            .AddDocumentType(txtDocumentType.Text)

            If .WhereClause <> String.Empty Then
                sWhere = .WhereClause()
            End If

            RefreshGrid(sWhere)

            WindowState = FormWindowState.Maximized
        End With

    End Sub
    ''' <summary>
    ''' Returns the picker's date as a short date string in the current culture, or an empty string
    ''' when the picker is unchecked.
    ''' </summary>
    Private Function CheckDate(ByVal dtPick As DateTimePicker) As String
        Try
            If dtPick.Checked = True Then
                CheckDate = dtPick.Value.ToShortDateString
            Else
                CheckDate = ""
            End If

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*" & TypeName(Me) & ".CheckDate"
            End If

            Throw ex
        End Try
    End Function

    Private Sub btnViewErrorLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewErrorLog.Click
        ' The same log form shows the trace log here and the error log in the handler below.
        Dim appTrace As New FrmTraceAndErrorLog
        appTrace.ShowLog("trace")
    End Sub

    Private Sub btnVErrLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVErrLog.Click
        Dim appTrace As New FrmTraceAndErrorLog
        appTrace.ShowLog("error")
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs once the form is visible, so auto-run imports happen after construction and end by
    ''' closing the form.
    ''' </summary>
    Private Sub frmAFCOSOrdImp_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If _autoRunImport = True Then
            LoadGrid()
            PrepareToExport()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Joins the IDs captured before the delete into a comma-separated list and passes it to
    ''' twAFCOSOrders.Delete; IDs 5 and 9 become "5, 9". When no IDs were captured, nothing is sent.
    ''' </summary>
    Private Sub grdMOBs_AfterRowsDeleted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdMOBs.AfterRowsDeleted
        Dim rowsToDelete As String = ""

        For Each rowtd As String In _ListToDelete
            rowsToDelete &= rowtd & ", "
        Next
        If rowsToDelete <> "" Then
            'Remove the last comma
            Dim iPos As Integer = rowsToDelete.LastIndexOf(",")
            rowsToDelete = rowsToDelete.Substring(0, iPos)
            Dim oAFCOS As New twAFCOSOrders
            oAFCOS.Delete(rowsToDelete)
        End If

    End Sub

    ''' <summary>
    ''' The list is cleared first so it holds only the rows of the current delete, which may span
    ''' several rows.
    ''' </summary>
    Private Sub grdMOBs_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles grdMOBs.BeforeRowsDeleted

        ' Note: More than one row can be deleted at a time
        _ListToDelete.Clear()
        Dim rows As UltraGridRow() = e.Rows

        Dim i As Integer
        For i = 0 To rows.Length - 1
            Dim row As UltraGridRow = rows(i)
            _ListToDelete.Add(row.Cells("ID").Value.ToString())

        Next i

    End Sub
End Class
