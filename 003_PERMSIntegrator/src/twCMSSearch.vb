''' <summary>
''' Builds the text of an SQL filter over rows aliased P and O. Each public Add method turns one
''' non-blank input into a condition, doubles any single quote, and passes the condition to
''' AddClause, which appends it to the shared msWhereClause. Callers add every criterion first and
''' read the result last through WhereClause; nothing in the class clears the field. Each method
''' tags a failure's Source with "*" and its own name unless the Source is already tagged, then
''' rethrows.
''' </summary>
Public Class twCMSSearch
    Private msWhereClause As String

    Public Sub AddName(ByVal sName As String)
        Try
            ' Whitespace-only names add nothing; the trailing % makes a prefix match, so "Smi"
            ' matches any name starting with Smi.
            If Len(Trim(sName)) > 0 Then
                Dim sClause As String
                sClause = "(P.Name like '" & Replace(Trim(sName), "'", "''") & "%')"
                AddClause(sClause)
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddName"
            Throw ex
        End Try

    End Sub

    Public Sub AddSSN(ByVal sSSN As String)
        Try
            If Len(Trim(sSSN)) > 0 Then
                ' Dashes are removed first, so "12-3" and "123" both give P.SSN = '123'.
                AddClause("P.SSN = '" & Replace(Replace(Trim(sSSN), "-", ""), "'", "''") & "'")
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddSSN"
            Throw ex
        End Try

    End Sub

    Public Sub AddUPC(ByVal sUPC As String)
        Try
            If Len(Trim(sUPC)) > 0 Then
                AddClause("O.OrganizationKey = '" & Replace(Trim(sUPC), "'", "''") & "'")
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddUPC"
            Throw ex
        End Try

    End Sub

    Public Sub AddDateRYERange(ByVal sStartDate As String, ByVal sEndDate As String)
        Try
            ' Either bound may be given alone; the text is quoted as typed, not parsed as a date.
            If Len(Trim(sStartDate)) > 0 Or Len(Trim(sEndDate)) > 0 Then
                If Len(Trim(sStartDate)) > 0 Then
                    AddClause("P.RYE_DATE >= '" & Replace(Trim(sStartDate), "'", "''") & "'")
                End If
                If Len(Trim(sEndDate)) > 0 Then
                    AddClause("P.RYE_DATE <= '" & Replace(Trim(sEndDate), "'", "''") & "'")
                End If
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddDatePublishedRange"
            Throw ex
        End Try

    End Sub

    Private Sub AddClause(ByVal sClause As String)
        Try
            ' Example: AddName("O'Brien") then AddSSN("12-3") gives ((P.Name like 'O''Brien%'))
            ' and (P.SSN = '123').
            If Len(msWhereClause) > 0 Then
                msWhereClause = msWhereClause & " and "
            End If
            msWhereClause = msWhereClause & "(" & sClause & ")"

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddClause"
            Throw ex
        End Try

    End Sub

    Public Function WhereClause() As String
        Try
            Return msWhereClause

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".WhereClause"
            Throw ex
        End Try

    End Function


End Class
