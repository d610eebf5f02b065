' Lets the user pick an order type from a grid and hands the choice back through public
' properties. On load it gets a PAR types table from one of two order classes, chosen by a
' configuration value, binds it to the grid and sets column captions. A double-click on a data row
' or the select button sets SelectClicked, copies the ID and description from the active row when
' that row is selected, then closes the form. Cancel only closes, so a caller can check
' SelectClicked to tell the two outcomes apart.
Option Strict On
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class frmFindOrderType

#Region "Member Variables"

  ''' <summary>
  ''' Stays 0 until a selection copies the opgintID cell into it.
  ''' </summary>
  Private miOrderTypeID As Integer
  Private msOrderType As String
  ''' <summary>
  ''' Set to True by a select or double-click even when the active row was not selected and the ID
  ''' and description were left unchanged.
  ''' </summary>
  Private mbSelectClicked As Boolean = False

  ''' <summary>
  ''' Table bound to the grid; SetColumnHeaders and the selection code depend on its opgintID and
  ''' opgstrDescription columns.
  ''' </summary>
  Private oDTParType As DataTable

#End Region  'Member Variables

#Region "Public Properties"

  Public Property OrderTypeId() As Integer
    Get
      Try
        'return the value of the order type
        Return miOrderTypeID

      Catch ex As Exception
        ' A leading "*" marks a Source already rewritten by an inner handler, so the innermost
        ' location is kept as the exception passes outward.
        If ex.Source.Substring(0, 1) <> "*" Then
          ex.Source = "*" & TypeName(Me) & ".OrderTypeId [Get]"
        End If
        Throw ex
      End Try
    End Get

    Set(ByVal Value As Integer)
      Try
        'set order type
        miOrderTypeID = Value

      Catch ex As Exception
        If ex.Source.Substring(0, 1) <> "*" Then
          ex.Source = "*" & TypeName(Me) & ".OrderTypeId [Set]"
        End If
        Throw ex
      End Try
    End Set
  End Property

  Public Property OrderType() As String
    Get
      Try
        'return the value of the order type
        Return msOrderType

      Catch ex As Exception
        If ex.Source.Substring(0, 1) <> "*" Then
          ex.Source = "*" & TypeName(Me) & ".OrderType [Get]"
        End If
        Throw ex
      End Try
    End Get

    Set(ByVal Value As String)
      Try
        'set order type
        msOrderType = Value

      Catch ex As Exception
        If ex.Source.Substring(0, 1) <> "*" Then
          ex.Source = "*" & TypeName(Me) & ".OrderType [Set]"
        End If
        Throw ex
      End Try
    End Set
  End Property

  Public Property SelectClicked() As Boolean
    Get
      Try
        'return the select flag
        Return mbSelectClicked

      Catch ex As Exception
        If ex.Source.Substring(0, 1) <> "*" Then
          ex.Source = "*" & TypeName(Me) & ".OrderType [Get]"
        End If
        Throw ex
      End Try
    End Get

    Set(ByVal Value As Boolean)
      Try
        'set select flag
        mbSelectClicked = Value

      Catch ex As Exception
        If ex.Source.Substring(0, 1) <> "*" Then
          ex.Source = "*" & TypeName(Me) & ".OrderType [Set]"
        End If
        Throw ex
      End Try
    End Set
  End Property

#End Region  'Public Properties


  Private Sub frmFindOrderType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Try

      ' Upper-casing makes the test case-insensitive: "true" or "True" picks the RCAS8 order
      ' class, and any other text uses twMILPOOrder.
      If GetValue(enConfigKey.RCAS8, False).ToUpper() = "TRUE" Then
        Dim parOrder As New twMILPOOrderRCAS8
        oDTParType = parOrder.GetPARTypes

      Else
        Dim parOrder As New twMILPOOrder
        oDTParType = parOrder.GetPARTypes

      End If

      ' Binding has to come before SetColumnHeaders, because the Bands(0) columns it changes come
      ' from this data source.
      grdType.DataSource = oDTParType
      'Set the grid format
      FormatGrid(Me.grdType)
      SetColumnHeaders()

    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      If ex.Source.Substring(0, 1) <> "*" Then
        ex.Source = "*" & TypeName(Me) & ".frmFindOrderType_Load"
      End If
      ' Load errors are handed to HandleEx here instead of being rethrown, and this also catches
      ' what SetColumnHeaders rethrows.
      HandleEx(ex, Erl)

    End Try

  End Sub

  ''' <summary>
  ''' Throws an error if either column name is missing from the bound table, and rethrows it to the
  ''' load handler.
  ''' </summary>
  Private Sub SetColumnHeaders()
    Try
      'Set column visibility, headers and width
      With grdType.DisplayLayout.Bands(0)
        .Columns("opgintID").Hidden = False
        .Columns("opgintID").Header.Caption = "Format #"
        .Columns("opgintID").Width = 40
        .Columns("opgstrDescription").Hidden = False
        .Columns("opgstrDescription").Header.Caption = "Description"

      End With

    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      If ex.Source.Substring(0, 1) <> "*" Then
        ex.Source = "*" & TypeName(Me) & ".SetColumnHeaders"
      End If
      Throw ex
    End Try

  End Sub

  Private Sub grdType_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdType.DoubleClick
    Try
      Dim CurrentMousePosn As System.Drawing.Point = Control.MousePosition
      ' Hit-tests the cursor position in grid coordinates, so a double-click on a header or empty
      ' area can be told apart from one on the active row.
      Dim clickedItem As UIElement = Me.grdType.DisplayLayout.UIElement.ElementFromPoint(Me.grdType.PointToClient(CurrentMousePosn))

      If Not IsNothing(grdType.ActiveRow) Then
        If Not IsNothing(grdType.ActiveRow.GetUIElement) Then
          'if we clicked on something, then what was it
          'added this because it will crash with "clicked on group by row"
          'which is actually a UltraGridGroupByRow type
          If Not grdType.ActiveRow.[GetType]().Name.EndsWith("UltraGridGroupByRow") _
        Then
            Dim theRow As RowUIElement = CType(grdType.ActiveRow.GetUIElement, RowUIElement)
            ' Goes on only if the element under the cursor sits inside an element of the active
            ' row's UI element type.
            If (Not IsNothing(clickedItem) And Not IsNothing(clickedItem.GetAncestor(theRow.[GetType]))) Then

              RowDoubleClick()
            End If
          End If

        End If
      End If

    Catch ex As Exception
      If ex.Source.Substring(0, 1) <> "*" Then
        ex.Source = "*" & TypeName(Me) & ".grdOrders_DoubleClick"
      End If
      HandleEx(ex, Erl)
    End Try
  End Sub

  ''' <summary>
  ''' Does the same as the select button, but shows a wait cursor while the form closes.
  ''' </summary>
  Private Sub RowDoubleClick()
    Try
      'wait
      Me.Cursor = Cursors.WaitCursor

      'set flag
      SelectClicked = True

      ' When the active row is not selected, the flag is still True but the ID and description
      ' keep their earlier values.
      If grdType.ActiveRow.Selected Then
        'set the order type
        OrderTypeId = CType(grdType.ActiveRow.Cells("opgintID").Value, Integer)
        OrderType = CType(grdType.ActiveRow.Cells("opgstrDescription").Value, String)
      End If

      Me.Close()
      'return the cursor to default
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
  ''' Leaves SelectClicked as it was, False unless a select already ran.
  ''' </summary>
  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    Try
      'just close the form
      Me.Close()

    Catch ex As Exception
      If ex.Source.Substring(0, 1) <> "*" Then
        ex.Source = "*" & TypeName(Me) & ".cmdCancel_Click"
      End If
      HandleEx(ex, Erl)
    End Try
  End Sub

  Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
    Try
      'set flag
      SelectClicked = True

      'set the PAR type
      If grdType.ActiveRow.Selected Then
        'set the order type
        OrderTypeId = CType(grdType.ActiveRow.Cells("opgintID").Value, Integer)
        OrderType = CType(grdType.ActiveRow.Cells("opgstrDescription").Value, String)
      End If

      'close the form
      Me.Close()

    Catch ex As Exception
      If ex.Source.Substring(0, 1) <> "*" Then
        ex.Source = "*" & TypeName(Me) & ".cmdSelect_Click"
      End If
      ' Clears the flag so a failed read of the row is not reported to the caller as a choice.
      SelectClicked = False
      HandleEx(ex, Erl)
    End Try
  End Sub

End Class
