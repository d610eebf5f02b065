''' <summary>
''' Holds one soldier's SSN, name and effective date; Clone copies those three fields from another
''' record and leaves Posted unchanged.
''' </summary>
Public Class SoldierRecord
    Public SSN As String
    Public Name As String
    Public EffectiveDate As String
    Public Posted As Boolean = True

    Public Sub Clone(ByVal Record As SoldierRecord)
        SSN = Record.SSN
        Name = Record.Name
        EffectiveDate = Record.EffectiveDate
    End Sub

End Class
