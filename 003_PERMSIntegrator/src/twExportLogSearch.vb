''' <summary>
''' Builds the text of an SQL WHERE clause from optional search criteria, such as soldier name, user
''' name, SSN, additional key, document type and export or effective dates. Each public Add method
''' trims its input and does nothing when the input is blank. Otherwise it passes one condition to
''' AddClause, which appends it to msWhereClause, and WhereClause returns the accumulated text.
''' Nothing clears msWhereClause, so every criterion added to an instance stays in its result. Each
''' handler tags the exception's Source with a leading "*" before rethrowing.
''' </summary>
Public Class twExportLogSearch
	' --- class variables ---
	Private msWhereClause As String

    ''' <summary>
    ''' Doubling each single quote keeps the value inside the quoted SQL literal, so O'Brien is sent
    ''' as 'O''Brien' and cannot end the string early.
    ''' </summary>
    Private Shared Function SqlText(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function

    ''' <summary>
    ''' Both the column and the value are uppercased, so the match ignores case: "smith" yields
    ''' UPPER(Soldier_Name) like '%SMITH%' or UPPER(Soldier_Name) = 'SMITH'.
    ''' </summary>
    Public Sub AddName(ByVal sName As String)
        Try
            ' add wildcards
            If Len(Trim(sName)) > 0 Then AddClause("(UPPER(Soldier_Name) like '%" & SqlText(Trim(sName).ToUpper) & "%') or (UPPER(Soldier_Name) = '" & SqlText(Trim(sName).ToUpper) & "')")

        Catch ex As Exception
            ' The first handler to catch sets Source to "*" plus the class and method name. Outer
            ' handlers see the star and leave it alone, so the innermost method's name survives
            ' each rethrow.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddName"
            Throw ex
        End Try
    End Sub

	Public Sub AddUserName(ByVal sName As String)
		Try
			' add wildcards
			If Len(Trim(sName)) > 0 Then
				' User_name is compared without UPPER, so whether case matters depends on the
				' column's collation in the database.
				AddClause("(User_name like '%" & SqlText(Trim(sName)) & "%') or (User_name = '" & SqlText(Trim(sName)) & "')")
			End If

		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddName"
			Throw ex
		End Try
	End Sub

    Public Sub AddSoldierName(ByVal sSoldierName As String)
        Try
            ' This is an exact match with no wildcards, unlike AddName.
            If Len(Trim(sSoldierName)) > 0 Then AddClause("Soldier_Name = '" & SqlText(Trim(sSoldierName)) & "'")

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddSoldierName"
            Throw ex
        End Try
    End Sub

    Public Sub AddSSN(ByVal sSSN As String)
        Try
            ' Hyphens are removed first, so "123-45-6789" is matched as SSN = '123456789'.
            If Len(Trim(sSSN)) > 0 Then AddClause("SSN = '" & SqlText(Replace(Trim(sSSN), "-", "")) & "'")
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddSSN"
            Throw ex
        End Try
    End Sub

    Public Sub AdditionalKey(ByVal orderNum As String)
        Try
            ' Hyphens are stripped here too, so "A-12" matches AdditionalKey = 'A12'.
            If Len(Trim(orderNum)) > 0 Then AddClause("AdditionalKey = '" & SqlText(Replace(Trim(orderNum), "-", "")) & "'")
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AdditionalKey"
            Throw ex
        End Try
    End Sub

    Public Sub AddDateExportRange(ByVal StartDate As Date, ByVal EndDate As Date)
        Try
            If IsDate(StartDate) Then
                ' A value equal to Date's default (midnight, zero) means no lower bound is added.
                ' Style 112 renders Export_Date as yyyyMMdd, the same shape as the formatted
                ' bound, so the comparison is by calendar day and ignores time.
                If StartDate <> #12:00:00 AM# Then AddClause("convert(nvarchar(10),Export_Date,112) >= " & StartDate.ToString("yyyyMMdd"))
            Else
                Err.Raise(vbObjectError, Description:="Invalid date: " & StartDate & "!")
            End If

            If IsDate(EndDate) Then
                If EndDate <> #12:00:00 AM# Then AddClause("convert(nvarchar(10),Export_Date,112) <= " & EndDate.ToString("yyyyMMdd"))
            Else
                Err.Raise(vbObjectError, Description:="Invalid date: " & EndDate & "!")
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddDateExportRange"
            Throw ex
        End Try
    End Sub

    Public Sub AddDocType(ByVal sDocType As String)
        Try
            If Len(Trim(sDocType)) > 0 Then AddClause("Doc_Type = '" & SqlText(Trim(sDocType)) & "'")
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddDocType"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Each clause is wrapped in parentheses and joined with " and ", which keeps the or inside
    ''' AddName grouped. A name followed by an SSN gives "((...) or (...)) and (SSN = '...')". The
    ''' first clause gets no leading " and " because msWhereClause starts as Nothing, whose Len is
    ''' 0.
    ''' </summary>
    Private Sub AddClause(ByVal sClause As String)
        Try
            If Len(msWhereClause) > 0 Then
                msWhereClause = msWhereClause & " and "
            End If
            msWhereClause = msWhereClause & "(" & sClause & ")"
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddClause"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' This returns Nothing if no criterion has been added, so callers must handle an absent
    ''' clause.
    ''' </summary>
    Public Function WhereClause() As String
        Try
            Return msWhereClause
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".WhereClause"
            Throw ex
        End Try
    End Function

    Public Sub AddEffectiveDate(ByVal sDate As String)
        Try
            If Len(Trim(sDate)) > 0 Then
                If Len(Trim(sDate)) > 0 Then
                    If Not IsDate(sDate) Then
                        Err.Raise(vbObjectError, Description:="Invalid date: " & sDate & "!")
                    End If
                    ' Style 103 renders Effective_Date as dd/mm/yyyy with no time, and that text
                    ' is compared with the input date formatted the same way, giving an exact-day
                    ' match.
                    AddClause("convert(varchar(10),Effective_Date,103) = '" & CDate(Trim(sDate)).ToString("dd/MM/yyyy") & "' ")
                End If
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddEffectiveDate"
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' This follows AddDateExportRange but applies to Effective_Date; a default-valued Date leaves
    ''' that side of the range open.
    ''' </summary>
    Public Sub AddEffectiveRange(ByVal StartDate As Date, ByVal EndDate As Date)
        Try
            If IsDate(StartDate) Then
                If StartDate <> #12:00:00 AM# Then AddClause("convert(nvarchar(10),Effective_Date,112) >= " & StartDate.ToString("yyyyMMdd"))
            Else
                Err.Raise(vbObjectError, Description:="Invalid date: " & StartDate & "!")
            End If

            If IsDate(EndDate) Then
                If EndDate <> #12:00:00 AM# Then AddClause("convert(nvarchar(10),Effective_Date,112) <= " & EndDate.ToString("yyyyMMdd"))
            Else
                Err.Raise(vbObjectError, Description:="Invalid date: " & EndDate & "!")
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".AddEffectiveRange"
            Throw ex
        End Try
    End Sub
End Class
