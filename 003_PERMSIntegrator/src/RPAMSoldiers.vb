''' <summary>
''' One soldier found in an RPAM report file, numbered in the order found.
''' </summary>
Public Class RPAMSoldiers
    Public Property ID As Integer
    Public Property Name As String
    Public Property SSN As String
    Public Property EffectiveDate As String
End Class
