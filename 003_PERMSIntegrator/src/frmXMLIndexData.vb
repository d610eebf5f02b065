' Shows text in a single text box, which is filled by one of four loaders. Each loader overwrites
' whatever text was there before. Three of them read an export-log row by numeric ID or take raw
' bytes, and GetXMLByID instead reads the batch log by a string batch ID and shows the batch file
' name.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Text


Public Class frmXMLIndexData
    Dim oExportLogData As New twExportLog
    Dim oBatchesLog As New twBatchesLog

    Public Sub LoadXML(ByVal ID As String)
        Dim oTable As New DataTable
        Dim sWhere As String = ""

        Try

            Dim lID As Long
            ' A non-numeric ID exits without touching the text box.
            If Not Long.TryParse(ID, lID) Then Exit Sub
            sWhere = " ID=" & lID
            oTable = oExportLogData.Get_ImagePath(sWhere)
            ' The check is on columns, not rows: an empty result loops zero times and keeps the
            ' earlier text.
            If (oTable.Columns.Count > 0) Then

                For Each oRow As DataRow In oTable.Rows
                    ' With several matching rows, only the last row's value remains in the box.
                    txtXMLIndexData.Text = oRow("XMLIndexData").ToString()
                Next

            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Sub GetXMLByID(ByVal ID As String)
        Dim oTable As New DataTable
        Dim sWhere As String = ""
        ' An empty ID does nothing, so the box keeps its current text.
        If ID <> "" Then
            Try

                ' Single quotes are doubled so the ID stays inside the SQL string literal; for
                ' example, ab'c becomes 'ab''c'.
                sWhere = "BatcheID='" & ID.Replace("'", "''") & "'"
                oTable = oBatchesLog.BatchesLog_Select(sWhere)
                If (oTable.Columns.Count > 0) Then

                    For Each oRow As DataRow In oTable.Rows
                        txtXMLIndexData.Text = oRow("BatchFileName").ToString()
                    Next

                End If
            Catch ex As Exception
                Throw ex
            End Try
        End If
    End Sub

    Public Sub LoadTempFile(ByVal ID As String)
        Dim oTable As New DataTable
        Dim sWhere As String = ""

        Try

            Dim lID As Long
            If Not Long.TryParse(ID, lID) Then Exit Sub
            sWhere = " ID=" & lID
            oTable = oExportLogData.Get_ImagePath(sWhere)
            If (oTable.Columns.Count > 0) Then

                For Each oRow As DataRow In oTable.Rows
                    ' ASCII decoding turns every byte above 127 into "?", so only 7-bit text is
                    ' shown faithfully.
                    txtXMLIndexData.Text = Encoding.ASCII.GetString(CType(oRow("TempFile"), Byte()))
                Next

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub LoadTIFFImage(ByVal Data() As Byte)
        Try
            ' The bytes are decoded as ASCII text and shown as characters rather than drawn as a
            ' picture.
            txtXMLIndexData.Text = Encoding.ASCII.GetString(Data)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
