''' <summary>
''' Builds the WHERE condition for an order search against RCAS 8. Each Add method turns a non-blank
''' or set input into a condition, and AddClause wraps it in parentheses and joins it to
''' msWhereClause with " and ". WhereClause returns the text, or Nothing when nothing was added.
''' Conditions name the table aliases L, P and T, so the text only fits a query that defines those
''' aliases. Dates are compared through to_date, and the rank filter can expand into an In list
''' built from the rank lists in modGeneral.
''' </summary>
Public Class twOrderSearchRCAS8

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
                ' Both sides are upper-cased, so the prefix match ignores case; a name equal to
                ' the text also matches the pattern, so no separate equality test is made.
                sClause = "(UPPER(L.SOLDIER_NM) like '" & Replace(Trim(sName).ToUpper, "'", "''") & "%')"
                AddClause(sClause)
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ' As in every handler in this class, only an error whose Source does not yet start
                ' with an asterisk gets this method's name, so the innermost location survives
                ' outer handlers.
                ex.Source = "*" & TypeName(Me) & ".AddName"
            End If
            Throw ex
        End Try

    End Sub
    Public Sub AddSSN(sSSN As String)

        Try

            If Len(Trim(sSSN)) > 0 Then
                ' Dashes are removed before comparing, so 12-34 matches a stored 1234.
                AddClause("P.SSN_SM = '" & Replace(Replace(Trim(sSSN), "-", ""), "'", "''") & "'")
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
                AddClause("L.ORDER_NBR = '" & Replace(Trim(sOrderNumber), "'", "''") & "'")
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddOrderNumber"
            End If
            Throw ex
        End Try

    End Sub
    Public Sub AddDatePublishedRange(StartDate As DateTime, EndDate As DateTime)

        Try

            If IsDate(StartDate) Then
                ' CDate(Nothing) is the default DateTime and is treated as no bound; any other
                ' date adds an inclusive bound.
                If StartDate <> CDate(Nothing) Then
                    ' The date is written as two-digit month, day and year and read back with the
                    ' matching 'MM/DD/YY' mask, so the text and to_date agree on field order.
                    AddClause("L.PUB_DT >= to_date('" & StartDate.ToString("MM/dd/yy").Trim & "', 'MM/DD/YY')")
                End If
            Else
                Err.Raise(vbObjectError, Nothing, "Invalid date!")
            End If
            If IsDate(EndDate) Then
                If EndDate <> CDate(Nothing) Then
                    AddClause("L.PUB_DT <= to_date('" & EndDate.ToString("MM/dd/yy").Trim & "', 'MM/DD/YY')")
                End If

            Else
                Err.Raise(vbObjectError, Nothing, "Invalid date!")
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
                AddClause("L.UPC = '" & Replace(Trim(sUPC), "'", "''") & "'")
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

            ' On RCAS 8 an order type is known by its format number, as the order type lookup,
            ' the type map and GetAmPARTypes know it.
            If nTypeID > 0 Then
                AddClause("T.FORMAT_NBR = " & nTypeID & " ")
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddOrderType"
            End If
            Throw ex
        End Try

    End Sub
    Public Sub AddRank(sRank As String, RankType As String)
        Try
            Dim RankClause As String = "P.GR_ABBR_CD In("

            ' A specific rank is matched as a prefix with Like, and the rank type is then ignored.
            ' With "All", the rank type decides whether an In list of enlisted or officer ranks is
            ' added, and "All" for both adds no condition.
            If sRank <> "All" Then
                AddClause("P.GR_ABBR_CD Like '" & Replace(sRank, "'", "''") & "%'")
            Else
                If RankType <> "All" Then
                    If RankType = "Enlisted" Then
                        For Each Rank As String In modGeneral.EnlistedRanks
                            ' Each rank is followed by a comma, so the list always ends with one
                            ' that must be cut off before closing.
                            RankClause = RankClause & "'" & Rank & "',"
                        Next
                    ElseIf RankType = "Officers" Then
                        For Each Rank As String In modGeneral.OfficerRanks
                            RankClause = RankClause & "'" & Rank & "',"
                        Next
                    End If

                    Dim length As Integer = RankClause.Length
                    ' The trailing comma is removed and the list closed, so ranks A and B give
                    ' P.GR_ABBR_CD In('A','B').
                    RankClause = RankClause.Remove(RankClause.Length - 1, 1)
                    RankClause = RankClause & ")"
                    AddClause(RankClause)
                End If
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".AddRank"
            End If
            Throw ex
        End Try
    End Sub
    Private Sub AddClause(sClause As String)

        Try

            ' Len of an unset string is 0, so the first condition gets no leading " and ". For
            ' example, AddSSN then AddOrderNumber gives (P.SSN_SM = '1234') and (L.ORDER_NBR =
            ' 'A1').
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

            ' Returns Nothing until some Add method has added a condition.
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
