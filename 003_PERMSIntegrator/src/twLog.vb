Imports System.IO
Imports System.Net.Mail

Public Class twLog

    ''' <summary>
    ''' One writer is shared by all callers. LogFile creates it lazily, and CloseLogFile resets it
    ''' to Nothing so the next message reopens the file.
    ''' </summary>
    Private Shared moLogFile As StreamWriter
    ''' <summary>
    ''' Returns the open writer only when the LOGTOFILE setting equals "True"; otherwise it returns
    ''' Nothing, which callers treat as logging being off. The file is opened in append mode with
    ''' AutoFlush, so each line reaches disk at once without an explicit Flush.
    ''' </summary>
    Private Shared Function LogFile(ByVal IsFirst As Boolean) As StreamWriter

        Dim sLogToFile As String

        sLogToFile = GetValue(enConfigKey.LOGTOFILE, False)

        If sLogToFile = "True" Then

            If moLogFile Is Nothing Then
                moLogFile = New StreamWriter(PERMSTempWorkingFolder & "\PERMSIntegrator.txt", True)
                moLogFile.AutoFlush = True

                ' The start banner is written only when the file is first opened by a call with
                ' IsFirst True. Once the writer exists, IsFirst has no effect.
                If IsFirst = True Then
                    moLogFile.WriteLine("-------------------------- " & " LOG FILE START [" & Now.ToString & "] --------------------------")
                End If
            End If
        Else
            Return Nothing

        End If

        Return moLogFile

    End Function
    Public Shared Sub LogMessage(ByVal sMessage As String, ByVal IsFirst As Boolean)
        Try

            Dim oLogFile As StreamWriter

            oLogFile = LogFile(IsFirst)

            If Not oLogFile Is Nothing Then
                oLogFile.WriteLine(sMessage)
            End If

        Catch ex As Exception
            ' A failure is shown in a message box instead of being thrown, so a logging problem
            ' does not abort the caller.
            MsgBox("Error writing to log file!" & vbNewLine & ex.Message)

        End Try
    End Sub

    Public Shared Sub CloseLogFile()
        Try
            Dim oLogFile As StreamWriter

            ' Goes through LogFile, so when logging is on and the file was never opened, it is
            ' created here and then closed at once.
            oLogFile = LogFile(False)

            If oLogFile IsNot Nothing Then
                oLogFile.Close()
                moLogFile = Nothing
            End If

        Catch ex As Exception
            MsgBox("Error closing log file!" & vbNewLine & ex.Message)
        End Try
    End Sub

    Public Shared Sub NewTraceLogEntry(ByVal sMessage As String)
        Try
            ' The empty Catch discards any failure, including a database error, so tracing cannot
            ' interrupt the caller.
            Dim sSQL As String = ""
            ' Single quotes are doubled so the message stays inside its SQL string literal; for
            ' example, it's becomes it''s. The database supplies the ID and the time, and the
            ' source is a fixed label.
            sSQL = "Insert Into MelnoDorServices.dbo.Trace(TraceID,TraceDate,[Source],[Message]) " & _
                   "Values(NewID(),getdate(),'AFCOS Order','" & sMessage.Replace("'", "''") & "')"
            ExecSQL(ExportLogConnection(), sSQL, CommandType.Text)

        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub NewErrorLog(ByVal ex As Exception)
        Try
            Dim sSQL As String = ""
            Dim sMessage As String

            ' Only the first line of a multi-line message is kept. For example, "Timeout" & vbCrLf
            ' & "details" is stored as "Timeout".
            If ex.Message.Contains(vbCrLf) Then
                sMessage = ex.Message.Substring(0, ex.Message.IndexOf(vbCrLf))
            Else
                sMessage = ex.Message
            End If

            ' Concatenating with "" turns a Nothing Source or StackTrace into an empty string
            ' before Replace runs. A missing TargetSite becomes "", and every value has its quotes
            ' doubled.
            sSQL = "Insert Into MelnoDorServices.dbo.ErrorLog([ErrorLogID],[LogDate],[Source],[Message],[TargetSite],[StackTrace]) Values(NewID(), GETDATE(), '" & (ex.Source & "").Replace("'", "''") & "','" & sMessage.Replace("'", "''").Replace(vbCrLf, "") & "', '" & If(ex.TargetSite Is Nothing, "", ex.TargetSite.Name).Replace("'", "''") & "', '" & (ex.StackTrace & "").Replace("'", "''") & "')"

            ExecSQL(ExportLogConnection(), sSQL, CommandType.Text)

        Catch LogEx As Exception

        End Try

    End Sub

    ''' <summary>
    ''' All log writes and reads in this class use the connection string returned by sCN.
    ''' </summary>
    Private Shared Function ExportLogConnection() As String
        Try

            Return sCN()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "* twLog.ExportLogConnection"
            Throw ex
        End Try
    End Function

    Public Function GetTrace(ByVal sWhere As String) As DataTable

        Try
            Dim sSQL As String
            Dim oDS As DataSet

            sSQL = " SELECT  [TraceID],[TraceDate],[Source],[Message]
                  FROM [MelnoDorServices].[dbo].[Trace] "

            ' sWhere is appended verbatim after Where, so it must be valid SQL condition text. The
            ' preceding literal ends with a space so Where joins it cleanly, and results come
            ' newest first.
            If Not String.IsNullOrEmpty(sWhere) Then sSQL = sSQL & "Where " & sWhere
            sSQL = sSQL & " Order by [TraceDate] DESC "


            oDS = DataSQL(ExportLogConnection(), sSQL, CommandType.Text)

            ' Returns Nothing when the query yields no result set, so callers must check for it.
            If oDS.Tables.Count > 0 Then
                Return oDS.Tables(0)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function GetErrorLog(ByVal sWhere As String) As DataTable

        Try
            Dim sSQL As String
            Dim oDS As DataSet

            ' TOP is applied after the ORDER BY, so only the 100 newest entries matching sWhere
            ' are returned.
            sSQL = " SELECT TOP 100 [ErrorLogID],[LogDate],[Source],[Message],[TargetSite],[StackTrace] FROM [MelnoDorServices].[dbo].[ErrorLog] "
            If Not String.IsNullOrEmpty(sWhere) Then sSQL = sSQL & "Where " & sWhere
            sSQL = sSQL & " Order by [LogDate] DESC "


            oDS = DataSQL(ExportLogConnection(), sSQL, CommandType.Text)

            If oDS.Tables.Count > 0 Then
                Return oDS.Tables(0)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function
End Class
