' Stand-in for DataDynamics ActiveReports (a report engine no registry serves): the report's
' sections, controls, fields, page settings and style sheet, with the members the PQR reports use.
' Positions and sizes are in inches, as the reports' designer code sets them.
Imports System.ComponentModel

Namespace DataDynamics.ActiveReports

    Public Enum SummaryType
        None
        PageCount
    End Enum

    Public Enum SummaryRunning
        None
        All
    End Enum

    Public Enum RepeatStyle
        None
        OnPage
    End Enum

#Region " Controls "
    ''' <summary>
    ''' A control placed on a section at Left/Top with Width/Height.
    ''' </summary>
    Public MustInherit Class ARControl
        Implements ISupportInitialize

        Public Property Name As String = ""
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Visible As Boolean = True
        ''' <summary>CSS-like text: font-family, font-size, font-weight, font-style, text-decoration, text-align, color.</summary>
        Public Property Style As String = ""

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' Fixed text.
    ''' </summary>
    Public Class Label
        Inherits ARControl

        Public Property Text As String = ""
        Public Property HyperLink As String
        Public Property MultiLine As Boolean = True
    End Class

    ''' <summary>
    ''' Text bound to a field (DataField, shown through OutputFormat), or a page count
    ''' (SummaryType), or the Text the report's code sets.
    ''' </summary>
    Public Class TextBox
        Inherits ARControl

        Public Property Text As String = ""
        Public Property HyperLink As String
        Public Property MultiLine As Boolean = True
        Public Property CanGrow As Boolean = True
        Public Property DataField As String = ""
        Public Property OutputFormat As String = ""
        Public Property SummaryType As SummaryType = SummaryType.None
        Public Property SummaryRunning As SummaryRunning = SummaryRunning.None
        ''' <summary>The value last bound from DataField or counted for SummaryType.</summary>
        Public Property Value As Object
    End Class

    ''' <summary>
    ''' A line from (X1, Y1) to (X2, Y2); LineWeight in pixels at 96 dpi.
    ''' </summary>
    Public Class Line
        Inherits ARControl

        Public Property X1 As Single
        Public Property Y1 As Single
        Public Property X2 As Single
        Public Property Y2 As Single
        Public Property LineWeight As Single = 1
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class PageBreak
        Inherits ARControl
    End Class

    Public Class ControlCollection
        Inherits List(Of ARControl)
    End Class
#End Region

#Region " Sections "
    ''' <summary>
    ''' A band of the report. Format is raised each time the band is laid out, after its bound
    ''' controls took the current row's values and before they are drawn.
    ''' </summary>
    Public MustInherit Class Section
        Public Property Name As String = ""
        Public Property Height As Single
        Public Property BackColor As Color = Color.Transparent
        Public Property CanGrow As Boolean = True
        Public Property KeepTogether As Boolean
        Public ReadOnly Property Controls As New ControlCollection

        Public Event Format As EventHandler

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ReportHeader
        Inherits Section
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    ''' <summary>
    ''' Starts a group each time the value of DataField changes from one row to the next.
    ''' </summary>
    Public Class GroupHeader
        Inherits Section

        Public Property DataField As String = ""
        ''' <summary>OnPage: laid out again at the top of each page the group goes on to.</summary>
        Public Property RepeatStyle As RepeatStyle = RepeatStyle.None
    End Class

    Public Class Detail
        Inherits Section

        Public Property ColumnSpacing As Single
    End Class

    Public Class GroupFooter
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class ReportFooter
        Inherits Section
    End Class

    Public Class SectionCollection
        Inherits List(Of Section)
    End Class
#End Region

#Region " Fields and page settings "
    ''' <summary>
    ''' A column of the DataSource; Value holds the current row's value.
    ''' </summary>
    Public Class Field
        Public Property Name As String
        Public Property Value As Object

        Friend Sub New(ByVal sName As String)
            Name = sName
        End Sub
    End Class

    ''' <summary>
    ''' The fields of the DataSource's columns, by name (case as the DataTable's).
    ''' </summary>
    Public Class FieldCollection
        Private moTable As DataTable
        Private moFields As New Dictionary(Of String, Field)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal sName As String) As Field
            Get
                If Not moFields.ContainsKey(sName) Then
                    Throw New ArgumentException("The report's data source has no field named '" & sName & "'.")
                End If
                Return moFields(sName)
            End Get
        End Property

        Friend Function Contains(ByVal sName As String) As Boolean
            Return sName IsNot Nothing AndAlso moFields.ContainsKey(sName)
        End Function

        Friend Sub Bind(ByVal oTable As DataTable)
            moTable = oTable
            moFields.Clear()
            For Each oColumn As DataColumn In oTable.Columns
                moFields(oColumn.ColumnName) = New Field(oColumn.ColumnName)
            Next
        End Sub

        Friend Sub SetRow(ByVal oRow As DataRow)
            For Each oColumn As DataColumn In moTable.Columns
                moFields(oColumn.ColumnName).Value = oRow(oColumn)
            Next
        End Sub
    End Class

    Public Class Margins
        Public Property Top As Single = 1
        Public Property Bottom As Single = 1
        Public Property Left As Single = 1
        Public Property Right As Single = 1
    End Class

    ''' <summary>
    ''' Paper size and margins in inches. DefaultPaperSize False: PaperWidth and PaperHeight hold.
    ''' </summary>
    Public Class PageSettings
        Public Property DefaultPaperSize As Boolean = True
        Public Property PaperWidth As Single = 8.5!
        Public Property PaperHeight As Single = 11
        Public ReadOnly Property Margins As New Margins
    End Class
#End Region

End Namespace

Namespace DDCssLib

    ''' <summary>
    ''' A named style (CSS declarations), based on its parent rule.
    ''' </summary>
    Public Class StyleSheetRule
        Friend ReadOnly Css As String
        Friend ReadOnly Name As String
        Friend ReadOnly Parent As String

        Public Sub New(ByVal sCss As String, ByVal sName As String)
            Me.New(sCss, sName, "")
        End Sub

        Public Sub New(ByVal sCss As String, ByVal sName As String, ByVal sParent As String)
            Css = sCss
            Name = sName
            Parent = sParent
        End Sub
    End Class

    ''' <summary>
    ''' The report's named styles; "Normal" is the base of every control's Style.
    ''' </summary>
    Public Class StyleSheet
        Private moRules As New Dictionary(Of String, StyleSheetRule)(StringComparer.OrdinalIgnoreCase)

        Public Sub Add(ByVal oRule As StyleSheetRule)
            moRules(oRule.Name) = oRule
        End Sub

        ''' <summary>
        ''' The declarations of a rule and its parents, parents first.
        ''' </summary>
        Friend Function CssOf(ByVal sName As String) As String
            If sName = "" OrElse Not moRules.ContainsKey(sName) Then Return ""
            Dim oRule As StyleSheetRule = moRules(sName)
            If oRule.Parent = "" OrElse oRule.Parent = sName Then Return oRule.Css
            Return CssOf(oRule.Parent) & ";" & oRule.Css
        End Function
    End Class

End Namespace
