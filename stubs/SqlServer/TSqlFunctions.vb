' Part of the stand-in for SQL Server and its OLE DB providers (see OleDbConnection.vb): the T-SQL and Oracle
' functions the project's SQL calls, registered with SQLite from .NET. Dates are kept as text in one sortable form,
' yyyy-MM-dd HH:mm:ss.fff, which Mono.Data.Sqlite reads back as DateTime for datetime columns.
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Module TSqlFunctions

        Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"
        Private ReadOnly msStoredFormats() As String = {"yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd"}
        Private mbRegistered As Boolean

        Friend Sub Register()
            If mbRegistered Then Return
            For Each oType As Type In {GetType(GetDateFunction), GetType(NewIdFunction), GetType(ConvertFunction), GetType(DateAddFunction),
                                       GetType(DateTimeFunction), GetType(ToCharFunction), GetType(ToDateFunction), GetType(NvlFunction), GetType(DateCollation)}
                SqliteFunction.RegisterFunction(oType)
            Next
            mbRegistered = True
        End Sub

        Friend Function ToText(ByVal dDate As Date) As String
            Return dDate.ToString(DateFormat, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' A date kept in the stored form (only such text is a datetime to CONVERT's styles).
        ''' </summary>
        Friend Function IsStoredDate(ByVal oValue As Object, ByRef dDate As Date) As Boolean
            Return TypeOf oValue Is String AndAlso Date.TryParseExact(CStr(oValue), msStoredFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, dDate)
        End Function

        ''' <summary>
        ''' Any text SQL Server would take as a date: the stored form, the current culture's or the invariant one's.
        ''' </summary>
        Friend Function ParseDate(ByVal oValue As Object, ByRef dDate As Date) As Boolean
            If IsStoredDate(oValue, dDate) Then Return True
            Return TypeOf oValue Is String AndAlso (Date.TryParse(CStr(oValue), CultureInfo.CurrentCulture, DateTimeStyles.None, dDate) OrElse
                                                    Date.TryParse(CStr(oValue), CultureInfo.InvariantCulture, DateTimeStyles.None, dDate))
        End Function

        ''' <summary>
        ''' An Oracle date format (YYYY, MM, MON, DD, HH24, HH, MI, SS, AM) as a .NET one.
        ''' </summary>
        Friend Function OracleFormat(ByVal sFormat As String) As String
            Dim sParts(,) As String = {{"YYYY", "yyyy"}, {"HH24", "HH"}, {"MON", "MMM"}, {"YY", "yy"}, {"MM", "MM"}, {"DD", "dd"},
                                       {"HH", "hh"}, {"MI", "mm"}, {"SS", "ss"}, {"AM", "tt"}, {"PM", "tt"}}
            Dim oResult As New Text.StringBuilder
            Dim i As Integer = 0

            Do While i < sFormat.Length
                Dim bFound As Boolean = False
                For iPart As Integer = 0 To sParts.GetUpperBound(0)
                    If String.Compare(sFormat, i, sParts(iPart, 0), 0, sParts(iPart, 0).Length, True) = 0 Then
                        oResult.Append(sParts(iPart, 1))
                        i += sParts(iPart, 0).Length
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    oResult.Append("\" & sFormat(i))
                    i += 1
                End If
            Loop
            Return oResult.ToString()
        End Function

    End Module

    ''' <summary>GETDATE(): now, in the stored form.</summary>
    <SqliteFunction(Name:="getdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class GetDateFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Return ToText(Now)
        End Function
    End Class

    ''' <summary>NEWID(): a new GUID as text.</summary>
    <SqliteFunction(Name:="newid", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class NewIdFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Return Guid.NewGuid().ToString()
        End Function
    End Class

    ''' <summary>
    ''' tsql_convert('type', value[, style]), written for CONVERT(type, value[, style]). To text a stored date takes the
    ''' style: 101 MM/dd/yyyy, 103 dd/MM/yyyy, 108 and 8 HH:mm:ss, 111 yyyy/MM/dd, 112 yyyyMMdd, none "MMM dd yyyy
    ''' h:mmtt"; text is cut to the type's length (30 when none is given).
    ''' </summary>
    <SqliteFunction(Name:="tsql_convert", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class ConvertFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim sType As String = CStr(args(0))
            Dim oValue As Object = args(1)
            Dim iStyle As Integer = If(args.Length > 2, CInt(args(2)), 0)
            Dim sBase As String = If(sType.Contains("("), sType.Substring(0, sType.IndexOf("(")), sType)
            Dim dDate As Date
            Dim sText As String
            Dim iLength As Integer = 30

            If TypeOf oValue Is DBNull Then Return oValue
            If sBase.EndsWith("char") OrElse sBase.EndsWith("text") Then
                If IsStoredDate(oValue, dDate) Then
                    Select Case iStyle
                        Case 101 : sText = dDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture)
                        Case 103 : sText = dDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                        Case 8, 108 : sText = dDate.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
                        Case 111 : sText = dDate.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
                        Case 112 : sText = dDate.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
                        Case Else : sText = dDate.ToString("MMM dd yyyy h:mmtt", CultureInfo.InvariantCulture)
                    End Select
                Else
                    sText = Convert.ToString(oValue, CultureInfo.InvariantCulture)
                End If
                If sType.Contains("(") Then Integer.TryParse(sType.Substring(sType.IndexOf("(") + 1).TrimEnd(")"c), iLength)
                Return If(sText.Length > iLength, sText.Substring(0, iLength), sText)
            ElseIf sBase.Contains("date") Then
                Select Case iStyle
                    Case 101 : Return ToText(Date.ParseExact(CStr(oValue), "MM/dd/yyyy", CultureInfo.InvariantCulture))
                    Case 103 : Return ToText(Date.ParseExact(CStr(oValue), "dd/MM/yyyy", CultureInfo.InvariantCulture))
                    Case 112 : Return ToText(Date.ParseExact(CStr(oValue), "yyyyMMdd", CultureInfo.InvariantCulture))
                End Select
                If ParseDate(oValue, dDate) Then Return ToText(dDate)
                Throw New FormatException("Conversion failed when converting date and/or time from character string.")
            ElseIf sBase.Contains("int") OrElse sBase = "bit" Then
                Return CLng(Convert.ToDouble(oValue, CultureInfo.InvariantCulture))
            ElseIf sBase = "float" OrElse sBase = "real" OrElse sBase.StartsWith("dec") OrElse sBase.StartsWith("num") OrElse sBase.Contains("money") Then
                Return Convert.ToDouble(oValue, CultureInfo.InvariantCulture)
            End If
            Return oValue
        End Function
    End Class

    ''' <summary>tsql_dateadd('part', n, date), written for DATEADD(part, n, date).</summary>
    <SqliteFunction(Name:="tsql_dateadd", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class DateAddFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim dDate As Date
            Dim iNumber As Integer

            If TypeOf args(1) Is DBNull OrElse Not ParseDate(args(2), dDate) Then Return DBNull.Value
            iNumber = CInt(args(1))
            Select Case CStr(args(0)).ToLowerInvariant()
                Case "year", "yy", "yyyy" : dDate = dDate.AddYears(iNumber)
                Case "month", "mm", "m" : dDate = dDate.AddMonths(iNumber)
                Case "week", "wk", "ww" : dDate = dDate.AddDays(7 * iNumber)
                Case "day", "dd", "d", "dayofyear", "dy", "y", "weekday", "dw" : dDate = dDate.AddDays(iNumber)
                Case "hour", "hh" : dDate = dDate.AddHours(iNumber)
                Case "minute", "mi", "n" : dDate = dDate.AddMinutes(iNumber)
                Case "second", "ss", "s" : dDate = dDate.AddSeconds(iNumber)
                Case Else : Throw New ArgumentException("dateadd: unknown date part " & CStr(args(0)))
            End Select
            Return ToText(dDate)
        End Function
    End Class

    ''' <summary>
    ''' tsql_datetime(value): the stored form of a date written as text in any form SQL Server takes; the triggers of
    ''' datetime columns call it.
    ''' </summary>
    <SqliteFunction(Name:="tsql_datetime", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class DateTimeFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim dDate As Date

            If ParseDate(args(0), dDate) Then Return ToText(dDate)
            Return args(0)
        End Function
    End Class

    ''' <summary>
    ''' Collation TSQL_DATE of datetime columns: two texts that are both dates compare as dates, as SQL Server compares
    ''' a datetime column with date text in the current culture's form.
    ''' </summary>
    <SqliteFunction(Name:="TSQL_DATE", FuncType:=FunctionType.Collation)>
    Friend Class DateCollation
        Inherits SqliteFunction

        Public Overrides Function Compare(param1 As String, param2 As String) As Integer
            Dim dDate1, dDate2 As Date

            If ParseDate(param1, dDate1) AndAlso ParseDate(param2, dDate2) Then Return Date.Compare(dDate1, dDate2)
            Return String.CompareOrdinal(param1, param2)
        End Function
    End Class

    ''' <summary>Oracle's TO_CHAR(value[, format]).</summary>
    <SqliteFunction(Name:="to_char", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class ToCharFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim dDate As Date

            If TypeOf args(0) Is DBNull Then Return args(0)
            If args.Length > 1 AndAlso ParseDate(args(0), dDate) Then Return dDate.ToString(OracleFormat(CStr(args(1))), CultureInfo.InvariantCulture)
            Return Convert.ToString(args(0), CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>Oracle's TO_DATE(text[, format]): the stored form of the date.</summary>
    <SqliteFunction(Name:="to_date", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class ToDateFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim dDate As Date

            If TypeOf args(0) Is DBNull Then Return args(0)
            If args.Length > 1 Then Return ToText(Date.ParseExact(CStr(args(0)), OracleFormat(CStr(args(1))), CultureInfo.InvariantCulture))
            If ParseDate(args(0), dDate) Then Return ToText(dDate)
            Throw New FormatException("to_date: not a date: " & CStr(args(0)))
        End Function
    End Class

    ''' <summary>Oracle's NVL(value, replacement).</summary>
    <SqliteFunction(Name:="nvl", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class NvlFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Return If(TypeOf args(0) Is DBNull, args(1), args(0))
        End Function
    End Class

End Namespace
