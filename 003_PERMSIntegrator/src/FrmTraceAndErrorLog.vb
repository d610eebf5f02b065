' Shows either trace records or error-log records from twLog in a read-only grid inside a modal
' dialog. ShowLog stores the lower-cased kind in _Type. That one value then chooses both the twLog
' query in LoadGrid and the column captions in SetColumnHeaders, so it must be set before LoadGrid
' runs. The trace view is filtered to a single source and the error view is unfiltered.
Imports Infragistics.Win.UltraWinGrid

Public Class FrmTraceAndErrorLog
    Private _Type As String

    Public Sub ShowLog(sType As String)
        ' Lower-casing lets "Trace" or "TRACE" match; any other text, including an empty string,
        ' gives the error-log view.
        _Type = sType.ToLower
        If (_Type = "trace") Then
            ' The filter is passed to twLog as a raw where clause, so the trace grid only holds
            ' rows whose Source is this one value.
            LoadGrid("Source = 'AFCOS Order'")
        Else
            LoadGrid("")
        End If
        ' The grid is bound and formatted before this call, because ShowDialog blocks until the
        ' user closes the form.
        Me.ShowDialog()
    End Sub
    Private Sub LoadGrid(sWhere As String)

        Try
            Dim oLog As New twLog
            If (_Type = "trace") Then
                grdLogs.DataSource = oLog.GetTrace(sWhere)
            Else
                grdLogs.DataSource = oLog.GetErrorLog(sWhere)
            End If

            ' Captions can only be set after DataSource is assigned, since band 0 gets its columns
            ' from the bound table.
            SetColumnHeaders()
            FormatGrid(grdLogs)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub RefreshGrid()

        Try

            grdLogs.DataSource = Nothing
            FormatGrid(grdLogs)
            grdLogs.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both

        Catch ex As Exception

            ' A leading "*" marks an exception whose Source has already been set, so outer
            ' handlers keep the innermost location.
            If ex.Source.Substring(0, 1) <> "*" Then _
              ex.Source = "*" & TypeName(Me) & ".RefreshGrid"
            twLog.NewErrorLog(ex)

        End Try

    End Sub
    Friend Sub FormatGrid(ByVal oGrd As Infragistics.Win.UltraWinGrid.UltraGrid)

        Try
            With oGrd.DisplayLayout.Override

                .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                .RowSelectors = Infragistics.Win.DefaultableBoolean.False

                .SelectedRowAppearance.ForeColor = CONTRAST_FORECOLOR
                .SelectedRowAppearance.BackColor = CONTRAST_BACKCOLOR
                .AllowUpdate = Infragistics.Win.DefaultableBoolean.True
                ' Clicking any cell selects the whole row, and header clicks can sort on several
                ' columns at once.
                .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
                .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
                oGrd.DisplayLayout.AutoFitColumns = True
                oGrd.DisplayLayout.Appearance.BackColor = NORMAL_BACKCOLOR

                oGrd.FlatMode = True
            End With
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then _
              ex.Source = "*modGeneral.FormatGrid"
            Throw ex
        End Try

    End Sub
    Private Sub SetColumnHeaders()

        Try

            Dim oUltrBand As UltraGridBand = grdLogs.DisplayLayout.Bands(0)
            If (_Type = "trace") Then

                oUltrBand.Columns("TraceID").Header.Caption = "ID"
                oUltrBand.Columns("TraceDate").Header.Caption = "Date"
                oUltrBand.Columns("Source").Header.Caption = "Source"
                oUltrBand.Columns("Message").Header.Caption = "Message"
                oUltrBand.Columns("TraceID").Hidden = True
                ' Source is hidden in the trace view because the filter in ShowLog gives every row
                ' the same value.
                oUltrBand.Columns("Source").Hidden = True
            Else
                oUltrBand.Columns("ErrorLogID").Header.Caption = "ID"
                oUltrBand.Columns("LogDate").Header.Caption = "Date"
                oUltrBand.Columns("Source").Header.Caption = "Source"
                oUltrBand.Columns("Message").Header.Caption = "Message"
                oUltrBand.Columns("TargetSite").Header.Caption = "Target Site"
                oUltrBand.Columns("StackTrace").Header.Caption = "Stack Trace"
                oUltrBand.Columns("ErrorLogID").Hidden = True

            End If


            ' This band-level setting takes precedence over the layout-wide Override set in
            ' FormatGrid, so the log rows stay read-only.
            oUltrBand.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            oUltrBand = Nothing
        Catch ex As Exception

            Me.Cursor = Cursors.Arrow

            If ex.Source.Substring(0, 1) <> "*" Then _
                 ex.Source = "*" & TypeName(Me) & ".SetColumnHeaders"
            Throw ex
        End Try

    End Sub

End Class
