''' <summary>
''' Plain data holder: each value is a public auto-property with no logic, validation or defaults
''' beyond the type's own.
''' </summary>
Public Class ExportMILPO
    Public Property OrderID As Integer
    Public Property OrdNumber As String
    ''' <summary>
    ''' Stored as text; nothing here parses or checks the date format.
    ''' </summary>
    Public Property EffectiveDate As String
    Public Property PARTypeGroupID As Integer
    Public Property SSN As String
    Public Property FullOrderName As String
    Public Property FullOrderNumber As String
    Public Property UPC As String
    Public Property SoldierName As String
    Public Property Type As String

End Class
