Public Class twProcessQueueSearch

    ''' <summary>
    ''' This is Nothing until the first clause is added, and clauses only accumulate for the life of
    ''' this object.
    ''' </summary>
    Private msWhereClause As String     'accumulating string to be passed to the data object
    Sub AddName(ByVal sName As String)
        ' -----------------------------------------------------------------------------
        ' Purpose:   Create a criterion based on the passed value and add it to the
        '            collection of criteria.
        ' Accepts:   Name
        ' -----------------------------------------------------------------------------
        Try
            Dim sClause As String

            If Len(Trim(sName)) > 0 Then
                'Partial name
                sClause = "(UPPER(DC.Name) like '%" & _
                           Replace(UCase(Trim(sName)), "'", "''") & "%') or (UPPER(DC.Name) = '" & _
                           Replace(UCase(Trim(sName)), "'", "''") & "')"
                AddClause(sClause)
            End If

        Catch ex As Exception
            ' A leading "*" marks a Source already set by a method of this class, so the innermost
            ' method's name is kept as the exception rethrows outward.
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddName"
            End If
            Throw ex
        End Try
    End Sub
    Sub AddSSN(ByVal sSSN As String)
        ' -----------------------------------------------------------------------------
        ' Purpose:   Create a criterion based on the passed value and add it to the
        '            collection of criteria.
        ' Accepts:   SSN (9 digits)
        ' -----------------------------------------------------------------------------
        Try

            ' Hyphens are removed, so "123-45-6789" is compared as "123456789".
            If Len(Trim(sSSN)) > 0 Then AddClause("SSN = '" & _
                        Replace(Replace(Trim(sSSN), "-", ""), "'", "''") & "'")

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddSSN"
            End If
            Throw ex
        End Try
    End Sub
    Sub AddDocumentType(ByVal sDocumentType As String)
        ' -----------------------------------------------------------------------------
        ' Purpose:   Create a criterion based on the passed value and add it to the
        '            collection of criteria.
        ' Accepts:   document type 
        ' -----------------------------------------------------------------------------
        Try
            Dim sClause As String
            sClause = ""
            If Len(Trim(sDocumentType)) > 0 Then

                'Partial doc type
                sClause = "(UPPER(PERMSDocType) like '%" & _
                           Replace(UCase(Trim(sDocumentType)), "'", "''") & "%') or (UPPER(PERMSDocType) = '" & _
                           Replace(UCase(Trim(sDocumentType)), "'", "''") & "')"
                AddClause(sClause)

            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddDocumentType"
            End If
            Throw ex
        End Try
    End Sub
    Sub AddDateEffectivetRange(ByVal sStartDate As String, ByVal sEndDate As String)
        ' -----------------------------------------------------------------------------
        ' Purpose:   Create a criterion based on the passed value and add it to the
        '            collection of criteria.
        ' Accepts:   Start date, End date (dates converged to DateTime)
        ' -----------------------------------------------------------------------------
        Try

            ' Either bound may be given alone, and both bounds are inclusive.
            If Len(Trim(sStartDate)) > 0 Or _
                Len(Trim(sEndDate)) > 0 Then

                If Len(Trim(sStartDate)) > 0 Then
                    ' If the end date is invalid, the start clause has already been added before
                    ' the error is raised.
                    If Not IsDate(sStartDate) Then _
                        Err.Raise(vbObjectError, , "Invalid date: " & sStartDate & "!")

                    ' The parsed date is written in a form the database reads the same in any
                    ' culture.
                    AddClause("EffectiveDate >= '" & FormatSqlDate(CDate(Trim(sStartDate))) & "' ")
                End If

                If Len(Trim(sEndDate)) > 0 Then
                    If Not IsDate(sEndDate) Then _
                        Err.Raise(vbObjectError, , "Invalid date: " & sEndDate & "!")

                    AddClause("EffectiveDate <= '" & FormatSqlDate(CDate(Trim(sEndDate))) & "' ")
                End If

            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddDateEffectivetRange"
            End If
            Throw ex
        End Try
    End Sub
    Private Sub AddClause(ByVal sClause As String)
        ' -----------------------------------------------------------------------------
        ' Purpose:   Adds the specified clause to the where clause, prepending an 
        ' 'and' if necessary.
        ' Accepts:   Single where criterion as a basic string
        ' -----------------------------------------------------------------------------
        Try

            ' The " and " goes in only after the first clause, so the result never starts with a
            ' connector.
            If Len(msWhereClause) > 0 Then msWhereClause = msWhereClause & " and "

            ' Each clause is wrapped in parentheses so the "or" inside the name and document type
            ' clauses cannot combine with the "and" joining other criteria.
            msWhereClause = msWhereClause & "(" & sClause & ")"

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddClause"
            End If
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' This returns Nothing when no criterion was added.
    ''' </summary>
    Function WhereClause() As String
        ' -----------------------------------------------------------------------------
        ' Purpose:   Returns a where clause based on the criteria established by the 
        '            user and the business logic.
        ' -----------------------------------------------------------------------------
        Try

            WhereClause = msWhereClause

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".WhereClause"
            End If
            Throw ex
        End Try
    End Function
End Class
