' Displays the stored TIFF image for one export-log record. LoadImage parses the ID, looks up the
' row through twExportLog.Get_ImagePath, and converts the ImgTiff bytes into a picture with
' Retrieve_Img.
Imports System.Drawing.Color
Imports System.Drawing.SystemColors
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid


Public Class frmTiffImage

    Dim oExportLogData As New twExportLog

    Private Sub frmTiffImage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Sub LoadImage(ByVal ID As String)
        Dim oTable As New DataTable
        Dim oByte() As Byte = {}
        Dim sWhere As String = ""

        Try

            Dim lID As Long
            ' A non-numeric ID returns silently and leaves the picture box unchanged.
            If Not Long.TryParse(ID, lID) Then Exit Sub
            sWhere = " ID=" & lID
            oTable = oExportLogData.Get_ImagePath(sWhere)
            If (oTable.Columns.Count > 0) Then

                ' If several rows match, the image from the last row is the one shown.
                For Each oRow As DataRow In oTable.Rows
                    oByte = CType(oRow("ImgTiff"), Byte())
                    ultrapicBoxTiff.Image = oExportLogData.Retrieve_Img(oByte)
                Next
                ' The box becomes visible whenever the result has columns, even if no row matched.
                ultrapicBoxTiff.Visible = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
