''' <summary>
''' Shows a searchable grid of export log records. On open it loads the last week's entries, and
''' pressing Find reloads the grid with a filter built from the search controls. LoadGrid runs two
''' queries with the same where clause: one result is bound to the grid and the other is kept in
''' tempTable. InitializeRow looks each grid row up in tempTable by ID and turns the image, XML and
''' temp-file cells into "View" buttons or disabled cells. Clicking one of those buttons opens a
''' modal viewer for that row's ID. Each handler prefixes the exception Source with "*" only when it
''' is not already there, so the first method to tag it keeps its name.
''' </summary>
Public Class frmExportLog
    Inherits PERMSIntegrator.frmBase

    Private whereClause As String
    ''' <summary>
    ''' Data access object that LoadGrid uses for both the grid query and the image-path query.
    ''' </summary>
    Private oExportLogData As New twExportLog
    ''' <summary>
    ''' Replaced on every LoadGrid call with the Get_ImagePath result for the current clause, and
    ''' read row by row in grdLogs_InitializeRow.
    ''' </summary>
    Private tempTable As New DataTable
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


#Region " Load Event "
    Private Sub frmExportLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim sWhereClause As String = String.Empty

            ' Default window evaluated by SQL Server, from seven days before now to one day ahead.
            ' For example, at noon on the 10th it covers noon on the 3rd to noon on the 11th, so
            ' records stamped later today are still included.
            sWhereClause = "Export_Date between dateadd(d,-7,getdate()) and dateadd(d,1,getdate())"
            LoadDocType()
            LoadOperatorName()
            LoadGrid(sWhereClause)

            ' A bad or expired license only changes the status text; the form finishes loading
            ' either way.
            Dim oLicense As New twLicenseKey
            If Not oLicense.CheckValidLicense() Then
                If oLicense.LicenseExpired() Then
                    Me.sbpDirections.Text = "Your license for this product has expited. Please contact MelnoDor, Inc. for an updated licese key."
                Else
                    Me.sbpDirections.Text = "Your license for this product is incorrect. Please contact MelnoDor, Inc. for an updated licese key."
                End If
            End If

            Me.pnlBody.Refresh()
            Me.pnlGridContainer.Refresh()
            Me.pnlSearch.Refresh()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" + TypeName(Me) + ".mnuFileExit_Click"
            HandleEx(ex, Erl())
        End Try
    End Sub
#End Region
#Region " Subs and Functions "
    ''' <summary>
    ''' Public entry point for reloading the grid, used by cmdFind_Click with the clause built from
    ''' the search fields.
    ''' </summary>
    Public Sub RefreshGrid(ByVal sWhereClause As String)
        Try
            LoadGrid(sWhereClause)
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" + TypeName(Me) + ".RefreshGrid"
            HandleEx(ex, Erl())
        End Try
    End Sub

    ''' <summary>
    ''' Both queries receive the same clause, so rows in tempTable line up with grid rows by ID.
    ''' SetHeadersExportLog rethrows, so a missing column key ends up in this Catch.
    ''' </summary>
    Private Sub LoadGrid(Optional ByVal sWhereClause = "")
        Try

            Me.tempTable = Me.oExportLogData.Get_ImagePath(sWhereClause)
            Me.grdLogs.DataSource = Me.oExportLogData.ExportLog_Select(sWhereClause)

            SetHeadersExportLog()

            FormatGrid(Me.grdLogs)

            Me.grdLogs.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Automatic

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" + TypeName(Me) + ".LoadGrid"
            HandleEx(ex, Erl())
        End Try
    End Sub

    Private Sub LoadDocType()
        Try
            Dim dt As DataTable
            Dim oEng As New twExportLog
            Dim sqlSt As String
            Dim oTemp As New twExportLog

            'Form SQL string
            sqlSt = "select distinct Doc_Type, Doc_Type as DocType from  [PERMSIntegrator].[dbo].[export_log]"
            ' Doc_Type is selected twice under two aliases, so the combo can show one column and
            ' take its value from the other.
            dt = DataSQL(oTemp.ExportLogConnection(), sqlSt, CommandType.Text).Tables(0)

            Me.cboDocType.DataSource = oEng.ReFormatDocType(dt)
            ' Doc_Type is displayed, DocType serves as the value, and the DocType column is hidden
            ' below, so the user sees only one column.
            Me.cboDocType.DisplayMember = "Doc_Type"
            Me.cboDocType.ValueMember = "DocType"

            Me.cboDocType.DisplayLayout.Bands(0).Columns("DocType").Hidden = True

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" + TypeName(Me) + ".LoadGrid"
            HandleEx(ex, Erl())
        End Try
    End Sub

    Private Sub LoadOperatorName()
        Try
            Dim sqlSt As String
            Dim oTemp As New twExportLog

            'Form SQL string
            sqlSt = "select distinct User_name from [export_log]"

            ' Binds the distinct operator names straight from the query; the table has a single
            ' column, User_name.
            Me.Cbo_Operator.DataSource = DataSQL(oTemp.ExportLogConnection(), sqlSt, CommandType.Text).Tables(0)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" + TypeName(Me) + ".LoadGrid"
            HandleEx(ex, Erl())
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' The inner Try reports errors, and the outer Finally puts the cursor back whether or not
        ' the search failed.
        Try
            Try
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                'Creates instance of searchlog class
                Dim oSearchEng As New twExportLogSearch

                Dim sWhereClause As String = String.Empty

                'Add terms which to search by - then retrieve where clause
                With oSearchEng

                    .AddName(Me.txtSoldierName.Text)
                    ' Spaces and dashes are stripped before the value is added, so "123-45-6789"
                    ' becomes "123456789".
                    .AddSSN(Replace(Trim(Me.txtSoldierSSN.Text), "-", ""))
                    .AddUserName(Me.Cbo_Operator.Value)
                    ' Unchecked pickers go through CheckDate and arrive as an empty Date value.
                    .AddEffectiveRange(Me.CheckDate(Me.dtStartRange), Me.CheckDate(Me.dtEndRange))
                    .AddDateExportRange(Me.CheckDate(Me.ExportDate_start), Me.CheckDate(Me.ExportDate_end))
                    .AddDocType(Me.cboDocType.Value)
                    ' When no term produced a clause (Nothing), the search falls back to the same
                    ' seven-day window used on load. In VB, Nothing compares equal to
                    ' String.Empty, so the next If leaves that default alone.
                    If IsNothing(.WhereClause) Then
                        sWhereClause = "Export_Date between dateadd(d,-7,getdate()) and dateadd(d,1,getdate()) "
                    End If

                    ' A non-empty clause from the search terms replaces the default. If
                    ' WhereClause is an empty string rather than Nothing, sWhereClause stays empty
                    ' and LoadGrid receives "".
                    If .WhereClause <> String.Empty Then
                        sWhereClause = .WhereClause
                    End If

                    Me.RefreshGrid(sWhereClause)
                    Me.WindowState = FormWindowState.Maximized
                End With
            Catch ex As Exception
                If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" + TypeName(Me) + ".cmdFind_Click"
                HandleEx(ex, Erl())
            End Try
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing for an unchecked picker, which as a Date is the default value 1/1/0001.
    ''' Errors are rethrown so cmdFind_Click reports them.
    ''' </summary>
    Private Function CheckDate(ByVal dtPick As DateTimePicker) As Date
        Try
            If dtPick.Checked = True Then
                Return dtPick.Value
            Else
                Return Nothing
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" + TypeName(Me) + ".CheckDate"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Resets only the search inputs; the grid keeps its current rows until the next Find.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try

            Me.txtSoldierName.Text = ""
            Me.txtSoldierSSN.Text = ""
            Me.cboDocType.Value = ""
            Me.Cbo_Operator.Value = ""
            Me.dtEndRange.Checked = False
            Me.dtStartRange.Checked = False
            Me.ExportDate_start.Checked = False
            Me.ExportDate_end.Checked = False

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" + TypeName(Me) + ".cmdClear_Click"
            HandleEx(ex, Erl())
        End Try
    End Sub

    ''' <summary>
    ''' Every key used here must be a column in the ExportLog_Select result. A missing key raises an
    ''' error, which is rethrown to LoadGrid.
    ''' </summary>
    Private Sub SetHeadersExportLog()
        Try
            With Me.grdLogs.DisplayLayout.Bands(0)

                .Columns("ID").Hidden = True
                .Columns("ImgTiff").Hidden = True

                .Columns("Doc_Type").Header.Caption = "Doc Type"
                .Columns("Doc_Type").Width = 35

                .Columns("Effective_Date").Header.Caption = "Effective Dt"
                .Columns("Effective_Date").Width = 30

                .Columns("Soldier_Name").Header.Caption = "Soldier"
                .Columns("Soldier_Name").Width = 50

                .Columns("User_name").Header.Caption = "Operator"
                .Columns("User_name").Width = 25

                .Columns("Export_Date").Header.Caption = "Date"
                .Columns("Export_Date").Width = 20

                .Columns("ExportTime").Header.Caption = "Time"
                .Columns("ExportTime").Width = 20

                .Columns("TempFile").Header.Caption = "File"
                .Columns("TempFile").Width = 15

                .Columns("TiffImageName").Header.Caption = "Tiff"
                .Columns("TiffImageName").Width = 20

                .Columns("XMLBatchFileName").Header.Caption = "Batch"
                .Columns("XMLBatchFileName").Width = 20

                .Columns("XMLIndexData").Header.Caption = "XML"
                .Columns("XMLIndexData").Width = 15

            End With
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".SetHeadersExportLog"
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Runs once per grid row and scans tempTable linearly for the matching ID, stopping at the
    ''' first match. Rows with no match keep their raw cell values.
    ''' </summary>
    Private Sub grdLogs_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdLogs.InitializeRow
        If tempTable IsNot Nothing Then
            For Each dr As DataRow In tempTable.Rows
                If dr.Item("ID") = e.Row.Cells.Item("ID").Value Then
                    ' A non-null ImgTiff shows a "View" button. A null one disables the cell but
                    ' leaves its value as it is.
                    If IsDBNull(dr.Item("ImgTiff")) = False Then
                        e.Row.Cells.Item("ImgTiff").Value = "View"
                    Else
                        e.Row.Cells.Item("ImgTiff").Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled
                    End If

                    ' XMLIndexData and TempFile have their raw content replaced by "View" or
                    ' blanked, so the grid never shows the stored data itself.
                    If IsDBNull(dr.Item("XMLIndexData")) = False Then
                        e.Row.Cells.Item("XMLIndexData").Value = "View"
                    Else
                        e.Row.Cells.Item("XMLIndexData").Value = ""
                        e.Row.Cells.Item("XMLIndexData").Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled
                    End If

                    If IsDBNull(dr.Item("TempFile")) = False Then
                        e.Row.Cells.Item("TempFile").Value = "View"
                    Else
                        e.Row.Cells.Item("TempFile").Value = ""
                        e.Row.Cells.Item("TempFile").Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled
                    End If
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Button style is what makes these cells raise ClickCellButton instead of entering edit mode.
    ''' </summary>
    Private Sub grdLogs_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdLogs.InitializeLayout
        Me.grdLogs.DisplayLayout.Bands(0).Columns("ImgTiff").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        Me.grdLogs.DisplayLayout.Bands(0).Columns("XMLIndexData").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        Me.grdLogs.DisplayLayout.Bands(0).Columns("TempFile").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
    End Sub

    ''' <summary>
    ''' The row's ID is the only key passed to the viewers. Each dialog is modal and is disposed by
    ''' its Using block after it closes.
    ''' </summary>
    Private Sub grdLogs_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdLogs.ClickCellButton

        Select Case e.Cell.Column.Key
            Case "XMLIndexData"
                Using frmXML As New frmXMLIndexData
                    frmXML.LoadXML(e.Cell.Row.Cells("ID").Value)
                    frmXML.ShowDialog()
                End Using
            Case "ImgTiff"
                Using frmTiff As New frmTiffImage
                    frmTiff.LoadImage(e.Cell.Row.Cells("ID").Value)
                    frmTiff.ShowDialog()
                End Using
            ' Temp files open in the same XML viewer, loaded through LoadTempFile instead of
            ' LoadXML.
            Case "TempFile"
                Using frmXML As New frmXMLIndexData
                    frmXML.LoadTempFile(e.Cell.Row.Cells("ID").Value)
                    frmXML.ShowDialog()
                End Using
        End Select
    End Sub
#End Region

End Class
