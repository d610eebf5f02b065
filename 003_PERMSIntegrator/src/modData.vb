' Provides OleDb helpers that each open their own connection through CNN, run one command and
' close the connection in a Finally block. A failure is rethrown with its Source set to "*" plus
' the method name, unless an inner call has already set a "*" tag. AddExportDateColumn builds on
' DataSQL: it reads grouped export_log rows and stamps matching rows of a caller's table with
' their latest export date and time.
Option Explicit On
Option Strict Off

Imports System.Data.OleDb

Module modData

    ''' <summary>
    ''' Fills a DataSet over a connection that is already open, so the adapter leaves it open and
    ''' the Finally block closes it. A timeout of 0 means no limit. On failure the SQL text is added
    ''' to Source.
    ''' </summary>
    Public Function DataSQL(ByVal sConn As String, ByVal sSQL As String, Optional ByVal oType As CommandType = CommandType.Text) As DataSet

        Dim oCmd As OleDbCommand
        Dim dTbl As New DataTable
        Dim oAdp As OleDbDataAdapter
        Dim oCnn As OleDbConnection
        Dim oDS As DataSet

        Try
            oCnn = CNN(sConn)

            'create the command object 
            oCmd = New OleDbCommand(sSQL, oCnn)

            'set the timeout to 0 (infinity)
            oCmd.CommandTimeout = 0
            oCmd.CommandType = oType

            'fill the table
            oAdp = New OleDbDataAdapter(oCmd)
            oDS = New DataSet
            oAdp.Fill(oDS)

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*modData.DataSQL " & sSQL
            End If
            Throw ex
        Finally
            If oCnn IsNot Nothing Then oCnn.Close()

        End Try

        Return oDS
    End Function

    ''' <summary>
    ''' Runs a statement or stored procedure for its side effects and returns nothing.
    ''' </summary>
    Public Sub ExecSQL(ByVal sConn As String, ByRef sSQL As String, Optional ByVal oType As CommandType = CommandType.Text)
        Dim oCnn As OleDbConnection
        Dim oCmd As OleDbCommand

        Try
            oCnn = CNN(sConn)

            'create the command object 
            oCmd = New OleDbCommand
            oCmd.Connection = oCnn
            oCmd.CommandText = sSQL
            oCmd.CommandType = oType

            oCmd.ExecuteNonQuery()


        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*modData.ExecSQL"
            End If
            Throw ex
        Finally
            If oCnn IsNot Nothing Then oCnn.Close()

        End Try
    End Sub
    ''' <summary>
    ''' Calls the document-type insert procedure with one parameter.
    ''' </summary>
    Public Sub Insert_PERMS_Doc_Type(ByVal sConn As String, ByVal sDocType As String)
        Dim oCnn As OleDbConnection
        Dim oCmd As OleDbCommand

        Dim oReader As OleDbDataReader
        Dim sDocumentID, sFileType As String, iPageCount As Integer
        Try
            oCnn = CNN(sConn)

            'create the command object 
            oCmd = New OleDbCommand
            oCmd.Connection = oCnn
            oCmd.CommandText = "usp_PERMS_DocumentTypes_INS"

            oCmd.Parameters.AddWithValue("@PERMSDocType", sDocType)

            oCmd.CommandType = CommandType.StoredProcedure
            oCmd.ExecuteNonQuery()

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*modData.Insert_PERMS_Doc_Type"
            End If
            Throw ex
        Finally
            If oCnn IsNot Nothing Then oCnn.Close()

        End Try

    End Sub
    ''' <summary>
    ''' Calls the queue delete procedure with the GUID key.
    ''' </summary>
    Public Sub Delete_Document_Queue(ByVal sConn As String, ByVal gDocumentQueueID As Guid)
        Dim oCnn As OleDbConnection
        Dim oCmd As OleDbCommand

        Dim oReader As OleDbDataReader
        Dim sDocumentID, sFileType As String, iPageCount As Integer
        Try
            oCnn = CNN(sConn)

            'create the command object 
            oCmd = New OleDbCommand
            oCmd.Connection = oCnn
            oCmd.CommandText = "usp_Document_Queue_DEL"

            oCmd.Parameters.AddWithValue("@DocumentQueueID", gDocumentQueueID)

            oCmd.CommandType = CommandType.StoredProcedure
            oCmd.ExecuteNonQuery()

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*modData.Delete_Document_Queue"
            End If
            Throw ex
        Finally
            If oCnn IsNot Nothing Then oCnn.Close()

        End Try

    End Sub
    ''' <summary>
    ''' Stores a queued document's order data and file: its row is changed, or added when the queue
    ''' does not hold it yet.
    ''' </summary>
    Public Sub Save_Document_Queue(ByVal sConn As String, ByVal gDocumentQueueID As Guid, ByVal sName As String, ByVal sSSN As String, _
                                   ByVal sPERMSDocType As String, ByVal dtEffectiveDate As Date, ByVal sDocumentPath As String)
        Dim oCnn As OleDbConnection
        Dim oCmd As OleDbCommand

        Try
            oCnn = CNN(sConn)

            ' The parameters stand in the same order in both statements.
            oCmd = New OleDbCommand("UPDATE Document_Queue SET Name = ?, SSN = ?, PERMSDocType = ?, EffectiveDate = ?, DocumentPath = ? WHERE DocumentQueueID = ?", oCnn)
            oCmd.Parameters.AddWithValue("@Name", sName)
            oCmd.Parameters.AddWithValue("@SSN", sSSN)
            oCmd.Parameters.AddWithValue("@PERMSDocType", sPERMSDocType)
            oCmd.Parameters.AddWithValue("@EffectiveDate", dtEffectiveDate)
            oCmd.Parameters.AddWithValue("@DocumentPath", sDocumentPath)
            oCmd.Parameters.AddWithValue("@DocumentQueueID", gDocumentQueueID)
            ' Zero affected rows means no row has this ID. The INSERT then reuses the same six
            ' parameters, and because OleDb binds "?" by position, their order here must match the
            ' column order in both statements.
            If oCmd.ExecuteNonQuery() = 0 Then
                oCmd.CommandText = "INSERT INTO Document_Queue (Name, SSN, PERMSDocType, EffectiveDate, DocumentPath, DocumentQueueID) VALUES (?, ?, ?, ?, ?, ?)"
                oCmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*modData.Save_Document_Queue"
            End If
            Throw ex
        Finally
            If oCnn IsNot Nothing Then oCnn.Close()

        End Try

    End Sub
    ''' <summary>
    ''' sSQL must contain exactly one "?" placeholder, which is bound to the image bytes. Errors are
    ''' tagged "*modData.ExecSQL", the same as ExecSQL.
    ''' </summary>
    Public Sub ExecSQLForImg(ByVal sConn As String, ByRef sSQL As String, ByVal imageData() As Byte)
        Dim oCnn As OleDbConnection
        Dim oCmd As OleDbCommand
        Dim sqlAddParam As New OleDbParameter

        Try
            oCnn = CNN(sConn)

            'create the command object 
            oCmd = New OleDbCommand
            oCmd.Connection = oCnn
            ' AddWithValue first stores the enum as the value. The trailing .Value assignment
            ' replaces it with the byte array.
            oCmd.Parameters.AddWithValue("@ImgTiff", OleDbType.Binary).Value = imageData
            oCmd.CommandText = sSQL

            oCmd.ExecuteNonQuery()


        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*modData.ExecSQL"
            End If
            Throw ex
        Finally
            If oCnn IsNot Nothing Then oCnn.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Same as ExecSQLForImg, except the single placeholder receives the temp file bytes.
    ''' </summary>
    Public Sub ExecSQLForTempFile(ByVal sConn As String, ByRef sSQL As String, ByVal Data() As Byte)
        Dim oCnn As OleDbConnection
        Dim oCmd As OleDbCommand
        Dim sqlAddParam As New OleDbParameter

        Try
            oCnn = CNN(sConn)

            'create the command object 
            oCmd = New OleDbCommand
            oCmd.Connection = oCnn
            oCmd.Parameters.AddWithValue("@TempFile", OleDbType.Binary).Value = Data
            oCmd.CommandText = sSQL

            oCmd.ExecuteNonQuery()


        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*modData.ExecSQL"
            End If
            Throw ex
        Finally
            If oCnn IsNot Nothing Then oCnn.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row converted to Integer. response starts at 0 and is
    ''' assigned as the result in Finally.
    ''' </summary>
    Public Function ExecSqlScalar(ByVal sConn As String, ByRef sSQL As String, Optional ByVal oType As CommandType = CommandType.Text) As Integer
        Dim oCnn As OleDbConnection
        Dim oCmd As OleDbCommand
        Dim oReader As OleDbDataReader
        Dim sDocumentID, sFileType As String, iPageCount As Integer
        Dim response As Integer = 0

        Try
            oCnn = CNN(sConn)

            'create the command object 
            oCmd = New OleDbCommand
            oCmd.Connection = oCnn

            oCmd.CommandText = sSQL
            oCmd.CommandType = oType

            response = oCmd.ExecuteScalar

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*modData.ExecSQL"
            End If
            Throw ex
        Finally
            ExecSqlScalar = response
            If oCnn IsNot Nothing Then oCnn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns an opened connection that the caller owns and must close. Every helper here does
    ''' this in its Finally block.
    ''' </summary>
    Public Function CNN(ByVal sConn As String, Optional ByVal bTrans As Boolean = False) As OleDbConnection
        Try
            Dim oCnn As New OleDbConnection(sConn)
            If oCnn.State = ConnectionState.Open Then oCnn.Close()
            oCnn.Open()
            Return oCnn

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*modData.CNN"
            End If

            Throw ex

        End Try

    End Function

#Region "ORACLE CONNECTION"
    Public Function DataORA(ByVal sConn As String, ByVal sSQL As String, Optional ByVal oType As CommandType = CommandType.Text) As DataSet
        Dim odsData As DataSet

        Return odsData
    End Function


#End Region


    ''' <summary>
    ''' Adds string columns ExportDate and ExportTime to the caller's table, changing it in place,
    ''' and fills them for each row whose SSN, document type, order number and effective date match
    ''' an export_log group. Rows without a match keep DBNull. The table needs EffectiveDate, SSN
    ''' and olstrOrderNumber, plus olintID and FormatNumber for "MilpoOrder".
    ''' </summary>
    Public Function AddExportDateColumn(ByVal temTable As DataTable, ByVal DocType As String) As DataTable
        'Add Export date column which is the max Exported Date of the specified doc type, effective date for each row
        Dim twMILPOOrder As New twMILPOOrderRCAS8
        Dim dtExportLog As New DataTable
        Dim intDocType, intFormatNumber As Integer
        Dim strDocType As String

        Dim AFCOSType As New DataSet("AFCOSType")
        If DocType = "AFCOS" Then
            ' The AFCOS type list is read once, before the row loop.
            AFCOSType = DataSQL(sCN, "SELECT * FROM AFCOSType", CommandType.Text)
        End If

        ' Grouping by SSN, type, effective date and key gives one row per combination, carrying
        ' its latest export time.
        Dim sSQL As String = "select SSN, MAX(Export_Date) as Export_Date, Doc_Type, AdditionalKey, Effective_Date from [export_log] group by SSN, Doc_Type, Effective_Date,AdditionalKey "
        dtExportLog = DataSQL(sCN, sSQL, CommandType.Text).Tables(0)
        Dim colExportDate As New DataColumn("ExportDate", Type.GetType("System.String"))
        Dim colExportTime As New DataColumn("ExportTime", Type.GetType("System.String"))
        temTable.Columns.Add(colExportDate)
        temTable.Columns.Add(colExportTime)

        Dim l As Long
        Dim j As Long
        Dim exportLogEffectiveDate As String
        Dim temTableEffectiveDate As String
        Dim temTableEffectiveDateStr As String
        For l = 0 To temTable.Rows.Count - 1
            strDocType = ""
            If IsDBNull(temTable.Rows(l)("EffectiveDate")) Then
                temTableEffectiveDate = ""
            Else
                temTableEffectiveDateStr = temTable.Rows(l)("EffectiveDate").ToString
                ' A numeric value is taken to be in yyyyMMdd form already. Any other value is
                ' parsed and reformatted, so both sides of the later comparison use yyyyMMdd text.
                If IsNumeric(temTableEffectiveDateStr) Then
                    temTableEffectiveDate = temTableEffectiveDateStr
                Else
                    temTableEffectiveDate = Format(DateTime.Parse(temTable.Rows(l)("EffectiveDate").ToString), "yyyyMMdd")
                End If
            End If

            If DocType = "MilpoOrder" Then
                intDocType = temTable.Rows(l)("olintID")
                intFormatNumber = temTable.Rows(l)("FormatNumber")
                ' Format 7 looks up the type by olintID. Every other format looks it up by
                ' FormatNumber.
                If intFormatNumber = "7" Then
                    strDocType = twMILPOOrder.GetDocAmTypeValue(intDocType)
                Else
                    strDocType = twMILPOOrder.GetDocTypeValue(intFormatNumber)
                End If

            ElseIf DocType = "AFCOS" Then

                For Each dr As DataRow In AFCOSType.Tables(0).Rows
                    ' Column 4 is compared with DocType through Equals, so a match needs the same
                    ' type as well as the same value.
                    If temTable.Rows(l)(4).Equals(dr.Item("DocType")) Then
                        strDocType = dr.Item("DocType")
                        Exit For
                    End If
                Next
                ' An AFCOS row whose type is not listed gets no export date.
                If strDocType.Equals(String.Empty) Then
                    'If AFCOS Form Type is not defined, do not check the existing export log as processed and will skip processing.
                    Continue For
                End If

            Else
                strDocType = DocType
            End If

            For j = 0 To dtExportLog.Rows.Count - 1
                'Repeate to get the max Export_Date
                exportLogEffectiveDate = Format(Date.Parse(dtExportLog.Rows(j)("Effective_Date").ToString), "yyyyMMdd")
                ' Dashes are removed from both SSNs and from the order number, and the order
                ' number is trimmed: "12-34 " becomes "1234", which must equal AdditionalKey
                ' exactly.
                If temTable.Rows(l)("SSN").ToString.Replace("-", "") = dtExportLog.Rows(j)("SSN").ToString.Replace("-", "") And
                        dtExportLog.Rows(j)("Doc_Type") = strDocType And
                        temTable.Rows(l)("olstrOrderNumber").ToString.Replace("-", "").Trim = dtExportLog.Rows(j)("AdditionalKey") Then

                    If temTableEffectiveDate = exportLogEffectiveDate And strDocType = dtExportLog.Rows(j)("Doc_Type") Then

                        ' Both columns come from the same Export_Date. The first matching group
                        ' ends the inner loop.
                        temTable.Rows(l)("ExportDate") = Format(Date.Parse(dtExportLog.Rows(j)("Export_Date").ToString), "yyyy/MM/dd")
                        temTable.Rows(l)("ExportTime") = Format(Date.Parse(dtExportLog.Rows(j)("Export_Date").ToString), "HH:mm:ss")
                        Exit For
                    End If
                End If
            Next
        Next
        Return temTable
    End Function

End Module
