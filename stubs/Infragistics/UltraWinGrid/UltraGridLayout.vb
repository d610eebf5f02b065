' Stand-in for the Infragistics WinForms grid's layout (Infragistics.Win.UltraWinGrid): layout,
' override, bands, columns, headers, group-by box and screen elements as 003_PERMSIntegrator uses
' them. Settings the grid shows are passed on to it; the rest are kept. Written from the callers
' in 003; not the vendor's code.

Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>The look and behaviour of a grid or of a combo's list, and its bands.</summary>
    Public Class UltraGridLayout

        Private moOwner As Control
        Private moBands As BandsCollection
        Private moOverride As UltraGridOverride
        Private moAppearance As Appearance
        Private mnAutoFitStyle As AutoFitStyle
        Private mnScrollbars As Scrollbars
        Private moUIElement As UltraGridUIElement

        ''' <summary>
        ''' These eight settings are only kept: unlike the setters below, setting them never calls
        ''' Changed. In Infragistics each of them changes how the grid is drawn or scrolled.
        ''' </summary>
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public ReadOnly Property GroupByBox As New GroupByBox()
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property ViewStyleBand As ViewStyleBand

        Friend Sub New(ByVal oOwner As Control)
            moOwner = oOwner
            moBands = New BandsCollection(Me)
            moOverride = New UltraGridOverride()
            moOverride.Layout = Me
            moAppearance = New Appearance()
            AddHandler moAppearance.Changed, AddressOf OnPartChanged
            moUIElement = New UltraGridUIElement(TryCast(oOwner, UltraGrid))
        End Sub

        ''' <summary>Band 0 and any others; band 0 is made when first asked for.</summary>
        Public ReadOnly Property Bands As BandsCollection
            Get
                If moBands.Count = 0 Then moBands.Add(New UltraGridBand("", 0))
                Return moBands
            End Get
        End Property

        ''' <summary>Where the designer adds the bands it set up.</summary>
        Public ReadOnly Property BandsSerializer As BandsCollection
            Get
                Return moBands
            End Get
        End Property

        Friend ReadOnly Property FirstBand As UltraGridBand
            Get
                If moBands.Count = 0 Then Return Nothing
                Return moBands(0)
            End Get
        End Property

        Public ReadOnly Property Override As UltraGridOverride
            Get
                Return moOverride
            End Get
        End Property

        Public Property Appearance As Appearance
            Get
                Return moAppearance
            End Get
            Set(ByVal value As Appearance)
                If moAppearance IsNot Nothing Then RemoveHandler moAppearance.Changed, AddressOf OnPartChanged
                moAppearance = If(value, New Appearance())
                AddHandler moAppearance.Changed, AddressOf OnPartChanged
                Changed()
            End Set
        End Property

        Public Property AutoFitStyle As AutoFitStyle
            Get
                Return mnAutoFitStyle
            End Get
            Set(ByVal value As AutoFitStyle)
                mnAutoFitStyle = value
                Changed()
            End Set
        End Property

        ''' <summary>True fits the columns into the width of the grid, as ResizeAllColumns does.</summary>
        Public Property AutoFitColumns As Boolean
            Get
                Return mnAutoFitStyle = UltraWinGrid.AutoFitStyle.ResizeAllColumns
            End Get
            Set(ByVal value As Boolean)
                AutoFitStyle = If(value, UltraWinGrid.AutoFitStyle.ResizeAllColumns, UltraWinGrid.AutoFitStyle.None)
            End Set
        End Property

        Public Property Scrollbars As Scrollbars
            Get
                Return mnScrollbars
            End Get
            Set(ByVal value As Scrollbars)
                mnScrollbars = value
                Changed()
            End Set
        End Property

        ''' <summary>The element of the whole grid, to find what lies under a point.</summary>
        Public ReadOnly Property UIElement As UltraGridUIElement
            Get
                Return moUIElement
            End Get
        End Property

        Public ReadOnly Property ActiveRow As UltraGridRow
            Get
                Dim oGrid As UltraGrid = TryCast(moOwner, UltraGrid)
                If oGrid Is Nothing Then Return Nothing
                Return oGrid.ActiveRow
            End Get
        End Property

        ''' <summary>Shows a changed setting on the grid that owns this layout.</summary>
        Friend Sub Changed()
            Dim oGrid As UltraGrid = TryCast(moOwner, UltraGrid)
            If oGrid IsNot Nothing Then oGrid.ApplyLayout()
        End Sub

        Private Sub OnPartChanged(ByVal sender As Object, ByVal e As EventArgs)
            Changed()
        End Sub
    End Class

    ''' <summary>The bands of a layout.</summary>
    Public Class BandsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraGridBand)

        Private moLayout As UltraGridLayout

        Friend Sub New(ByVal oLayout As UltraGridLayout)
            moLayout = oLayout
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As UltraGridBand)
            MyBase.InsertItem(index, item)
            item.Layout = moLayout
            moLayout.Changed()
        End Sub
    End Class

    ''' <summary>
    ''' Settings that hold for the whole layout or, on a band, for that band; a band's setting
    ''' that is not Default wins over the layout's.
    ''' </summary>
    Public Class UltraGridOverride

        Private mnAllowUpdate As DefaultableBoolean
        Private mnRowSelectors As DefaultableBoolean
        Private mnCellClickAction As CellClickAction
        Private mnHeaderClickAction As HeaderClickAction
        Private miCellPadding As Integer
        Private moAppearances As New Dictionary(Of String, Appearance)

        ''' <summary>
        ''' HeaderStyle, the two border styles and these three appearances are only kept. Setting
        ''' them never calls Changed, and no handler listens for changes to these appearances,
        ''' unlike the ones made through GetAppearance. In Infragistics they change how headers,
        ''' borders, cards, group-by rows and the template add-row are drawn.
        ''' </summary>
        Public Property HeaderStyle As HeaderStyle
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CardAreaAppearance As New Appearance()
        Public Property GroupByRowAppearance As New Appearance()
        Public Property TemplateAddRowAppearance As New Appearance()

        Friend Property Layout As UltraGridLayout

        Public Property AllowUpdate As DefaultableBoolean
            Get
                Return mnAllowUpdate
            End Get
            Set(ByVal value As DefaultableBoolean)
                mnAllowUpdate = value
                Changed()
            End Set
        End Property

        Public Property RowSelectors As DefaultableBoolean
            Get
                Return mnRowSelectors
            End Get
            Set(ByVal value As DefaultableBoolean)
                mnRowSelectors = value
                Changed()
            End Set
        End Property

        Public Property CellClickAction As CellClickAction
            Get
                Return mnCellClickAction
            End Get
            Set(ByVal value As CellClickAction)
                mnCellClickAction = value
                Changed()
            End Set
        End Property

        Public Property HeaderClickAction As HeaderClickAction
            Get
                Return mnHeaderClickAction
            End Get
            Set(ByVal value As HeaderClickAction)
                mnHeaderClickAction = value
                Changed()
            End Set
        End Property

        Public Property CellPadding As Integer
            Get
                Return miCellPadding
            End Get
            Set(ByVal value As Integer)
                miCellPadding = value
                Changed()
            End Set
        End Property

        Public Property ActiveCellAppearance As Appearance
            Get
                Return GetAppearance("ActiveCell")
            End Get
            Set(ByVal value As Appearance)
                SetAppearance("ActiveCell", value)
            End Set
        End Property

        Public Property ActiveRowAppearance As Appearance
            Get
                Return GetAppearance("ActiveRow")
            End Get
            Set(ByVal value As Appearance)
                SetAppearance("ActiveRow", value)
            End Set
        End Property

        Public Property CellAppearance As Appearance
            Get
                Return GetAppearance("Cell")
            End Get
            Set(ByVal value As Appearance)
                SetAppearance("Cell", value)
            End Set
        End Property

        Public Property EditCellAppearance As Appearance
            Get
                Return GetAppearance("EditCell")
            End Get
            Set(ByVal value As Appearance)
                SetAppearance("EditCell", value)
            End Set
        End Property

        Public Property HeaderAppearance As Appearance
            Get
                Return GetAppearance("Header")
            End Get
            Set(ByVal value As Appearance)
                SetAppearance("Header", value)
            End Set
        End Property

        Public Property RowAppearance As Appearance
            Get
                Return GetAppearance("Row")
            End Get
            Set(ByVal value As Appearance)
                SetAppearance("Row", value)
            End Set
        End Property

        Public Property SelectedRowAppearance As Appearance
            Get
                Return GetAppearance("SelectedRow")
            End Get
            Set(ByVal value As Appearance)
                SetAppearance("SelectedRow", value)
            End Set
        End Property

        Private Function GetAppearance(ByVal sPart As String) As Appearance
            If Not moAppearances.ContainsKey(sPart) Then SetAppearance(sPart, New Appearance())
            Return moAppearances(sPart)
        End Function

        Private Sub SetAppearance(ByVal sPart As String, ByVal oAppearance As Appearance)
            If moAppearances.ContainsKey(sPart) Then RemoveHandler moAppearances(sPart).Changed, AddressOf OnAppearanceChanged
            oAppearance = If(oAppearance, New Appearance())
            moAppearances(sPart) = oAppearance
            AddHandler oAppearance.Changed, AddressOf OnAppearanceChanged
            Changed()
        End Sub

        Private Sub OnAppearanceChanged(ByVal sender As Object, ByVal e As EventArgs)
            Changed()
        End Sub

        Private Sub Changed()
            If Layout IsNot Nothing Then Layout.Changed()
        End Sub

        ''' <summary>The first of the overrides whose setting is not Default decides, else bDefault.</summary>
        Friend Shared Function Resolve(ByVal bDefault As Boolean, ByVal oFirst As UltraGridOverride, ByVal oSecond As UltraGridOverride, ByVal fSetting As Func(Of UltraGridOverride, DefaultableBoolean)) As Boolean
            For Each oOver As UltraGridOverride In New UltraGridOverride() {oFirst, oSecond}
                If oOver IsNot Nothing AndAlso fSetting(oOver) <> DefaultableBoolean.Default Then Return fSetting(oOver) = DefaultableBoolean.True
            Next
            Return bDefault
        End Function
    End Class

    ''' <summary>The box above a grid where columns are dragged to group rows; its look is kept.</summary>
    Public Class GroupByBox
        Public Property Appearance As New Appearance()
        Public Property BandLabelAppearance As New Appearance()
        Public Property PromptAppearance As New Appearance()
        Public Property BorderStyle As UIElementBorderStyle
    End Class

    ''' <summary>A level of rows: band 0 holds the columns of the bound list.</summary>
    Public Class UltraGridBand

        Private msKey As String
        Private moColumns As New ColumnsCollection()
        Private mlOrder As New List(Of UltraGridColumn)
        Private moOverride As New UltraGridOverride()
        Private mbColHeadersVisible As Boolean = True
        Private moLayout As UltraGridLayout

        ''' <summary>
        ''' iParentIndex is ignored, so no band made here gets a parent band. In Infragistics it
        ''' gives the index of the parent band, -1 for band 0.
        ''' </summary>
        Public Sub New(ByVal sKey As String, ByVal iParentIndex As Integer)
            msKey = sKey
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return msKey
            End Get
        End Property

        Public ReadOnly Property Columns As ColumnsCollection
            Get
                Return moColumns
            End Get
        End Property

        Public ReadOnly Property Override As UltraGridOverride
            Get
                Return moOverride
            End Get
        End Property

        Public Property ColHeadersVisible As Boolean
            Get
                Return mbColHeadersVisible
            End Get
            Set(ByVal value As Boolean)
                mbColHeadersVisible = value
                Changed()
            End Set
        End Property

        Friend Property Layout As UltraGridLayout
            Get
                Return moLayout
            End Get
            Set(ByVal value As UltraGridLayout)
                moLayout = value
                moOverride.Layout = value
            End Set
        End Property

        ''' <summary>The columns in the order they are shown.</summary>
        Friend ReadOnly Property OrderedColumns As List(Of UltraGridColumn)
            Get
                Return mlOrder
            End Get
        End Property

        ''' <summary>One column for each property of the bound rows, in their order.</summary>
        Friend Sub BuildColumns(ByVal oProperties As PropertyDescriptorCollection)
            moColumns.Clear()
            mlOrder.Clear()
            For Each oProperty As PropertyDescriptor In oProperties
                Dim oCol As New UltraGridColumn(Me, oProperty)
                moColumns.Add(oCol)
                mlOrder.Add(oCol)
            Next
        End Sub

        ''' <summary>Moves a column to a place in the shown order; the others close up behind it.</summary>
        Friend Sub MoveColumn(ByVal oCol As UltraGridColumn, ByVal iPosition As Integer)
            mlOrder.Remove(oCol)
            mlOrder.Insert(Math.Max(0, Math.Min(iPosition, mlOrder.Count)), oCol)
            Changed()
        End Sub

        Friend Sub Changed()
            If moLayout IsNot Nothing Then moLayout.Changed()
        End Sub
    End Class

    ''' <summary>The columns of a band, found by key in any case.</summary>
    Public Class ColumnsCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, UltraGridColumn)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As UltraGridColumn) As String
            Return item.Key
        End Function
    End Class

    ''' <summary>A column of a band, bound to a property of the rows.</summary>
    Public Class UltraGridColumn

        Private moBand As UltraGridBand
        Private moProperty As PropertyDescriptor
        Private moHeader As UltraGridColumnHeader
        Private mbHidden As Boolean
        Private miWidth As Integer = 100
        Private mnStyle As ColumnStyle
        Private msFormat As String = ""

        Friend Sub New(ByVal oBand As UltraGridBand, ByVal oProperty As PropertyDescriptor)
            moBand = oBand
            moProperty = oProperty
            moHeader = New UltraGridColumnHeader(Me)
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return moProperty.Name
            End Get
        End Property

        Public ReadOnly Property Header As UltraGridColumnHeader
            Get
                Return moHeader
            End Get
        End Property

        Public Property Hidden As Boolean
            Get
                Return mbHidden
            End Get
            Set(ByVal value As Boolean)
                mbHidden = value
                moBand.Changed()
            End Set
        End Property

        ''' <summary>The width; when the layout fits the columns, their share of the grid's width.</summary>
        Public Property Width As Integer
            Get
                Return miWidth
            End Get
            Set(ByVal value As Integer)
                miWidth = value
                moBand.Changed()
            End Set
        End Property

        Public Property Style As ColumnStyle
            Get
                Return mnStyle
            End Get
            Set(ByVal value As ColumnStyle)
                mnStyle = value
                moBand.Changed()
            End Set
        End Property

        ''' <summary>A .NET format string for the values, such as "yyyy-MM-dd".</summary>
        Public Property Format As String
            Get
                Return msFormat
            End Get
            Set(ByVal value As String)
                msFormat = If(value, "")
                moBand.Changed()
            End Set
        End Property

        Friend ReadOnly Property Band As UltraGridBand
            Get
                Return moBand
            End Get
        End Property

        Friend ReadOnly Property PropertyDescriptor As PropertyDescriptor
            Get
                Return moProperty
            End Get
        End Property

        ''' <summary>The DataGridView column that shows this column in a grid.</summary>
        Friend Property GridColumn As DataGridViewColumn
    End Class

    ''' <summary>The header of a column: its caption and its place among the shown columns.</summary>
    Public Class UltraGridColumnHeader

        Private moColumn As UltraGridColumn
        Private msCaption As String

        Friend Sub New(ByVal oColumn As UltraGridColumn)
            moColumn = oColumn
        End Sub

        Public Property Caption As String
            Get
                Return If(msCaption, moColumn.Key)
            End Get
            Set(ByVal value As String)
                msCaption = value
                moColumn.Band.Changed()
            End Set
        End Property

        Public Property VisiblePosition As Integer
            Get
                Return moColumn.Band.OrderedColumns.IndexOf(moColumn)
            End Get
            Set(ByVal value As Integer)
                moColumn.Band.MoveColumn(moColumn, value)
            End Set
        End Property
    End Class

    ''' <summary>The element of the whole grid.</summary>
    Public Class UltraGridUIElement
        Inherits UIElement

        Private moGrid As UltraGrid

        Friend Sub New(ByVal oGrid As UltraGrid)
            MyBase.New(Nothing)
            moGrid = oGrid
        End Sub

        ''' <summary>
        ''' The innermost element under a point in the grid's client coordinates: a cell's element
        ''' (inside its row's RowUIElement), a row selector's RowUIElement, this element for the
        ''' rest of the grid (headers, scroll bars, empty space), or Nothing outside the grid.
        ''' </summary>
        Public Function ElementFromPoint(ByVal oPoint As Point) As UIElement
            If moGrid Is Nothing OrElse Not moGrid.ClientRectangle.Contains(oPoint) Then Return Nothing
            Dim oHit As DataGridView.HitTestInfo = moGrid.HitTest(oPoint.X, oPoint.Y)
            If oHit.RowIndex >= 0 AndAlso (oHit.Type = DataGridViewHitTestType.Cell OrElse oHit.Type = DataGridViewHitTestType.RowHeader) Then
                Dim oRow As UltraGridRow = moGrid.GetRow(moGrid.Rows(oHit.RowIndex))
                If oRow IsNot Nothing Then
                    Dim oRowElement As New RowUIElement(Me, oRow)
                    If oHit.Type = DataGridViewHitTestType.RowHeader Then Return oRowElement
                    ' A cell gives a plain UIElement whose parent is the row's element, and
                    ' headers, scroll bars and empty space all give this grid element. In
                    ' Infragistics each of these parts has an element type of its own, such as a
                    ' cell or header element.
                    Return New UIElement(oRowElement)
                End If
            End If
            Return Me
        End Function
    End Class

    ''' <summary>The element of a row on the screen.</summary>
    Public Class RowUIElement
        Inherits UIElement

        Private moRow As UltraGridRow

        Friend Sub New(ByVal oParent As UIElement, ByVal oRow As UltraGridRow)
            MyBase.New(oParent)
            moRow = oRow
        End Sub

        Public ReadOnly Property Row As UltraGridRow
            Get
                Return moRow
            End Get
        End Property
    End Class

End Namespace
