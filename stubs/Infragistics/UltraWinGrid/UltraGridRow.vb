' Stand-in for the Infragistics WinForms grid's rows and cells (Infragistics.Win.UltraWinGrid)
' as 003_PERMSIntegrator uses them: a row stands for one item of the bound list, and its cells read
' and write that item's values. Written from the callers in 003; not the vendor's code.

Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>What rows have in common: the element that shows them.</summary>
    Public MustInherit Class GridItemBase

        ''' <summary>The element that shows the item now, or Nothing when it is not on the screen.</summary>
        Public MustOverride Function GetUIElement() As UIElement
    End Class

    ''' <summary>A row of a grid: one item of the bound list (a DataRow for a DataTable).</summary>
    Public Class UltraGridRow
        Inherits GridItemBase

        Private moGrid As UltraGrid
        Private moItem As Object
        Private moCells As CellsCollection

        Friend Sub New(ByVal oGrid As UltraGrid, ByVal oItem As Object)
            moGrid = oGrid
            moItem = oItem
            moCells = New CellsCollection(Me)
        End Sub

        ''' <summary>The item a bound DataGridView row shows; a DataRowView stands for its DataRow.</summary>
        Friend Shared Function ItemOf(ByVal oBound As Object) As Object
            If TypeOf oBound Is DataRowView Then Return DirectCast(oBound, DataRowView).Row
            Return oBound
        End Function

        Friend ReadOnly Property Item As Object
            Get
                Return moItem
            End Get
        End Property

        Friend ReadOnly Property Grid As UltraGrid
            Get
                Return moGrid
            End Get
        End Property

        Public ReadOnly Property Cells As CellsCollection
            Get
                Return moCells
            End Get
        End Property

        ''' <summary>Whether the user has the row selected.</summary>
        Public ReadOnly Property Selected As Boolean
            Get
                Dim oGridRow As DataGridViewRow = moGrid.FindGridRow(Me)
                Return oGridRow IsNot Nothing AndAlso oGridRow.Selected
            End Get
        End Property

        ''' <summary>A description of the row; none unless one is given.</summary>
        Public Property Description As String

        Public Overrides Function GetUIElement() As UIElement
            Dim oGridRow As DataGridViewRow = moGrid.FindGridRow(Me)
            If oGridRow Is Nothing OrElse moGrid.GetRowDisplayRectangle(oGridRow.Index, True).IsEmpty Then Return Nothing
            Return New RowUIElement(moGrid.DisplayLayout.UIElement, Me)
        End Function

        Friend Function GetValue(ByVal oCol As UltraGridColumn) As Object
            If TypeOf moItem Is DataRow Then Return DirectCast(moItem, DataRow)(oCol.Key)
            Return oCol.PropertyDescriptor.GetValue(moItem)
        End Function

        Friend Sub SetValue(ByVal oCol As UltraGridColumn, ByVal oValue As Object)
            If TypeOf moItem Is DataRow Then
                DirectCast(moItem, DataRow)(oCol.Key) = If(oValue, DBNull.Value)
            Else
                oCol.PropertyDescriptor.SetValue(moItem, oValue)
            End If
            moGrid.Invalidate()
        End Sub

        ''' <summary>Takes the item out of the bound list (a DataRow is marked deleted).</summary>
        Friend Sub Delete(ByVal oList As IList)
            If TypeOf moItem Is DataRow Then
                DirectCast(moItem, DataRow).Delete()
            ElseIf oList IsNot Nothing Then
                oList.Remove(moItem)
            End If
        End Sub
    End Class

    ''' <summary>The cells of a row, by column key.</summary>
    Public Class CellsCollection

        Private moRow As UltraGridRow
        Private moCells As New Dictionary(Of UltraGridColumn, UltraGridCell)

        Friend Sub New(ByVal oRow As UltraGridRow)
            moRow = oRow
        End Sub

        ''' <summary>The cell of the band 0 column with this key; an unknown key throws.</summary>
        Default Public ReadOnly Property Item(ByVal sKey As String) As UltraGridCell
            Get
                Dim oCol As UltraGridColumn = moRow.Grid.DisplayLayout.Bands(0).Columns(sKey)
                Dim oCell As UltraGridCell = Nothing
                If Not moCells.TryGetValue(oCol, oCell) Then
                    oCell = New UltraGridCell(moRow, oCol)
                    moCells.Add(oCol, oCell)
                End If
                Return oCell
            End Get
        End Property
    End Class

    ''' <summary>A cell: the value of a row's item in a column.</summary>
    Public Class UltraGridCell

        Private moRow As UltraGridRow
        Private moColumn As UltraGridColumn
        Private mnActivation As Activation

        Friend Sub New(ByVal oRow As UltraGridRow, ByVal oColumn As UltraGridColumn)
            moRow = oRow
            moColumn = oColumn
        End Sub

        Public ReadOnly Property Row As UltraGridRow
            Get
                Return moRow
            End Get
        End Property

        Public ReadOnly Property Column As UltraGridColumn
            Get
                Return moColumn
            End Get
        End Property

        ''' <summary>The value in the bound item; setting it writes the item.</summary>
        Public Property Value As Object
            Get
                Return moRow.GetValue(moColumn)
            End Get
            Set(ByVal value As Object)
                moRow.SetValue(moColumn, value)
            End Set
        End Property

        ''' <summary>The value as the grid shows it.</summary>
        Public ReadOnly Property Text As String
            Get
                Return UltraGrid.FormatValue(moColumn, Value)
            End Get
        End Property

        ''' <summary>Disabled shows the cell greyed, and it can be neither edited nor clicked.</summary>
        Public Property Activation As Activation
            Get
                Return mnActivation
            End Get
            Set(ByVal value As Activation)
                mnActivation = value
                moRow.Grid.Invalidate()
            End Set
        End Property
    End Class

End Namespace
