' Stand-in for the Infragistics WinForms controls (namespace Infragistics.Win): the shared
' enums, Appearance, UIElement and ValueListItem that 003_PERMSIntegrator's forms use. Written
' from the callers in 003; only the members they use. Not the vendor's code.

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default] = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum AutoCompleteMode
        [Default] = 0
        Append = 1
        Suggest = 2
        SuggestAppend = 3
    End Enum

    Public Enum AutoSuggestFilterMode
        [Default] = 0
        Contains = 1
    End Enum

    Public Enum GradientAlignment
        [Default] = 0
        Element = 1
    End Enum

    Public Enum GradientStyle
        [Default] = 0
        Horizontal = 1
        Vertical = 2
    End Enum

    Public Enum HeaderStyle
        [Default] = 0
        WindowsXPCommand = 1
    End Enum

    Public Enum TextTrimming
        [Default] = 0
        EllipsisCharacter = 1
    End Enum

    Public Enum UIElementBorderStyle
        [Default] = 0
        Dotted = 1
        Solid = 2
    End Enum

    ''' <summary>
    ''' Colours, alignment and cursor of a part of a control. Empty colours and a blank alignment
    ''' mean "not set": the control's own look shows through.
    ''' </summary>
    Public Class Appearance

        Private moBackColor As Color = Color.Empty
        Private moBackColor2 As Color = Color.Empty
        Private moBorderColor As Color = Color.Empty
        Private moForeColor As Color = Color.Empty
        Private mnGradientStyle As GradientStyle
        Private mnGradientAlignment As GradientAlignment
        Private mnTextTrimming As TextTrimming
        Private msTextHAlign As String = ""
        Private moCursor As Cursor

        ''' <summary>Raised on every change, so that the control that shows it can repaint.</summary>
        Friend Event Changed As EventHandler

        Public Property BackColor As Color
            Get
                Return moBackColor
            End Get
            Set(ByVal value As Color)
                moBackColor = value
                OnChanged()
            End Set
        End Property

        Public Property BackColor2 As Color
            Get
                Return moBackColor2
            End Get
            Set(ByVal value As Color)
                moBackColor2 = value
                OnChanged()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return moBorderColor
            End Get
            Set(ByVal value As Color)
                moBorderColor = value
                OnChanged()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return moForeColor
            End Get
            Set(ByVal value As Color)
                moForeColor = value
                OnChanged()
            End Set
        End Property

        Public Property BackGradientStyle As GradientStyle
            Get
                Return mnGradientStyle
            End Get
            Set(ByVal value As GradientStyle)
                mnGradientStyle = value
                OnChanged()
            End Set
        End Property

        Public Property BackGradientAlignment As GradientAlignment
            Get
                Return mnGradientAlignment
            End Get
            Set(ByVal value As GradientAlignment)
                mnGradientAlignment = value
                OnChanged()
            End Set
        End Property

        Public Property TextTrimming As TextTrimming
            Get
                Return mnTextTrimming
            End Get
            Set(ByVal value As TextTrimming)
                mnTextTrimming = value
                OnChanged()
            End Set
        End Property

        ''' <summary>"Left", "Center" or "Right"; blank is not set.</summary>
        Public Property TextHAlignAsString As String
            Get
                Return msTextHAlign
            End Get
            Set(ByVal value As String)
                msTextHAlign = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property Cursor As Cursor
            Get
                Return moCursor
            End Get
            Set(ByVal value As Cursor)
                moCursor = value
                OnChanged()
            End Set
        End Property

        ''' <summary>Clears every setting back to "not set".</summary>
        Public Sub Reset()
            moBackColor = Color.Empty
            moBackColor2 = Color.Empty
            moBorderColor = Color.Empty
            moForeColor = Color.Empty
            mnGradientStyle = GradientStyle.Default
            mnGradientAlignment = GradientAlignment.Default
            mnTextTrimming = TextTrimming.Default
            msTextHAlign = ""
            moCursor = Nothing
            OnChanged()
        End Sub

        ''' <summary>The text alignment as a WinForms alignment, or the given one when not set.</summary>
        Friend Function HAlign(ByVal nDefault As DataGridViewContentAlignment) As DataGridViewContentAlignment
            Select Case msTextHAlign.ToLowerInvariant()
                Case "left"
                    Return DataGridViewContentAlignment.MiddleLeft
                Case "center"
                    Return DataGridViewContentAlignment.MiddleCenter
                Case "right"
                    Return DataGridViewContentAlignment.MiddleRight
            End Select
            Return nDefault
        End Function

        Private Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The first colour of the list that is set, else Color.Empty.</summary>
        Friend Shared Function FirstSet(ByVal ParamArray aColors As Color()) As Color
            For Each oColor As Color In aColors
                If Not oColor.IsEmpty Then Return oColor
            Next
            Return Color.Empty
        End Function
    End Class

    ''' <summary>
    ''' A part of a control on the screen (the grid, a row, a cell or a header). Each element knows
    ''' the element that holds it.
    ''' </summary>
    Public Class UIElement

        Private moParent As UIElement

        Friend Sub New(ByVal oParent As UIElement)
            moParent = oParent
        End Sub

        Public ReadOnly Property Parent As UIElement
            Get
                Return moParent
            End Get
        End Property

        ''' <summary>The nearest element holding this one that is of the given type, or Nothing.</summary>
        Public Function GetAncestor(ByVal oType As Type) As UIElement
            Dim oElement As UIElement = moParent
            Do While oElement IsNot Nothing
                If oType.IsInstanceOfType(oElement) Then Return oElement
                oElement = oElement.Parent
            Loop
            Return Nothing
        End Function
    End Class

    ''' <summary>An entry of a list editor: the value kept and the text shown.</summary>
    Public Class ValueListItem

        Private moDataValue As Object
        Private msDisplayText As String

        Public Sub New(ByVal oDataValue As Object, ByVal sDisplayText As String)
            moDataValue = oDataValue
            msDisplayText = sDisplayText
        End Sub

        Public ReadOnly Property DataValue As Object
            Get
                Return moDataValue
            End Get
        End Property

        Public ReadOnly Property DisplayText As String
            Get
                Return msDisplayText
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return msDisplayText
        End Function
    End Class

    ''' <summary>Turns what a control is bound to into the list of its rows.</summary>
    Friend Module modListSource

        ''' <summary>
        ''' A DataTable gives its default view, a DataSet its first table, any other list source
        ''' its list; Nothing when there is nothing to show.
        ''' </summary>
        Friend Function ResolveList(ByVal oSource As Object) As IList
            If TypeOf oSource Is DataSet Then
                Dim oSet As DataSet = DirectCast(oSource, DataSet)
                If oSet.Tables.Count = 0 Then Return Nothing
                oSource = oSet.Tables(0)
            End If
            If TypeOf oSource Is IListSource Then Return DirectCast(oSource, IListSource).GetList()
            Return TryCast(oSource, IList)
        End Function

        ''' <summary>The properties (columns) of the rows of a list.</summary>
        Friend Function ListProperties(ByVal oList As IList) As PropertyDescriptorCollection
            If oList Is Nothing Then Return New PropertyDescriptorCollection(Nothing)
            Return ListBindingHelper.GetListItemProperties(oList)
        End Function
    End Module

End Namespace
