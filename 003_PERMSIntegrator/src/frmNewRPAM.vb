' Lets the user filter report rows by name, effective date range and unit or sequence code, shows
' the matches in an Infragistics grid, opens one report on double-click, and exports the selected
' rows as a batch through PERMSInterface. Search, and btnSQL_Click in the same way, clears
' msWhereClause and then calls AddName, AddEffectiveDateRange and AddUPC, which each append
' through AddClause. RefreshGrid and LoadGrid then fetch and bind the rows. For export,
' mnuPrint_Click first checks that three folders can be written to and then calls ExportOrders.
' ExportOrders caches each row's report as an .rtf file in the working folder, converts it to
' TIFF, extracts its text, adds it to the batch and finally refreshes the export date cells from
' export_log. Both the export loop and the PERMSInterface Progress event drive one shared progress
' overlay, which is created on first use.
Imports Infragistics.Win.UltraWinGrid

Public Class frmNewRPAM

    ''' <summary>
    ''' Created lazily by Progress the first time it is needed. After an export, or on an error, it
    ''' is set back to Nothing so that the next run builds a new overlay.
    ''' </summary>
    Private mctlProgress As ctlProgress

#Region " Variables "
    ''' <summary>
    ''' Declared WithEvents so that its Progress event reaches _PERMSInterface_Progress. The form
    ''' keeps one instance for its lifetime, and every batch started by ExportOrders runs through
    ''' it.
    ''' </summary>
    Private WithEvents _PERMSInterface As New PERMSInterface
    ''' <summary>
    ''' Collects the filter as the Add methods append to it. Callers must clear it to "" before
    ''' building a new filter, or the clauses from the previous search are still ANDed in.
    ''' </summary>
    Private msWhereClause As String
#End Region

#Region "Where Clause Methods"
    ''' <summary>
    ''' Wraps each clause in parentheses and joins it to the earlier ones with AND. Len of Nothing
    ''' or "" is 0, so the first clause gets no leading AND. For example, AddName followed by an
    ''' exact UPC gives "((UPPER(...) like '%SMITH%')) AND (O.UPC = 'X')".
    ''' </summary>
    Private Sub AddClause(ByVal sClause As String)

        Try
            If Len(msWhereClause) > 0 Then
                msWhereClause = msWhereClause & " AND "
            End If
            msWhereClause = msWhereClause & "(" & sClause & ")"
        Catch ex As Exception
            ' Only the first handler to catch an error tags Source with "*" and its own method
            ' name. Outer handlers see the star and leave it alone, so HandleEx reports the
            ' innermost method.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddClause"
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' A name that is blank or only whitespace adds nothing. Otherwise both sides are uppercased
    ''' and wrapped in % wildcards, giving a case-insensitive substring match. Single quotes are
    ''' doubled so that, for example, O'NEIL becomes O''NEIL inside the quoted literal.
    ''' </summary>
    Public Sub AddName(ByVal sName As String)
        Dim sClause As String
        Try
            If Len(Trim(sName)) > 0 Then
                sClause = "(UPPER(S.SOLDIER_NAME) like '%" & Trim(sName).ToUpper.Replace("'", "''") & "%')"
                AddClause(sClause)
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddName"
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The compared column is named by configuration. Each bound is applied on its own, so a range
    ''' can be open on either end.
    ''' </summary>
    Public Sub AddEffectiveDateRange(ByVal StartDate As Date, ByVal EndDate As Date)
        Dim sDateField As String
        Try
            sDateField = GetValue(enConfigKey.EFFECTIVEDATEFORRPAMNGB23, False)

            If IsDate(StartDate) Then
                ' A Date that equals Nothing is Date.MinValue, which is what CheckDate returns for
                ' an unchecked picker. In that case this bound is left out.
                If StartDate <> Nothing Then
                    ' to_char turns the column into YYYY-MM-DD text. Text in that fixed format
                    ' sorts in the same order as the dates, so string comparison with the picker
                    ' value works. The start bound is inclusive.
                    AddClause("to_char(SR." & sDateField & ",'YYYY-MM-DD') >= '" & StartDate.ToString("yyyy-MM-dd").Trim & "'")
                End If
            Else
                Err.Raise(vbObjectError, , "Invalid date!")
            End If
            If IsDate(EndDate) Then
                If EndDate <> Nothing Then
                    ' The format keeps only the day and drops the time. Because of that, any row
                    ' on the end day still matches.
                    AddClause("to_char(SR." & sDateField & ",'YYYY-MM-DD') <= '" & EndDate.ToString("yyyy-MM-dd").Trim & "'")
                End If
            Else
                Err.Raise(vbObjectError, , "Invalid date!")
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddEffectiveDateRange"
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' With subordinates, the filter is a prefix LIKE on RPT_SEQ_CODE, so every organization whose
    ''' sequence code starts with the chosen one is included. Without subordinates, the filter is an
    ''' exact UPC match. Only one of the two inputs is used. If that input is blank, no clause is
    ''' added.
    ''' </summary>
    Public Sub AddUPC(ByVal sUPC As String, ByVal sSeqCode As String, ByVal bIncludeSubordinates As Boolean)
        Dim sClause As String
        Try
            If bIncludeSubordinates = True Then
                If Len(Trim(sSeqCode)) > 0 Then
                    sClause = "O.RPT_SEQ_CODE LIKE '" & Trim(sSeqCode).Replace("'", "''") & "%'"
                    AddClause(sClause)
                End If
            Else
                If Len(Trim(sUPC)) > 0 Then
                    sClause = "O.UPC = '" & Trim(sUPC).Replace("'", "''") & "'"
                    AddClause(sClause)
                End If
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddUPC"
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Maps the picker's checkbox to a value. Checked returns the picker's date. Unchecked returns
    ''' Nothing, which is DateTime.MinValue, and AddEffectiveDateRange treats that as no bound.
    ''' </summary>
    Private Function CheckDate(ByVal dtPick As DateTimePicker) As DateTime

        Try
            If dtPick.Checked = True Then
                Return dtPick.Value
            Else
                Return Nothing
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".CheckDate"
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' These column keys must exist in the table that GetFiles returns, or the indexer throws. The
    ''' hidden columns stay in the bound table because ExportOrders and RowDoubleClick read them
    ''' from the cells.
    ''' </summary>
    Private Sub SetColumnHeaders()

        Try
            With CType(Me.grdRPAMs.DisplayLayout.Bands(0), Infragistics.Win.UltraWinGrid.UltraGridBand)
                .Columns("SSN").Hidden = True
                .Columns("UPC").Hidden = True
                .Columns("FileName").Hidden = True
                .Columns("LAST_CLOSE_AYEDT").Hidden = True
                .Columns("SOLDIEROID").Hidden = True
                .Columns("REPORT_RUN_DT").Hidden = True
                .Columns("EffectiveDate").Header.Caption = "Effective Date"
                .Columns("EffectiveDate").Format = "yyyy-MM-dd"
                .Columns("EffectiveDate").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DateTime
                .Columns("Soldier").Header.Caption = "Soldier"
                .Columns("Organization").Header.Caption = "Organization"
                .Columns("Reason").Header.Caption = "Reason"
                ' ExportDate and ExportTime are written by Process_ExportLog after an export.
                .Columns("ExportDate").Header.Caption = "Exported Date"
                .Columns("ExportTime").Header.Caption = "Exported Time"
            End With
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".SetColumnHeaders"
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The columns exist only after DataBind, so captions and formatting must come after it. Errors
    ''' are reported through HandleEx and are not rethrown, so a failed load does not stop Search.
    ''' </summary>
    Private Sub LoadGrid(Optional ByVal sWhereClause As String = "")
        Try
            Dim oRPAM As New twRPAM
            Dim dtRPAM As DataTable
            dtRPAM = oRPAM.GetFiles(sWhereClause)
            Me.grdRPAMs.DataSource = dtRPAM
            Me.grdRPAMs.DataBind()
            SetColumnHeaders()
            FormatGrid(Me.grdRPAMs)
            Me.grdRPAMs.DisplayLayout.Scrollbars = Scrollbars.Automatic
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".LoadGrid"
            HandleEx(ex, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Search reaches LoadGrid through this public wrapper.
    ''' </summary>
    Public Sub RefreshGrid(ByVal sWhereClause As String)
        Try
            Me.LoadGrid(sWhereClause)
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".RefreshGrid"
            HandleEx(ex, Erl)
        End Try
    End Sub

#End Region

#Region "Search Methods, Events, and Functions"
    ''' <summary>
    ''' Exceptions thrown while the clause is built are not caught here. They go to cmdFind_Click,
    ''' which reports them and restores the cursor.
    ''' </summary>
    Private Sub Search()

        Cursor.Current = Cursors.WaitCursor

        frmMain.statusStripBottom.Text = "Querying RPAM Soldier Annual Report..."
        ' DoEvents lets the status text paint before the query blocks the UI thread.
        Application.DoEvents()
        ' Clearing is required because the Add methods only ever append.
        msWhereClause = ""
        AddName(txtSoldierName.Text)
        AddEffectiveDateRange(CheckDate(dtStartRange), CheckDate(dtEndRange))
        AddUPC(txtUPC.Text, txtSeqCode.Text, ckboxIncludeSubordinates.Checked)
        RefreshGrid(msWhereClause)
        Me.WindowState = FormWindowState.Maximized
        Cursor.Current = Cursors.Arrow
        frmMain.statusStripBottom.Text = ""

    End Sub
    ''' <summary>
    ''' Builds the same filter as Search, but shows the SQL text from Get_SQL_Command instead of
    ''' running it. The two builders must be kept in step when a filter is added.
    ''' </summary>
    Private Sub btnSQL_Click(sender As System.Object, e As System.EventArgs) Handles btnSQL.Click
        msWhereClause = ""
        AddName(txtSoldierName.Text)
        AddEffectiveDateRange(CheckDate(dtStartRange), CheckDate(dtEndRange))
        AddUPC(txtUPC.Text, txtSeqCode.Text, ckboxIncludeSubordinates.Checked)

        Dim oTWFORM As New twRPAM
        frmError.ShowCommand(oTWFORM.Get_SQL_Command(msWhereClause))

    End Sub
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            Search()
        Catch ex As Exception
            HandleEx(ex, 0)
        Finally
            ' Restores the cursor even when Search threw partway, because Search only resets it on
            ' its last lines.
            Cursor.Current = Cursors.Arrow
        End Try

    End Sub
    ''' <summary>
    ''' Unchecking the pickers makes CheckDate return Nothing, so the next search has no date
    ''' bounds. The subordinates checkbox is not touched.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try
            txtSoldierName.Text = ""
            txtUPC.Text = ""
            txtSeqCode.Text = ""
            dtEndRange.Checked = False
            dtStartRange.Checked = False

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdClear_Click"
            HandleEx(ex, Erl)
        End Try

    End Sub
    ''' <summary>
    ''' After the modal lookup closes, both the UPC and the sequence code are copied into the text
    ''' boxes. AddUPC later uses one of them, depending on the subordinates checkbox.
    ''' </summary>
    Private Sub cmdFindOrganization_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindOrganization.Click
        Try
            Dim frmFO As New frmFindOrganization
            frmFO.ShowInTaskbar = False
            frmFO.ShowDialog()
            txtUPC.Text = frmFO.SelectedValue("orgstrUPC")
            txtSeqCode.Text = frmFO.SelectedValue("orgstrSequence")

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdClear_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

#End Region

#Region "Display Report Methods, Events, and Functions"

    ''' <summary>
    ''' Runs a preflight before any export. The destination folder must exist, and three folders
    ''' must pass a write probe. On the first failure a message is shown and the method returns, so
    ''' no batch is started.
    ''' </summary>
    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click

        'Export Configuration
        Dim sDestinationHTML As String
        Dim sDestinationSSN As String
        Dim sExportTempDirectory As String

        Try

            'Export Configuration
            'Check the following folders to ensure if they are accessible or not
            '1. "PERMSTempWorkingFolder\RPAM\
            '2. Destination Folder
            '3. My Documents Export Files Temp Folder

            sDestinationHTML = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
            If IO.Directory.Exists(sDestinationHTML) = False Then
                MessageBox.Show("Invalid destination folder '" + sDestinationHTML + "'. You can enter the correct path through 'File->Configuration->System->PERMS XML Import Directory'.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                Try
                    ' Creating and then deleting a file is a direct test of write permission. Any
                    ' exception, including a missing folder, is treated as no access.
                    Dim nwFWriter As IO.FileStream = IO.File.Create(PERMSTempWorkingFolder + "\RPAM\WriteAccessTest.txt")
                    nwFWriter.Close()
                    IO.File.Delete(PERMSTempWorkingFolder + "\RPAM\WriteAccessTest.txt")
                Catch ex As Exception
                    MessageBox.Show("You don't currently have write access to the folder '" + PERMSTempWorkingFolder + "\RPAM\'.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

                ' This reads the same configuration key as sDestinationHTML. The probe therefore
                ' tests writing to the destination folder that was checked for existence above.
                sDestinationSSN = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
                Try
                    Dim nwFWriter As IO.FileStream = IO.File.Create(sDestinationSSN + "\WriteAccessTest.txt")
                    nwFWriter.Close()
                    IO.File.Delete(sDestinationSSN + "\WriteAccessTest.txt")
                Catch ex As Exception
                    MessageBox.Show("You don't currently have write access to the folder '" + sDestinationSSN + "'.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

                sExportTempDirectory = MyDocumentsExportTempFolder()
                Try
                    Dim nwFWriter As IO.FileStream = IO.File.Create(sExportTempDirectory + "\WriteAccessTest.txt")
                    nwFWriter.Close()
                    IO.File.Delete(sExportTempDirectory + "\WriteAccessTest.txt")
                Catch ex As Exception
                    MessageBox.Show("You don't currently have write access to the folder '" + sExportTempDirectory + "'.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

            End If

            ' With no selected rows, nothing is exported and no message is shown here.
            If Me.grdRPAMs.Selected.Rows.Count > 0 Then
                Call ExportOrders()
            End If
        Catch ex As Exception
            ' On any failure the overlay is hidden and dropped, so the next export starts with a
            ' fresh one.
            If Not IsNothing(mctlProgress) Then
                mctlProgress.Hide()
            End If
            mctlProgress = Nothing
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".mnuPrint_Click"
            HandleEx(ex, Erl)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the overlay on first use, then updates the title, bar range, value and message on
    ''' every call. For example, "3 of 10" sets Maximum to 10 and Value to 3. Value has to stay
    ''' within 0..Maximum, or the ProgressBar throws. The overlay is re-centred each time so it
    ''' follows a resized form, and DoEvents repaints it during the long export loop.
    ''' </summary>
    Private Sub Progress(ByVal sAction As String, ByVal sMessage As String, ByVal iCurrentCount As Integer, ByVal iTotalCount As Integer)

        If IsNothing(mctlProgress) Then
            mctlProgress = New ctlProgress
            Controls.Add(mctlProgress)
            mctlProgress.Hide()
            ' The Double from "/" is rounded when assigned to Integer. For example, a form width
            ' of 800 and a control width of 300 give a Left of 250.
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
    ''' Shows the batch name dialog modally, before the batch is started in ExportOrders.
    ''' </summary>
    Private Sub Set_Batch_Name()
        ' Batch Name
        Dim frmBN As frmBatchName = Nothing
        frmBN = New frmBatchName
        If frmBatchName.ShowDialog = Windows.Forms.DialogResult.OK Then
            frmBatchName.Close()
        End If
    End Sub
    ''' <summary>
    ''' The browser becomes an MDI child of this form's parent and is prepared for printing. It is
    ''' then shown and sent to the back so it can render without covering the grid. ExportOrders
    ''' calls PrintingComplete and closes it after the loop.
    ''' </summary>
    Private Sub Initialize_ImageX(ByRef oFrmBrowser As frmBrowser)

        Dim oTWIMG As New twImgx

        'Initialize ImageX
        With oFrmBrowser
            .MdiParent = Me.ParentForm
            .PrepareToPrint()
            .Show()
            .SendToBack()
        End With
    End Sub

    ''' <summary>
    ''' Runs in this order: name the batch, start it, set up the browser, process each selected row,
    ''' finish printing, complete the batch unless it was cancelled, remove the overlay, then
    ''' refresh the export log cells for every selected row.
    ''' </summary>
    Private Sub ExportOrders()

        Dim sDestinationHTML As String = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
        Dim sTempDirectory As String = MyDocumentsExportTempFolder()
        Dim oFrmBrowser As New frmBrowser
        Dim iGridIndex As Integer
        Dim bCanceled As Boolean = False
        Dim oFrmExportDialog As New frmExportDialog
        Dim oTWFORM As New twWord
        Dim oRow As UltraGridRow
        Dim SSN As String
        Dim bIsDateInvalid As Boolean = False
        Dim bSkipped As Boolean = True
        Dim dEffectiveDate As Date
        ' Cleared so that the first Progress call in this run creates a new overlay.
        mctlProgress = Nothing


        If Me.grdRPAMs.DisplayLayout.ActiveRow.Description = Nothing Then

            If Me.grdRPAMs.Selected.Rows.Count > 0 Then


                Cursor = Cursors.WaitCursor

                ' sBatchName is set here, passed to StartNewExport, and cleared to "" once the
                ' batch is finished.
                sBatchName = modGeneral.BatchName("RPAM", "")

                Call Set_Batch_Name()

                ' The temp folder is the working area and the destination folder receives the
                ' output. The batch is tagged with the current Windows user name and the
                ' configured licensee state.
                _PERMSInterface.StartNewExport(sBatchName, sTempDirectory, sDestinationHTML, Environment.UserName, GetValue(enConfigKey.LICENSEE_STATE, False))

                ' initialize ImageX before Export
                Call Initialize_ImageX(oFrmBrowser)

                ' Starts at 1 so the first message reads "[1 of N]". It advances only for rows
                ' whose report file exists and that are not skipped with Continue For.
                iGridIndex = 1

                Dim sXMLData As String = String.Empty
                Dim sSoldier As String = String.Empty
                Dim sEffectiveDate As String = String.Empty

                Dim sNGB23DocType As String = GetValue(enConfigKey.NGB23_DOC_TYPE, False)
                Dim sDocBaseName As String = String.Empty
                Dim sXMLDocName As String = String.Empty
                Dim sTIFDocName As String = String.Empty
                Dim fWriter As IO.FileStream = Nothing
                Dim oTWRPAM As New twRPAM
                Dim sReportContent As String = String.Empty
                Dim oBufferEncoded() As Byte = Nothing

                For Each oRow In Me.grdRPAMs.Selected.Rows

                    ' Every per-row value is reset so nothing carries over from the previous row.
                    ' For example, an invalid-date flag from an earlier row would otherwise skip
                    ' this one.
                    sXMLData = ""
                    bIsDateInvalid = False
                    sSoldier = ""
                    sEffectiveDate = ""
                    sDocBaseName = ""
                    sXMLDocName = ""
                    sTIFDocName = ""
                    sReportContent = ""
                    fWriter = Nothing
                    oBufferEncoded = Nothing
                    'Soldier report file in the working folder
                    sXMLData = PERMSTempWorkingFolder + "\RPAM\" & oRow.Cells("FileName").Value.ToString & ".rtf"
                    ' The content is fetched by run date, soldier id and last close date, then
                    ' written as UTF-8. If the content is empty, no file is written, and the row
                    ' reaches the Else branch below.
                    If IO.File.Exists(sXMLData) = False Then
                        sReportContent = oTWRPAM.Get_Report_Content(CDate(oRow.Cells("REPORT_RUN_DT").Value), oRow.Cells("SOLDIEROID").Value.ToString, CDate(oRow.Cells("LAST_CLOSE_AYEDT").Value))
                        oBufferEncoded = System.Text.Encoding.UTF8.GetBytes(sReportContent)
                        If Not oBufferEncoded Is Nothing AndAlso oBufferEncoded.Length > 0 Then
                            fWriter = IO.File.Create(sXMLData)
                            fWriter.Write(oBufferEncoded, 0, oBufferEncoded.Length)
                            fWriter.Close()
                        End If
                    End If

                    If IO.File.Exists(sXMLData) Then
                        'Get Soldier info
                        SSN = GetSSN(oRow.Cells("SSN").Text)
                        sSoldier = oRow.Cells("Soldier").Text
                        sEffectiveDate = oRow.Cells("EffectiveDate").Text

                        Dim oRPAM As New twRPAM
                        ' bSkipped is True only for the first row that gets this far. After that
                        ' it stays False for every later LogMessage call.
                        LogMessage("Processing RPAM Orders, Order for " + SSN, bSkipped)
                        bSkipped = False

                        'File Name
                        sDocBaseName = "NGB_" & DateTime.Now.ToString("MMddyyyyhhmmssfff")
                        sXMLDocName = sDocBaseName & ".html"
                        sTIFDocName = sDocBaseName & ".tif"

                        Progress("Converting Orders to TIFF [" & iGridIndex & " of " & Me.grdRPAMs.Selected.Rows.Count & "]...", "Converting Order for " & sSoldier & "...", iGridIndex, Me.grdRPAMs.Selected.Rows.Count)


                        Try
                            ' Text that IsDate rejects is parsed as compact eight-digit yyyyMMdd
                            ' text with the invariant culture. A parsed year before 1900 is thrown
                            ' into the same Catch as a parse failure.
                            If IsDate(sEffectiveDate) = False Then
                                'Skip old dates
                                dEffectiveDate = Date.ParseExact(sEffectiveDate, "yyyyMMdd", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                                If dEffectiveDate.Year < 1900 Then
                                    Throw New Exception
                                End If
                            Else
                                dEffectiveDate = CDate(sEffectiveDate)
                            End If
                        Catch ex As Exception
                            ' Log error message
                            Dim frmInvalidDateString As New frmInvalidDate
                            frmInvalidDateString.txtMessage.Text = "The soldier " & sSoldier.Trim & " has an invalid effective date of " + sEffectiveDate.Trim + "."
                            frmInvalidDateString.ShowDialog()
                            If frmInvalidDateString.DialogResult = System.Windows.Forms.DialogResult.OK Then
                                bIsDateInvalid = True
                                frmInvalidDateString.Close()
                            ElseIf frmInvalidDateString.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                                bCanceled = True
                                frmInvalidDateString.Close()
                                Exit For
                            End If
                        End Try


                        If bIsDateInvalid = False Then
                            ' Returns whether or not the config prompt is
                            ' selected for exporting a document already exported.
                            If DocumentHasBeenExported(sNGB23DocType, sSoldier, dEffectiveDate.ToString, "") Then
                                If oFrmExportDialog.Prompt Then
                                    oFrmExportDialog.ShowDialog()
                                End If
                                Select Case oFrmExportDialog.Action
                                    Case CStr(0)
                                        'Continue to print the document and overwrite the previously exported one
                                    Case CStr(1)
                                        'Skip this document.  Continue with the next document.
                                        Continue For
                                    Case CStr(2)
                                        'Terminate the export process completely.
                                        bCanceled = True
                                        Exit For
                                End Select
                                If oFrmExportDialog.Prompt Then
                                    oFrmExportDialog.Reset()
                                End If
                            End If

                            LogMessage("Converted file to HTML," & sXMLDocName, bSkipped)

                            LogMessage("Sending file to PERMSIntegrator Printer.", bSkipped)

                            'Export Configuration
                            oRPAM.PrintToTIFF(sXMLData, sTIFDocName, oTWFORM)

                            Try
                                'Remove formatting
                                Dim convertHTML As New RichTextBox
                                Dim strPlainText As String = System.IO.File.ReadAllText(sXMLData)
                                convertHTML.Rtf = strPlainText
                                strPlainText = convertHTML.Text
                                Dim hap As New HtmlAgilityPack.HtmlDocument
                                hap.LoadHtml(strPlainText)
                                strPlainText = ""
                                For Each node In hap.DocumentNode.ChildNodes
                                    strPlainText = strPlainText & node.InnerText
                                    strPlainText = strPlainText.Replace("&nbsp;", Chr(32))
                                Next
                                oBufferEncoded = System.Text.Encoding.ASCII.GetBytes(strPlainText)

                                IO.File.Delete(sXMLData)
                            Catch ex As Exception
                                ' Any failure in text extraction or deletion is wrapped here. It
                                ' leaves ExportOrders and reaches the handler in mnuPrint_Click.
                                Throw New Exception("Error deleting file, " & sXMLDocName & "!", ex)
                            End Try

                            ' Checked after each conversion. Leaving here still completes the
                            ' batch, because of the Or test after the loop.
                            If gTerminateApp Then
                                Exit For

                            End If

                            ' Adds the TIFF name and the extracted text bytes to the batch, keyed
                            ' by soldier, SSN and the effective date as a string.
                            _PERMSInterface.AddDocument(sNGB23DocType, sSoldier, SSN, dEffectiveDate.ToString, sTIFDocName, oBufferEncoded, "", "", "", Nothing, "", "", "", "", "", "")


                        End If
                        iGridIndex += 1
                    Else
                        ' Reached when the report file could not be written, for example because
                        ' the content was empty. The message shows only the last path segment of
                        ' FileName.
                        Dim FileName() As String
                        FileName = CType(oRow.Cells("FileName").Value.ToString, String).Split("\")
                        MessageBox.Show("File " + FileName(FileName.Length - 1) + " has already been exported!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next oRow

                oFrmBrowser.PrintingComplete()
                oFrmBrowser.Close()

                ' The batch is completed when it was not cancelled. It is also completed when
                ' gTerminateApp is set, even after a cancel.
                If bCanceled = False Or gTerminateApp Then
                    _PERMSInterface.CompleteBatch()
                End If

                Me.Controls.Remove(mctlProgress)
                mctlProgress = Nothing
                Me.Cursor = Cursors.Arrow

                'Log the passed effective date when updating the
                'export log table 
                Dim sDate As Date = Nothing
                'Loop through the grid rows and update the export log table
                For Each oRow In Me.grdRPAMs.Selected.Rows
                    sDate = CDate(oRow.Cells("EffectiveDate").Value)
                    Process_ExportLog(oRow.Cells("Soldier").Text, sDate.ToString("yyyyMMdd"), oRow)
                Next
                sBatchName = ""
            Else

                MessageBox.Show("Please select at least one record to export!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the dashes and pads the value with leading zeros up to nine characters. For example,
    ''' "12-345" becomes "12345" and then "000012345". A value of nine or more characters is
    ''' returned unchanged.
    ''' </summary>
    Private Function GetSSN(ByVal grdSSN As String) As String

        Dim SSNLen As Integer = 0
        Dim Zeros As String = ""
        Dim UnformattedSSN As String = Replace(Trim(grdSSN), "-", "")

        If UnformattedSSN.Length < 9 Then
            SSNLen = 9 - UnformattedSSN.Length
            For i As Integer = 1 To SSNLen
                Zeros = Zeros + "0"
            Next
            UnformattedSSN = Zeros + UnformattedSSN
        End If

        Return UnformattedSSN

    End Function
    ''' <summary>
    ''' Looks up the latest export for this soldier, document type and effective date. A blank
    ''' soldier name skips the lookup. Only the row's cells are changed.
    ''' </summary>
    Private Sub Process_ExportLog(ByVal sSoldier As String, ByVal sEffectiveDate As String, ByRef oRow As UltraGridRow)
        Dim dtExportLog As DataTable
        Dim sSQL As String = ""
        Dim nIndex As Integer = 0

        'Checks if the document to be exported belongs to the effective date passed 
        If Not sSoldier = "" Then
            ' Style 112 in convert formats Effective_Date as yyyyMMdd, which matches the text the
            ' caller passes in. Single quotes in the name are doubled.
            sSQL = "SELECT Max(Export_Date) As ExportDate FROM export_log Where Soldier_Name ='" + sSoldier.Replace("'", "''") + "' And Doc_Type = '" & GetValue(enConfigKey.NGB23_DOC_TYPE, False) & "' And convert(nvarchar(8),Effective_Date,112) = '" & sEffectiveDate & "'"
            dtExportLog = DataSQL(sCN(), sSQL, CommandType.Text).Tables(0)

            ' MAX returns a single row. When nothing matches, its value is DBNull, whose ToString
            ' is "", so the cells are left as they are.
            If dtExportLog.Rows.Count > 0 Then
                For nIndex = 0 To dtExportLog.Rows.Count - 1
                    If dtExportLog.Rows(nIndex)("ExportDate").ToString > "" Then
                        ' The date cell gets yyyy-MM-dd. The time cell below gets a 24-hour
                        ' HH:mm:ss time taken from the same value.
                        oRow.Cells("ExportDate").Value = Format(DateTime.Parse(dtExportLog.Rows(nIndex)("ExportDate").ToString), "yyyy-MM-dd")
                    End If
                    If dtExportLog.Rows(nIndex)("ExportDate").ToString > "" Then
                        oRow.Cells("ExportTime").Value = Format(DateTime.Parse(dtExportLog.Rows(nIndex)("ExportDate").ToString), "HH:mm:ss")
                    End If
                Next
            End If
        End If


    End Sub

    ''' <summary>
    ''' Sends PERMSInterface's progress to the same overlay that the export loop updates.
    ''' </summary>
    Private Sub _PERMSInterface_Progress(ByVal sAction As String, ByVal sMessage As String, ByVal iCurrentCount As Integer, ByVal iTotalCount As Integer) Handles _PERMSInterface.Progress
        Progress(sAction, sMessage, iCurrentCount, iTotalCount)
    End Sub


#End Region

#Region "grdRPAMs Events"

    'Creates the report file in PERMSTempWorkingFolder\RPAM if needed and opens it

    Private Sub RowDoubleClick()
        Try

            Dim frmRPAMBrowser As New frmRPAMBrowser
            ' Uses the same cache path as ExportOrders, so a file written by either one is reused
            ' by the other.
            Dim sTempFile As String = PERMSTempWorkingFolder + "\RPAM\" & Me.grdRPAMs.ActiveRow.Cells("FileName").Value.ToString & ".rtf"
            Dim fWriter As IO.FileStream = Nothing
            Dim oBufferEncoded() As Byte = Nothing

            ' If the cached file is missing, the report content is fetched and written. A write
            ' failure shows an access message and returns without opening anything.
            If IO.File.Exists(sTempFile) = False Then

                Dim oTWRPAM As New twRPAM
                Dim sReportContent As String = oTWRPAM.Get_Report_Content(CDate(Me.grdRPAMs.ActiveRow.Cells("REPORT_RUN_DT").Value), Me.grdRPAMs.ActiveRow.Cells("SOLDIEROID").Value.ToString, CDate(Me.grdRPAMs.ActiveRow.Cells("LAST_CLOSE_AYEDT").Value))
                oBufferEncoded = System.Text.Encoding.UTF8.GetBytes(sReportContent)
                If Not oBufferEncoded Is Nothing AndAlso oBufferEncoded.Length > 0 Then
                    Try
                        fWriter = IO.File.Create(sTempFile)
                        fWriter.Write(oBufferEncoded, 0, oBufferEncoded.Length)
                        fWriter.Close()
                    Catch ex As Exception
                        MessageBox.Show("You don't currently have write access to the folder '" + PERMSTempWorkingFolder + "\RPAM\'.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
            End If

            If System.IO.File.Exists(sTempFile) Then
                Me.Cursor = Cursors.WaitCursor

                ' The cached file is opened in its own MDI child, which sits under this form's
                ' MdiParent.
                frmRPAMBrowser.URL = sTempFile

                frmRPAMBrowser.MdiParent = Me.MdiParent
                frmRPAMBrowser.Show()
                Cursor = Cursors.Arrow

            Else
                MessageBox.Show("The temp file '" + Me.grdRPAMs.ActiveRow.Cells("FileName").Value.ToString & "' was not created and does not exist.")

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".RowDoubleClick"
            HandleEx(ex, Erl)
        End Try

    End Sub

    ''' <summary>
    ''' Hit-tests the mouse position at the moment of the double-click. A report opens only when
    ''' there is an active row with a UI element, it is not a group-by row, and the clicked element
    ''' lies inside a row element. Double-clicks on headers, scrollbars or empty space are ignored.
    ''' </summary>
    Private Sub grdRPAMs_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRPAMs.DoubleClick

        Dim clsPoint As New Point
        Dim clsObj As Infragistics.Win.UIElement

        Try
            clsPoint = Control.MousePosition
            clsObj = Me.grdRPAMs.DisplayLayout.UIElement.ElementFromPoint(grdRPAMs.PointToClient(clsPoint))

            If Not IsNothing(Me.grdRPAMs.ActiveRow) Then
                If Not IsNothing(CType(Me.grdRPAMs.ActiveRow, Infragistics.Win.UltraWinGrid.GridItemBase).GetUIElement) Then
                    ' Group-by rows are recognized by the name of their runtime type, because they
                    ' carry no report cells.
                    If Not CType(Me.grdRPAMs.ActiveRow.GetType().Name, String).EndsWith("UltraGridGroupByRow") Then
                        Dim clsRow As Infragistics.Win.UltraWinGrid.RowUIElement = CType(Me.grdRPAMs.ActiveRow, Infragistics.Win.UltraWinGrid.GridItemBase).GetUIElement
                        If Not IsNothing(clsObj) And Not IsNothing(clsObj.GetAncestor(clsRow.GetType())) Then
                            RowDoubleClick()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".grdRPAMs_DoubleClick"
            HandleEx(ex, Erl)
        End Try

    End Sub

    ''' <summary>
    ''' The selection count and the export hint are shown only when the license check passes.
    ''' </summary>
    Private Sub grdRPAMs_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdRPAMs.AfterSelectChange
        Try
            Dim oTWLK As New twLicenseKey
            If oTWLK.CheckValidLicense Then
                sbpDirections.Text = Me.grdRPAMs.Selected.Rows.Count & " selected. To begin export click File -> Export"
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".grdOrders_AfterSelectChange"
            HandleEx(ex, Erl)
        End Try
    End Sub


#End Region

End Class
