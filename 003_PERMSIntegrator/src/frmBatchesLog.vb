''' <summary>
''' Shows a searchable grid of batch log records and opens the XML behind a chosen batch. On load it
''' lists batches created from seven days ago through tomorrow, then checks the license and reports
''' any problem in the status bar. Find builds a filter from the batch name and the two optional
''' date pickers and passes it through RefreshGrid to LoadGrid. LoadGrid fetches a DataTable, binds
''' it to the grid and sets column captions and widths. The grid events turn each batch file cell
''' into a button, label or disable it row by row, and open a dialog for the clicked batch.
''' </summary>
Public Class frmBatchesLog
    Private oBatchesLog As New twBatchesLog
    Private tempTable As New DataTable

    Private Sub frmExportLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' code the default where clause here 
            Dim sWhere As String = String.Empty
            ' The range reaches one day past the current server time so that rows created later
            ' today still match; run on the 10th, it covers the 3rd through the 11th.
            sWhere = "DateCreated between dateadd(d,-7,getdate()) and dateadd(d,1,getdate())"
            LoadGrid(sWhere)
            '*****************************************************
            'Check for correct license key
            '*****************************************************
            Dim oLicense As New twLicenseKey
            ' A failed check only changes the status bar text, and the grid loaded above stays
            ' usable.
            If Not oLicense.CheckValidLicense Then
                If oLicense.LicenseExpired Then
                    sbpDirections.Text = "Your license for this product has expited. Please contact Contoso Software for an updated licese key."
                Else
                    sbpDirections.Text = "Your license for this product is incorrect. Please contact Contoso Software for an updated licese key."
                End If
            End If
            Me.pnlBody.Refresh()
            Me.pnlGridContainer.Refresh()
            Me.pnlSearch.Refresh()

        Catch ex As Exception
            ' A leading asterisk means a handler in this form has already set Source, so the first
            ' method that catches the exception keeps its name and later handlers leave it alone.
            If ex.Source.Substring(0, 1) <> "*" Then 'Keeps track of Source
                ex.Source = "*" & TypeName(Me) & ".mnuFileExit_Click"
            End If
            modGeneral.HandleEx(ex, Erl())
        End Try
    End Sub
    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim oBatchesLog As New twBatchesLog()
            With oBatchesLog
                .AddBatchName(Me.txtBatchName.Text)
                ' An unchecked picker passes an empty string instead of a date, so either end of
                ' the range can be left open.
                .AddDateCreatedRange(CheckDate(dtStartCreated), CheckDate(dtEndCreated))
                RefreshGrid(.WhereClause())
                Me.WindowState = FormWindowState.Maximized
            End With
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then 'Keeps track of Source
                ex.Source = "*" & TypeName(Me) & ".cmdFind_Click"
            End If
            modGeneral.HandleEx(ex, Erl())
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try
            txtBatchName.Text = ""
            ' Unchecked pickers make CheckDate return empty strings on the next Find, which drops
            ' the date filter without resetting the chosen dates.
            dtStartCreated.Checked = False
            dtEndCreated.Checked = False
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then 'Keeps track of Source
                ex.Source = "*" & TypeName(Me) & ".cmdClear_Click"
            End If
            modGeneral.HandleEx(ex, Erl())
        End Try
    End Sub
    Public Sub RefreshGrid(ByVal sWhereClause As String)
        Try
            LoadGrid(sWhereClause)
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then 'Keeps track of Source
                ex.Source = "*" & TypeName(Me) & ".RefreshGrid"
            End If
            modGeneral.HandleEx(ex, Erl())
        End Try
    End Sub
    Private Sub LoadGrid(Optional ByVal sWhereClause As String = "")
        Try

            ' The table is kept in a field because InitializeRow looks rows up in it, and it must
            ' be assigned before binding, since binding raises InitializeRow for each row.
            tempTable = oBatchesLog.BatchesLog_Select(sWhereClause)
            grdLogs.DataSource = tempTable
            ' Headers are set after binding because the columns exist only once the grid has its
            ' data source, and a missing column key throws here.
            SetHeadersExportLog()
            modGeneral.FormatGrid(grdLogs)
            grdLogs.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then 'Keeps track of Source
                ex.Source = "*" & TypeName(Me) & ".LoadGrid"
            End If
            modGeneral.HandleEx(ex, Erl())
        End Try
    End Sub
    Private Sub SetHeadersExportLog()
        Try
            With grdLogs.DisplayLayout.Bands(0)
                .Columns("BatcheID").Hidden = True
                .Columns("XMLBatchFileName").Header.Caption = "XML Batch File"
                .Columns("XMLBatchFileName").Width = 50
                .Columns("BatchFileName").Header.Caption = "Batch File"
                .Columns("BatchFileName").Width = 40
                .Columns("DateCreated").Header.Caption = "Date Created"
                .Columns("DateCreated").Width = 35
            End With
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then 'Keeps track of Source
                ex.Source = "*" & TypeName(Me) & ".SetHeadersExportLog"
            End If
            ' The exception is rethrown so that LoadGrid reports it, with Source still naming this
            ' method.
            Throw ex
        End Try
    End Sub

    Private Sub grdLogs_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdLogs.InitializeRow
        ' Each grid row is matched to its DataRow by a linear scan on the ID, so n rows take about
        ' n squared comparisons.
        For Each oRow As DataRow In tempTable.Rows
            If oRow.Item("BatcheID") = e.Row.Cells.Item("BatcheID").Value Then
                ' A non-null file name shows as a "View XML" button, and a null one leaves the
                ' cell disabled so no dialog can be opened for that row.
                If Not IsDBNull(oRow.Item("BatchFileName")) Then
                    e.Row.Cells.Item("BatchFileName").Value = "View XML"
                Else
                    e.Row.Cells.Item("BatchFileName").Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled
                End If
                Exit For
            End If
        Next
    End Sub

    Private Sub grdLogs_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdLogs.InitializeLayout
        ' The button style is what makes clicks on these cells raise ClickCellButton.
        grdLogs.DisplayLayout.Bands(0).Columns("BatchFileName").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
    End Sub

    Private Sub grdLogs_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdLogs.ClickCellButton
        Dim cellColumnKey As String = e.Cell.Column.Key
        Select Case cellColumnKey
            Case "BatchFileName"
                Dim oXMLForm As New frmXMLIndexData
                ' Using disposes the form after ShowDialog returns, because a form shown as a
                ' modal dialog is only hidden when it closes.
                Using oXMLForm
                    oXMLForm.GetXMLByID(e.Cell.Row.Cells("BatcheID").Value.ToString)
                    oXMLForm.ShowDialog()
                End Using
        End Select
    End Sub

    Private Function CheckDate(ByVal dtPick As System.Windows.Forms.DateTimePicker) As String
        Try
            If dtPick.Checked Then
                ' ToShortDateString follows the current culture, so the filter text depends on the
                ' machine's regional date format.
                Return dtPick.Value.ToShortDateString
            End If
            Return ""
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then 'Keeps track of Source
                ex.Source = "*" & TypeName(Me) & ".CheckDate"
            End If
            Throw ex
        End Try
    End Function
 
End Class
