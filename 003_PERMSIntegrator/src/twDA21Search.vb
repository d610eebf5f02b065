''' <summary>
''' Builds an SQL filter for searching DA21 records. Each Add method turns a non-blank or positive
''' input into a condition, doubling single quotes in text, and AddClause joins it into
''' msWhereClause with " and ". Date-modified bounds are checked with IsDate and converted before
''' use, while RYE bounds are passed as text. WhereClause returns what has been built, or Nothing if
''' no condition was added. Nothing clears the field, so each search needs a fresh instance.
''' </summary>
Public Class twDA21Search
    Private msWhereClause As String

    Public Sub AddName(ByVal sName As String)
        Try
            If Len(Trim(sName)) > 0 Then
                Dim sClause As String
                ' The two alternatives sit inside one clause, so AddClause's extra parentheses
                ' keep the "or" from mixing with the and-joined conditions; "Smi" matches Smi and
                ' any name starting with Smi.
                sClause = "(Name like '" & Replace(Trim(sName), "'", "''") & "%') or (Name = '" & Replace(Trim(sName), "'", "''") & "')"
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
                ' Dashes are stripped, so "12-3" becomes SSN = '123'.
                AddClause("SSN = '" & Replace(Replace(Trim(sSSN), "-", ""), "'", "''") & "'")
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddSSN"
            Throw ex
        End Try

    End Sub

    Public Sub AddUPC(ByVal sUPC As String)
        Try
            If Len(Trim(sUPC)) > 0 Then
                AddClause("sidstrCURR_UPC = '" & Replace(Trim(sUPC), "'", "''") & "'")
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrders"
            Throw ex
        End Try

    End Sub

    Public Sub AddDateModifiedRange(ByVal sStartDate As String, ByVal sEndDate As String)
        Try
            If Len(Trim(sStartDate)) > 0 Or Len(Trim(sEndDate)) > 0 Then
                If Len(Trim(sStartDate)) > 0 Then
                    ' A value that is not a date raises an error whose text names the bad value;
                    ' the Catch below tags it and rethrows it.
                    If IsDate(sStartDate) = False Then Err.Raise(vbObjectError, , "Invalid date: " & sStartDate & "!")
                    ' The converted date is written back as text in a culture-independent date
                    ' format.
                    AddClause("D.DateModified >= '" & FormatSqlDate(CDate(Trim(sStartDate))) & "' ")
                End If
                If Len(Trim(sEndDate)) > 0 Then
                    If IsDate(sEndDate) = False Then Err.Raise(vbObjectError, , "Invalid date: " & sEndDate & "!")
                    Dim dEnd As Date = CDate(Trim(sEndDate))
                    ' An end date with no time part would otherwise mean midnight at the start of
                    ' that day. Using < the next day includes the whole day, while an explicit
                    ' time keeps an inclusive <= at that moment.
                    If dEnd.TimeOfDay = TimeSpan.Zero Then
                        AddClause("D.DateModified < '" & FormatSqlDate(dEnd.AddDays(1)) & "' ")
                    Else
                        AddClause("D.DateModified <= '" & FormatSqlDate(dEnd) & "' ")
                    End If
                End If
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddDateExportRange"
            Throw ex
        End Try

    End Sub

    Public Sub AddDateRYERange(ByVal sStartDate As String, ByVal sEndDate As String)
        Try
            If Len(Trim(sStartDate)) > 0 Or Len(Trim(sEndDate)) > 0 Then
                If Len(Trim(sStartDate)) > 0 Then
                    ' Unlike the date-modified range, these bounds are not validated and are
                    ' compared as the quoted text given.
                    AddClause("S.sidstrRYE_DATE >= '" & Replace(Trim(sStartDate), "'", "''") & "'")
                End If
                If Len(Trim(sEndDate)) > 0 Then
                    AddClause("S.sidstrRYE_DATE <= '" & Replace(Trim(sEndDate), "'", "''") & "'")
                End If
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddDatePublishedRange"
            Throw ex
        End Try

    End Sub

    Public Sub AddStatus(ByVal nStatus As Integer)
        Try
            ' Zero or a negative status means no status filter; the number is written unquoted,
            ' e.g. StatusID = 3.
            If nStatus > 0 Then
                AddClause("StatusID = " & CStr(nStatus))
            End If

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrders"
            Throw ex
        End Try

    End Sub

    Private Sub AddClause(ByVal sClause As String)
        Try
            ' Example: AddSSN("12-3") then AddStatus(2) gives ((SSN = '123')) and (StatusID = 2).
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
