' Stand-in for the Infragistics WinForms grid (Infragistics.Win.UltraWinGrid.UltraGrid) as
' 003_PERMSIntegrator uses it: a WinForms DataGridView that shows its DataSource by the layout's
' band 0 columns and raises the grid's events. Written from the callers in 003; not the vendor's code.

Namespace Infragistics.Win.UltraWinGrid

    Public Enum Activation
        AllowEdit = 0
        Disabled = 1
    End Enum

    Public Enum AutoFitStyle
        None = 0
        ResizeAllColumns = 1
    End Enum

    Public Enum CellClickAction
        [Default] = 0
        EditAndSelectText = 1
        RowSelect = 2
    End Enum

    Public Enum ColumnStyle
        [Default] = 0
        Button = 1
        DateTime = 2
    End Enum

    Public Enum HeaderClickAction
        [Default] = 0
        SortMulti = 1
    End Enum

    Public Enum ScrollBounds
        [Default] = 0
        ScrollToFill = 1
    End Enum

    Public Enum ScrollStyle
        [Default] = 0
        Immediate = 1
    End Enum

    ''' <summary>Numbered as WinForms' ScrollBars; Default and Automatic show a bar when needed.</summary>
    Public Enum Scrollbars
        [Default] = 0
        Vertical = 2
        Both = 3
        Automatic = 4
    End Enum

    Public Enum UpdateMode
        [Default] = 0
        OnUpdate = 1
    End Enum

    Public Enum ViewStyleBand
        [Default] = 0
        OutlookGroupBy = 1
    End Enum

    ''' <summary>
    ''' Carries no Layout, unlike Infragistics, where InitializeLayout handlers reach the grid's
    ''' layout through e.Layout; handlers of this stub have to go through the grid's DisplayLayout
    ''' instead.
    ''' </summary>
    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
    End Class

    Public Class AfterSelectChangeEventArgs
        Inherits EventArgs
    End Class

    Public Class InitializeRowEventArgs
        Inherits EventArgs

        Private moRow As UltraGridRow

        Public Sub New(ByVal oRow As UltraGridRow)
            moRow = oRow
        End Sub

        Public ReadOnly Property Row As UltraGridRow
            Get
                Return moRow
            End Get
        End Property
    End Class

    Public Class CellEventArgs
        Inherits EventArgs

        Private moCell As UltraGridCell

        Public Sub New(ByVal oCell As UltraGridCell)
            moCell = oCell
        End Sub

        Public ReadOnly Property Cell As UltraGridCell
            Get
                Return moCell
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Has no Cancel or DisplayPromptMsg, so a handler cannot stop the deletion and the user is
    ''' never asked to confirm it, unlike Infragistics, where Cancel stops the deletion and a
    ''' confirmation prompt is shown by default.
    ''' </summary>
    Public Class BeforeRowsDeletedEventArgs
        Inherits EventArgs

        Private maRows As UltraGridRow()

        Public Sub New(ByVal aRows As UltraGridRow())
            maRows = aRows
        End Sub

        Public ReadOnly Property Rows As UltraGridRow()
            Get
                Return maRows
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A grid bound to a DataTable, DataSet (first table) or list. Setting DataSource builds band
    ''' 0's columns from the rows' properties, raises InitializeLayout, shows the rows and raises
    ''' InitializeRow for each. The layout's settings are applied to the DataGridView beneath.
    ''' </summary>
    Public Class UltraGrid
        Inherits DataGridView

        Private moLayout As UltraGridLayout
        Private moDataSource As Object
        Private moRows As New Dictionary(Of Object, UltraGridRow)
        ' While set, selection changes raise no AfterSelectChange (binding, sorting, deleting).
        Private mbQuiet As Boolean
        Private mbApplying As Boolean

        ''' <summary>
        ''' UseFlatMode, FlatMode and UpdateMode are only stored: nothing in this stub reads them,
        ''' so they change neither how the grid is drawn nor when edits reach the data, unlike
        ''' Infragistics, where they switch to flat drawing and decide when changes are committed.
        ''' </summary>
        Public Property UseFlatMode As DefaultableBoolean
        Public Property FlatMode As Boolean
        Public Property UpdateMode As UpdateMode

        Public Event InitializeLayout As EventHandler(Of InitializeLayoutEventArgs)
        Public Event InitializeRow As EventHandler(Of InitializeRowEventArgs)
        Public Event ClickCellButton As EventHandler(Of CellEventArgs)
        Public Event AfterSelectChange As EventHandler(Of AfterSelectChangeEventArgs)
        Public Event BeforeRowsDeleted As EventHandler(Of BeforeRowsDeletedEventArgs)
        Public Event AfterRowsDeleted As EventHandler

        Public Sub New()
            MyBase.New()
            moLayout = New UltraGridLayout(Me)
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            MultiSelect = True
            ApplyLayout()
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return moLayout
            End Get
        End Property

        Public Shadows Property DataSource As Object
            Get
                Return moDataSource
            End Get
            Set(ByVal value As Object)
                moDataSource = value
                DataBind()
            End Set
        End Property

        ''' <summary>The row that has the focus, or Nothing when the grid shows no rows.</summary>
        Public ReadOnly Property ActiveRow As UltraGridRow
            Get
                ' ActiveRow can only be read here, unlike Infragistics, where setting it moves the
                ' focus to the given row.
                Return GetRow(CurrentRow)
            End Get
        End Property

        ''' <summary>What the user has selected, in the order the rows stand in the grid.</summary>
        Public ReadOnly Property Selected As GridSelection
            Get
                Dim lRows As New List(Of UltraGridRow)
                For Each oGridRow As DataGridViewRow In Rows
                    If oGridRow.Selected Then lRows.Add(GetRow(oGridRow))
                Next
                Return New GridSelection(lRows)
            End Get
        End Property

        ''' <summary>Binds the grid anew to DataSource.</summary>
        Public Sub DataBind()
            mbQuiet = True
            Try
                MyBase.DataSource = Nothing
                Columns.Clear()
                moRows.Clear()
                Dim oList As IList = ResolveList(moDataSource)
                moLayout.Bands(0).BuildColumns(ListProperties(oList))
                If oList IsNot Nothing Then
                    RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs())
                    ApplyLayout()
                    MyBase.DataSource = oList
                    ClearSelection()
                    For Each oGridRow As DataGridViewRow In Rows
                        RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(GetRow(oGridRow)))
                    Next
                End If
                ApplyLayout()
            Finally
                mbQuiet = False
            End Try
        End Sub

        ''' <summary>Puts the layout's settings on the DataGridView: columns, editing, colours.</summary>
        Friend Sub ApplyLayout()
            If mbApplying OrElse moLayout Is Nothing Then Exit Sub
            mbApplying = True
            Try
                Dim oOver As UltraGridOverride = moLayout.Override
                Dim oBand As UltraGridBand = moLayout.FirstBand
                Dim oBandOver As UltraGridOverride = If(oBand Is Nothing, Nothing, oBand.Override)
                Dim bRowSelect As Boolean = (oOver.CellClickAction = CellClickAction.RowSelect)
                Dim bAutoFit As Boolean = (moLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns)
                Dim bSort As Boolean = (oOver.HeaderClickAction = HeaderClickAction.SortMulti)

                Me.ReadOnly = bRowSelect OrElse Not UltraGridOverride.Resolve(True, oBandOver, oOver, Function(o) o.AllowUpdate)
                Dim nMode As DataGridViewSelectionMode = If(bRowSelect, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.RowHeaderSelect)
                If SelectionMode <> nMode Then SelectionMode = nMode
                RowHeadersVisible = UltraGridOverride.Resolve(True, oBandOver, oOver, Function(o) o.RowSelectors)
                ColumnHeadersVisible = (oBand Is Nothing OrElse oBand.ColHeadersVisible)
                Dim nFill As DataGridViewAutoSizeColumnsMode = If(bAutoFit, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
                If AutoSizeColumnsMode <> nFill Then AutoSizeColumnsMode = nFill
                Select Case moLayout.Scrollbars
                    Case UltraWinGrid.Scrollbars.Vertical
                        ScrollBars = System.Windows.Forms.ScrollBars.Vertical
                    Case Else
                        ScrollBars = System.Windows.Forms.ScrollBars.Both
                End Select

                ' Colours: the row and cell appearances over the layout's, the WinForms ones beneath.
                Dim oBack As Color = Appearance.FirstSet(moLayout.Appearance.BackColor, SystemColors.Window)
                BackgroundColor = oBack
                DefaultCellStyle.BackColor = Appearance.FirstSet(oOver.CellAppearance.BackColor, oOver.RowAppearance.BackColor, oBack)
                DefaultCellStyle.ForeColor = Appearance.FirstSet(oOver.CellAppearance.ForeColor, oOver.RowAppearance.ForeColor, moLayout.Appearance.ForeColor, SystemColors.ControlText)
                DefaultCellStyle.SelectionBackColor = Appearance.FirstSet(oOver.SelectedRowAppearance.BackColor, SystemColors.Highlight)
                DefaultCellStyle.SelectionForeColor = Appearance.FirstSet(oOver.SelectedRowAppearance.ForeColor, SystemColors.HighlightText)
                DefaultCellStyle.Padding = New Padding(Math.Max(0, oOver.CellPadding))
                GridColor = Appearance.FirstSet(oOver.CellAppearance.BorderColor, oOver.RowAppearance.BorderColor, SystemColors.ControlDark)
                ColumnHeadersDefaultCellStyle.Alignment = oOver.HeaderAppearance.HAlign(DataGridViewContentAlignment.MiddleLeft)
                If Not oOver.HeaderAppearance.BackColor.IsEmpty OrElse Not oOver.HeaderAppearance.ForeColor.IsEmpty Then
                    EnableHeadersVisualStyles = False
                    ColumnHeadersDefaultCellStyle.BackColor = Appearance.FirstSet(oOver.HeaderAppearance.BackColor, SystemColors.Control)
                    ColumnHeadersDefaultCellStyle.ForeColor = Appearance.FirstSet(oOver.HeaderAppearance.ForeColor, SystemColors.ControlText)
                End If

                If oBand IsNot Nothing Then
                    For Each oCol As UltraGridColumn In oBand.Columns
                        ApplyColumn(oCol, bAutoFit, bSort)
                    Next
                    ' The DataGridView's columns stand in the order of VisiblePosition.
                    Dim aOrder As New List(Of DataGridViewColumn)
                    For Each oCol As UltraGridColumn In oBand.OrderedColumns
                        aOrder.Add(oCol.GridColumn)
                    Next
                    For iIndex As Integer = 0 To aOrder.Count - 1
                        If Columns(iIndex) IsNot aOrder(iIndex) Then
                            Dim bQuiet As Boolean = mbQuiet
                            mbQuiet = True
                            Try
                                Columns.Clear()
                                Columns.AddRange(aOrder.ToArray())
                                ClearSelection()
                            Finally
                                mbQuiet = bQuiet
                            End Try
                            Exit For
                        End If
                    Next
                End If
            Finally
                mbApplying = False
            End Try
            Invalidate()
        End Sub

        ''' <summary>Gives a band column its DataGridView column, of the kind its Style asks for.</summary>
        Private Sub ApplyColumn(ByVal oCol As UltraGridColumn, ByVal bAutoFit As Boolean, ByVal bSort As Boolean)
            Dim bButton As Boolean = (oCol.Style = ColumnStyle.Button)
            Dim oGridCol As DataGridViewColumn = oCol.GridColumn
            If oGridCol Is Nothing OrElse (TypeOf oGridCol Is DataGridViewButtonColumn) <> bButton Then
                Dim oNew As DataGridViewColumn
                If bButton Then oNew = New DataGridViewButtonColumn() Else oNew = New DataGridViewTextBoxColumn()
                oNew.Name = oCol.Key
                oNew.DataPropertyName = oCol.Key
                If oGridCol IsNot Nothing AndAlso oGridCol.DataGridView Is Me Then
                    Dim iIndex As Integer = oGridCol.Index
                    Columns.RemoveAt(iIndex)
                    Columns.Insert(iIndex, oNew)
                Else
                    Columns.Add(oNew)
                End If
                oCol.GridColumn = oNew
                oGridCol = oNew
            End If
            oGridCol.HeaderText = oCol.Header.Caption
            oGridCol.Visible = Not oCol.Hidden
            If bAutoFit Then
                oGridCol.FillWeight = Math.Max(1, oCol.Width)
            Else
                oGridCol.Width = Math.Max(5, oCol.Width)
            End If
            ' Sorting goes through the DataGridView, one column at a time, unlike Infragistics,
            ' where SortMulti also lets further headers be added as extra sort keys.
            oGridCol.SortMode = If(bSort, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
        End Sub

        ''' <summary>The row object of a DataGridView row; the same object for the same data row.</summary>
        Friend Function GetRow(ByVal oGridRow As DataGridViewRow) As UltraGridRow
            If oGridRow Is Nothing OrElse oGridRow.Index < 0 Then Return Nothing
            Dim oItem As Object = UltraGridRow.ItemOf(oGridRow.DataBoundItem)
            If oItem Is Nothing Then Return Nothing
            Dim oRow As UltraGridRow = Nothing
            If Not moRows.TryGetValue(oItem, oRow) Then
                oRow = New UltraGridRow(Me, oItem)
                moRows.Add(oItem, oRow)
            End If
            Return oRow
        End Function

        ''' <summary>The DataGridView row that shows a row, or Nothing when it is not shown.</summary>
        Friend Function FindGridRow(ByVal oRow As UltraGridRow) As DataGridViewRow
            For Each oGridRow As DataGridViewRow In Rows
                If UltraGridRow.ItemOf(oGridRow.DataBoundItem) Is oRow.Item Then Return oGridRow
            Next
            Return Nothing
        End Function

        ''' <summary>The band 0 column shown in a DataGridView column.</summary>
        Private Function BandColumn(ByVal iIndex As Integer) As UltraGridColumn
            If iIndex < 0 OrElse moLayout Is Nothing OrElse moLayout.FirstBand Is Nothing Then Return Nothing
            For Each oCol As UltraGridColumn In moLayout.FirstBand.Columns
                If oCol.GridColumn Is Columns(iIndex) Then Return oCol
            Next
            Return Nothing
        End Function

        ''' <summary>The cell object at a DataGridView position, or Nothing.</summary>
        Private Function CellAt(ByVal iRow As Integer, ByVal iColumn As Integer) As UltraGridCell
            Dim oCol As UltraGridColumn = BandColumn(iColumn)
            If iRow < 0 OrElse oCol Is Nothing Then Return Nothing
            Dim oRow As UltraGridRow = GetRow(Rows(iRow))
            If oRow Is Nothing Then Return Nothing
            Return oRow.Cells(oCol.Key)
        End Function

        ''' <summary>
        ''' The text a cell shows: Format applies; dates without a time of day, and any date in a
        ''' DateTime column (text too), show as short dates.
        ''' </summary>
        Friend Shared Function FormatValue(ByVal oCol As UltraGridColumn, ByVal oValue As Object) As String
            If oValue Is Nothing OrElse IsDBNull(oValue) Then Return ""
            Dim dDate As Date
            ' A DateTime column here only shows its value as a short date and is edited as plain
            ' text, unlike Infragistics, which gives such a column a calendar drop-down editor.
            If oCol.Style = ColumnStyle.DateTime AndAlso TypeOf oValue Is String AndAlso Date.TryParse(CStr(oValue), dDate) Then oValue = dDate
            If oCol.Format <> "" AndAlso TypeOf oValue Is IFormattable Then Return DirectCast(oValue, IFormattable).ToString(oCol.Format, Nothing)
            If TypeOf oValue Is Date AndAlso (oCol.Style = ColumnStyle.DateTime OrElse CDate(oValue).TimeOfDay = TimeSpan.Zero) Then Return CDate(oValue).ToShortDateString()
            Return Convert.ToString(oValue)
        End Function

        Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
            Dim oCell As UltraGridCell = CellAt(e.RowIndex, e.ColumnIndex)
            If oCell IsNot Nothing Then
                e.Value = FormatValue(oCell.Column, e.Value)
                e.FormattingApplied = True
                Dim oOver As UltraGridOverride = moLayout.Override
                If CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = e.RowIndex AndAlso oCell.Column.Style <> ColumnStyle.Button Then
                    Dim oApp As Appearance = If(CurrentCell.ColumnIndex = e.ColumnIndex AndAlso Not oOver.ActiveCellAppearance.BackColor.IsEmpty, oOver.ActiveCellAppearance, oOver.ActiveRowAppearance)
                    If Not oApp.BackColor.IsEmpty Then e.CellStyle.BackColor = oApp.BackColor
                    If Not oApp.ForeColor.IsEmpty Then e.CellStyle.ForeColor = oApp.ForeColor
                End If
                If oCell.Activation = Activation.Disabled Then e.CellStyle.ForeColor = SystemColors.GrayText
            End If
            MyBase.OnCellFormatting(e)
        End Sub

        ''' <summary>A click on a button cell that is not disabled raises ClickCellButton.</summary>
        Protected Overrides Sub OnCellClick(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            Dim oCell As UltraGridCell = CellAt(e.RowIndex, e.ColumnIndex)
            If oCell IsNot Nothing AndAlso oCell.Column.Style = ColumnStyle.Button AndAlso oCell.Activation <> Activation.Disabled Then
                RaiseEvent ClickCellButton(Me, New CellEventArgs(oCell))
            End If
        End Sub

        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            Dim oCell As UltraGridCell = CellAt(e.RowIndex, e.ColumnIndex)
            If oCell IsNot Nothing AndAlso (oCell.Activation = Activation.Disabled OrElse oCell.Column.Style = ColumnStyle.Button) Then e.Cancel = True
            MyBase.OnCellBeginEdit(e)
        End Sub

        Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            Dim oApp As Appearance = moLayout.Override.EditCellAppearance
            If oApp.Cursor IsNot Nothing Then e.Control.Cursor = oApp.Cursor
            If Not oApp.BackColor.IsEmpty Then e.CellStyle.BackColor = oApp.BackColor
            If Not oApp.ForeColor.IsEmpty Then e.CellStyle.ForeColor = oApp.ForeColor
        End Sub

        Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
            MyBase.OnSelectionChanged(e)
            If Not mbQuiet Then RaiseEvent AfterSelectChange(Me, New AfterSelectChangeEventArgs())
        End Sub

        ''' <summary>The DataGridView binds again when its window is made; the rows stay unselected.</summary>
        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            Dim bQuiet As Boolean = mbQuiet
            mbQuiet = True
            Try
                MyBase.OnHandleCreated(e)
                ClearSelection()
            Finally
                mbQuiet = bQuiet
            End Try
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            Invalidate()
        End Sub

        ''' <summary>Sorting by a column keeps the same rows selected.</summary>
        Public Overrides Sub Sort(ByVal dataGridViewColumn As DataGridViewColumn, ByVal direction As ListSortDirection)
            Dim lRows As List(Of UltraGridRow) = Selected.Rows
            mbQuiet = True
            Try
                MyBase.Sort(dataGridViewColumn, direction)
                ClearSelection()
                For Each oRow As UltraGridRow In lRows
                    Dim oGridRow As DataGridViewRow = FindGridRow(oRow)
                    If oGridRow IsNot Nothing Then oGridRow.Selected = True
                Next
            Finally
                mbQuiet = False
            End Try
        End Sub

        ''' <summary>Delete removes the selected rows, between BeforeRowsDeleted and AfterRowsDeleted.</summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Delete AndAlso Not IsCurrentCellInEditMode Then
                Dim lRows As List(Of UltraGridRow) = Selected.Rows
                If lRows.Count > 0 Then
                    RaiseEvent BeforeRowsDeleted(Me, New BeforeRowsDeletedEventArgs(lRows.ToArray()))
                    mbQuiet = True
                    Try
                        For Each oRow As UltraGridRow In lRows
                            oRow.Delete(DirectCast(MyBase.DataSource, IList))
                        Next
                        ClearSelection()
                    Finally
                        mbQuiet = False
                    End Try
                    RaiseEvent AfterRowsDeleted(Me, EventArgs.Empty)
                    RaiseEvent AfterSelectChange(Me, New AfterSelectChangeEventArgs())
                    e.Handled = True
                    Exit Sub
                End If
            End If
            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>A value the DataGridView cannot show raises no message box.</summary>
        Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
            MyBase.OnDataError(False, e)
        End Sub

    End Class

    ''' <summary>The selected rows of a grid.</summary>
    Public Class GridSelection

        Private mlRows As List(Of UltraGridRow)

        Friend Sub New(ByVal lRows As List(Of UltraGridRow))
            mlRows = lRows
        End Sub

        Public ReadOnly Property Rows As List(Of UltraGridRow)
            Get
                Return mlRows
            End Get
        End Property
    End Class

End Namespace
