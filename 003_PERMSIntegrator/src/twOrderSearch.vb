''' <summary>
''' Builds the WHERE condition for an order search one criterion at a time. Each public Add method
''' turns a non-blank input into a condition and hands it to AddClause. AddClause wraps the
''' condition in parentheses and joins it to msWhereClause with " and ", so a row must meet every
''' criterion. Text values are trimmed and have single quotes doubled before being placed inside a
''' quoted literal. WhereClause returns the text built so far, or Nothing when no criterion was
''' added; criteria cannot be removed, so a new search needs a fresh instance.
''' </summary>
Public Class twOrderSearch

#Region "Class Level Variables"

    ' /*==================================================*/
    ' /*                                                  */
    ' /*             CLASS LEVEL VARIABLES                */
    ' /*                                                  */
    ' /*==================================================*/

    Private msWhereClause As String


#End Region

#Region "Class Functions / Subroutines"

    ' /*==================================================*/
    ' /*                                                  */
    ' /*                FUNCTIONS / SUBROUTINES           */
    ' /*                                                  */
    ' /*==================================================*/

    Public Sub AddName(sName As String)

        Try

            Dim sClause As String

            If Len(Trim(sName)) > 0 Then
                ' Matches names that start with the text as well as names equal to it. For Doe the
                ' condition is (olstrSoldierName like 'Doe%') or (olstrSoldierName = 'Doe'), and
                ' the outer parentheses AddClause adds keep this or apart from the and between
                ' criteria.
                sClause = "(olstrSoldierName like '" & Replace(Trim(sName), "'", "''") & "%') or (olstrSoldierName = '" & Replace(Trim(sName), "'", "''") & "')"
                AddClause(sClause)
            End If
        Catch ex As Exception
            ' As in every handler in this class, only an error whose Source does not yet start
            ' with an asterisk gets this method's name, so the innermost location survives outer
            ' handlers.
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddName"
            End If
            Throw ex
        End Try

    End Sub
    Public Sub AddSSN(sSSN As String)

        Try

            If Len(Trim(sSSN)) > 0 Then
                ' Dashes are stripped before comparing, so 12-34 and 1234 give the same condition.
                AddClause("olstrSoldierSSN = '" & Replace(Replace(Trim(sSSN), "-", ""), "'", "''") & "'")
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddSSN"
            End If
            Throw ex
        End Try

    End Sub

    Public Sub AddOrderNumber(sOrderNumber)

        Try

            If Len(Trim(sOrderNumber)) > 0 Then
                AddClause("olstrOrderNumber = '" & Replace(Trim(sOrderNumber), "'", "''") & "'")
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddOrderNumber"
            End If
            Throw ex
        End Try

    End Sub
    Public Sub AddDatePublishedRange(sStartDate As String, sEndDate As String)

        Try

            ' Either bound may be blank. With both blank no condition is added; with one filled
            ' the range is open on the other side; both bounds are inclusive.
            If Len(Trim(sStartDate)) > 0 Or
                    Len(Trim(sEndDate)) > 0 Then
                If Len(Trim(sStartDate)) > 0 Then
                    ' Text that IsDate rejects raises an error before CDate runs, and that error
                    ' leaves through the handler below.
                    If Not IsDate(sStartDate) Then
                        Err.Raise(vbObjectError, Nothing, "Invalid date: " & sStartDate & "!")
                    End If
                    ' The date is written in a form the database reads the same in any culture.
                    AddClause("oldatPublishingDate >= '" & FormatSqlDate(CDate(Trim(sStartDate))) & "'")
                End If
                If Len(Trim(sEndDate)) > 0 Then
                    If Not IsDate(sEndDate) Then
                        Err.Raise(vbObjectError, Nothing, "Invalid date: " & sEndDate & "!")
                    End If
                    AddClause("oldatPublishingDate <= '" & FormatSqlDate(CDate(Trim(sEndDate))) & "'")
                End If
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddDatePublishedRange"
            End If
            Throw ex
        End Try

    End Sub
    Public Sub AddUPC(sUPC As String)

        Try

            If Len(Trim(sUPC)) > 0 Then
                AddClause("olstrSoldierUIC = '" & Replace(Trim(sUPC), "'", "''") & "'")
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".GetOrders"
            End If
            Throw ex
        End Try

    End Sub
    Public Sub AddOrderType(nTypeID As Integer)

        Try

            ' Zero or a negative ID means no type filter; the ID is written as a bare number
            ' without quotes.
            If nTypeID > 0 Then
                AddClause("optPARTypeGroupID = " & nTypeID & " ")
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddOrderType"
            End If
            Throw ex
        End Try

    End Sub
    Private Sub AddClause(sClause As String)

        Try

            ' Len of an unset string is 0, so the first condition gets no leading " and ". For
            ' example, AddSSN then AddOrderNumber gives (olstrSoldierSSN = '1234') and
            ' (olstrOrderNumber = 'A1').
            If Len(msWhereClause) > 0 Then
                msWhereClause = msWhereClause & " and "
            End If
            msWhereClause = msWhereClause & "(" & sClause & ")"
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddClause"
            End If
            Throw ex
        End Try

    End Sub

    Public Function WhereClause() As String

        Try

            Return msWhereClause
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".WhereClause"
            End If
            Throw ex
        End Try

    End Function
#End Region

End Class
