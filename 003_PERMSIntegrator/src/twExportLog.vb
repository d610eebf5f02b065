#Region " Imports "
Imports System.Text
Imports System.Data.OleDb
Imports System.IO
#End Region

Public Class twExportLog
#Region "Common Properties and Methods"
	Public Property LogFilePath As String
	Public Property bStartLog As Boolean
	''' <summary>
	''' Turns Nothing into an empty string and doubles single quotes, so O'Neil becomes O''Neil, for
	''' values placed between quotes in SQL text.
	''' </summary>
	Private Shared Function SqlLiteralText(sValue As String) As String
		Return If(sValue, String.Empty).Replace("'", "''")
	End Function
#End Region ' Common Properties and Methods

#Region "Lookup Queries"
	Public Function GetPARTypes() As DataTable
		Try
			Dim sSQL As String
			' Rows are sorted by description for display.
			sSQL = "select opgintID, opgstrDescription from ordPARTypeGroups order by opgstrDescription"
			Dim sel = modData.DataSQL(ExportLogConnection, sSQL, CommandType.Text)
			Dim seltable = sel.Tables(0)
			Return seltable
		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrders"
			Throw ex
		End Try
	End Function
	Public Function GetOrganizations(Optional sOrgName As String = "") As DataTable
		Try
			Dim sSQL As String
			sSQL = "select * from tblOrganization "
			' A blank or whitespace-only name returns every organization; otherwise the trimmed
			' name matches anywhere in orgstrUName, and any % or _ it contains acts as a LIKE
			' wildcard.
			If Len(Trim(sOrgName)) > 0 Then sSQL = sSQL & "where orgstrUName like '%" & Trim(sOrgName).Replace("'", "''") & "%' "
			sSQL = sSQL & "order by orgstrUName asc"
			Dim sel = modData.DataSQL(ExportLogConnection, sSQL, CommandType.Text)
			Dim seltable = sel.Tables(0)
			Return seltable
		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetOrganizations"
			Throw ex
		End Try
	End Function
	Public Function OrderNumber(lID As Long) As String
		Try
			Dim sSQL As String
			sSQL = "select olintID, olstrOrderNumber from ordOrderLog where olintID = " & lID
			Dim sel = modData.DataSQL(ExportLogConnection, sSQL, CommandType.Text)
			Dim seltable = sel.Tables(0)
			' Returns the trimmed order number of the first matching row, or "" when the ID has no
			' row.
			If seltable.Rows.Count > 0 Then
				Return Trim(seltable.Rows(0).Item("olstrOrderNumber").ToString)
			Else
				Return ""
			End If
		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".OrderNumber"
			Throw ex
		End Try
	End Function
#End Region ' Lookup Queries

#Region "ExportLog Queries"
	''' <summary>
	''' Every query in this class gets its connection string from here.
	''' </summary>
	Public Function ExportLogConnection() As String
		Try
			Return (sCN())

		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".ExportLogConnection"
			Throw ex
		End Try
	End Function
    Public Function ExportBatch_Insert(sBatchName As String, sXML As String)
        Dim sSql As String = ""
        ' The batch key comes from newid() and the timestamp from the server's getdate();
        ' sBatchName goes to XMLBatchFileName and sXML to BatchFileName, and sXML must not be
        ' Nothing because Replace is called on it directly.
        sSql = "INSERT INTO [PERMSIntegrator].[dbo].[Batches](" & _
                                " BatcheID, XMLBatchFileName, BatchFileName, DateCreated)" & _
                                    " VALUES(" &
                                    "newid()," &
                                    "'" & SqlLiteralText(sBatchName) & "'," & _
                                    "'" & sXML.Replace("'", "''") & "',getdate())" & vbCrLf

        modData.ExecSQL(ExportLogConnection, sSql, CommandType.Text)

    End Function
    ''' <summary>
    ''' Writes one export_log row keyed by PersonnelID; when ImgPath is given it also stores the
    ''' TIFF file and Data against the new row, otherwise Data is not stored.
    ''' </summary>
    Public Sub ExportLog_Insert(Doc_type As String, Eff_Date As Date, sUserName As String, Export_Date As DateTime, SoldierName As String, Data As Byte(), PersonnelID As Guid, Optional AdditionalKey As String = "", Optional ImgPath As String = "", Optional TiffImageName As String = "", Optional XMLBatchFileName As String = "", Optional XMLIndexData As String = "")
        Dim sSql As New StringBuilder

        Try
            Dim imageData As Byte() = New Byte(-1) {}
            Dim iIdentity As Integer = 0
            Dim i As Integer = 0
            Dim DblQuote As String = String.Empty
            Dim _SoldierName As String = String.Empty

            ' Trims the name and doubles each single quote by hand, which gives the same text as
            ' SqlLiteralText, so "  O'Hara " becomes O''Hara.
            If Not SoldierName = String.Empty Then
                _SoldierName = SoldierName.Trim
                For i = 0 To _SoldierName.Length - 1
                    If _SoldierName(i) = "'"c Then
                        DblQuote = DblQuote + _SoldierName(i) + "'"
                    Else
                        DblQuote = DblQuote + _SoldierName(i)
                    End If
                Next
            End If

            sSql.Append("INSERT INTO [PERMSIntegrator].[dbo].[export_log]")
            sSql.Append("(Doc_Type, Effective_Date, User_Name, Export_Date, Soldier_Name,AdditionalKey,TiffImageName,XMLBatchFileName,XMLIndexData,PersonnelID) ")
            sSql.Append("VALUES('" & SqlLiteralText(Doc_type) & "',")
            ' Date.MinValue, the default for an unset Date, is stored as SQL NULL rather than as a
            ' date.
            sSql.Append(IIf(Eff_Date = Date.MinValue, "NULL", "'" & FormatSqlDate(Eff_Date) & "'"))
            sSql.Append(",'" & SqlLiteralText(sUserName) & "'")
            sSql.Append(",'" & FormatSqlDate(Export_Date) & "'")
            sSql.Append(",'" & DblQuote & "'")
            sSql.Append(",'" & SqlLiteralText(AdditionalKey) & "'")
            sSql.Append(",'" & SqlLiteralText(TiffImageName) & "'")
            sSql.Append(",'" & SqlLiteralText(XMLBatchFileName) & "'")
            ' XMLIndexData defaults to "", but an explicit Nothing would throw here because
            ' Replace is called on it directly.
            sSql.Append(",'" & XMLIndexData.Replace("'", "''") & "'")
            sSql.Append(",'" & PersonnelID.ToString & "')")

            If Not ImgPath = "" Then
                ' The SELECT runs in the same batch as the INSERT, so @@IDENTITY refers to the row
                ' just inserted; the two blob updates that follow need this ID.
                sSql.Append(" SELECT ID FROM [PERMSIntegrator].[dbo].[export_log] Where ID = @@IDENTITY ")
                iIdentity = modData.ExecSqlScalar(ExportLogConnection, sSql.ToString, CommandType.Text)
                imageData = ReadFile(ImgPath)
                TiffImg_Insert(imageData, iIdentity)
                TempFile_Insert(Data, iIdentity)
            Else
                modData.ExecSQL(ExportLogConnection, sSql.ToString, CommandType.Text)
            End If
        Catch ex As Exception
			' The message carries the SQL text built so far, and the original exception is kept as
			' InnerException.
			Throw New Exception("Error inserting to ExportLog: " & sSql.ToString & vbNewLine & ex.Message, ex)
		End Try
    End Sub
    ''' <summary>
    ''' Same as the other overload, but it writes SSN instead of PersonnelID, and the plain insert
    ''' runs on the caller's connection cn, which must already be open; when ImgPath is given, cn is
    ''' ignored and ExportLogConnection is used.
    ''' </summary>
    Public Function ExportLog_Insert(cn As OleDb.OleDbConnection, sSSN As String, Doc_type As String, Eff_Date As Date, sUserName As String, Export_Date As DateTime, SoldierName As String, Data As Byte(), Optional AdditionalKey As String = "", Optional ImgPath As String = "", Optional TiffImageName As String = "", Optional XMLBatchFileName As String = "", Optional XMLIndexData As String = "") As String
		Dim sSQL As String
		Try
			Dim imageData As Byte() = New Byte(-1) {}
			Dim iIdentity As Integer = 0
			Dim i As Long = 0
			Dim DblQuote As String = String.Empty
			Dim _SoldierName As String = String.Empty
			If Not SoldierName = String.Empty Then
				_SoldierName = SoldierName.Trim
				For i = 0 To _SoldierName.Length - 1
					If _SoldierName(i) = "'"c Then
						DblQuote = DblQuote + _SoldierName(i) + "'"
					Else
						DblQuote = DblQuote + _SoldierName(i)
					End If
				Next
			End If
			sSQL = "INSERT INTO [PERMSIntegrator].[dbo].[export_log](" & _
			   " SSN, Doc_Type, Effective_Date, User_Name, Export_Date, Soldier_Name,AdditionalKey,TiffImageName,XMLBatchFileName,XMLIndexData) " & _
				"VALUES('" & SqlLiteralText(sSSN) & "','" & SqlLiteralText(Doc_type) & "'," & _
				IIf(Eff_Date = Date.MinValue, "NULL", "'" & FormatSqlDate(Eff_Date) & "'") & ",'" &
				SqlLiteralText(sUserName) & "','" &
				FormatSqlDate(Export_Date) & "','" &
				DblQuote & "','" &
				SqlLiteralText(AdditionalKey) & "','" &
				SqlLiteralText(TiffImageName) & "','" &
				SqlLiteralText(XMLBatchFileName) & "','" &
				XMLIndexData.Replace("'", "''") & "')" & vbCrLf

			' The image update and the data update both need the new row's ID, so they run only
			' after the scalar query has returned it.
			If Not ImgPath = "" Then
				sSQL = sSQL & "SELECT ID FROM [PERMSIntegrator].[dbo].[export_log] Where ID = @@IDENTITY"
				iIdentity = modData.ExecSqlScalar(ExportLogConnection, sSQL, CommandType.Text)
				imageData = ReadFile(ImgPath)
				TiffImg_Insert(imageData, iIdentity)
				TempFile_Insert(Data, iIdentity)
			Else
				'use cn to increase speed in testing
				Try

					'-----------------------------------------------------
					Dim cmd As OleDbCommand
					cmd = New OleDbCommand
					cmd.Connection = cn
					cmd.CommandText = sSQL
					cmd.CommandType = CommandType.Text

					cmd.ExecuteNonQuery()
				Catch ex As Exception
					' The Source is stamped as if modData.ExecSQL had failed, so logs read the
					' same as on the shared path.
					If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modData.ExecSQL"
					Throw ex
				End Try
				'------------------------------------------------------------
			End If

		Catch ex As Exception
			' If the failure happens before sSQL is assigned, VB treats the Nothing as "" here, so
			' the message still builds.
			Throw New Exception("Error inserting to ExportLog: " & sSQL & vbNewLine & ex.Message, ex)
		End Try
	End Function
	Public Sub TiffImg_Insert(imageData() As Byte, iIdentity As Integer)
		Dim sSql As String = ""
		Try
			' The ? is the OleDb positional placeholder for the bytes handed to
			' modData.ExecSQLForImg, which keep the binary out of the SQL text.
			sSql = "UPDATE [PERMSIntegrator].[dbo].[export_log] SET ImgTiff = ? WHERE ID= " & iIdentity
			modData.ExecSQLForImg(ExportLogConnection, sSql, imageData)
		Catch ex As Exception
			Throw ex
		End Try
	End Sub
	Public Sub TempFile_Insert(Data() As Byte, iIdentity As Integer)
		Dim sSql As String = ""
		Try
			' Sets TempFile on the row with the given ID, using the same positional placeholder
			' pattern as TiffImg_Insert.
			sSql = "UPDATE [PERMSIntegrator].[dbo].[export_log] SET TempFile = ? WHERE ID= " & iIdentity
			modData.ExecSQLForTempFile(ExportLogConnection, sSql, Data)
		Catch ex As Exception
			Throw ex
		End Try
	End Sub
	Public Function ReadFile(ImgPath As String) As Byte()
		Dim imageData As Byte() = New Byte(-1) {}
		Try
			Dim fInfo As New FileInfo(ImgPath)
			' The whole file is read at once; CInt throws for files larger than Integer.MaxValue
			' bytes, and that error is wrapped like any other read failure.
			Dim numBytes As Long = fInfo.Length
			Dim fStream As New FileStream(ImgPath, FileMode.Open, FileAccess.Read)

			Dim br As New BinaryReader(fStream)
			imageData = br.ReadBytes(CInt(numBytes))
			br.Close()
			fStream.Close()

		Catch ex As Exception
			Throw New Exception("Error reading file, " & ImgPath & "!", ex)
		End Try
		Return imageData
	End Function

    Public Function ExportLog_Select(Optional sWhereClause As String = "") As DataTable
        Try
            Dim sSQL As String
            ' TempFile, ImgTiff and XMLIndexData return the row ID as text rather than their
            ' stored bytes, so the listing stays small; Get_ImagePath fetches the real contents.
            sSQL = "SELECT ID, Soldier_Name, Doc_Type, Effective_Date, [User_name], convert(varchar(10),Export_Date,101)As Export_Date,convert(char(8),Export_Date,108)  As ExportTime,Convert(nvarchar(10),ID) As TempFile, TiffImageName, Convert(nvarchar(10),ID) As ImgTiff, XMLBatchFileName, Convert(nvarchar(10),ID) As XMLIndexData FROM export_log"
            If Len(sWhereClause) > 0 Then sSQL = sSQL & " Where (" & sWhereClause & ")"
            sSQL = sSQL & " order by Export_Date desc, Doc_Type "

            Dim sel = modData.DataSQL(ExportLogConnection, sSQL, CommandType.Text)
            Dim seltable = sel.Tables(0)
            ' Numeric document type codes are replaced with their text names before the table is
            ' returned.
            Return ReFormatDocType(seltable)
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".ExportLog_Select"
            Throw ex
        End Try
    End Function

	Public Function Get_ImagePath(sWhereClause As String) As DataTable
		Dim oDt As DataTable = Nothing
		Try

			Dim sSQL As String
			' Returns the stored TIFF, index XML and temp file bytes for the rows matching
			' sWhereClause, or every row when it is empty.
			sSQL = "SELECT ID, ImgTiff,XMLIndexData,TempFile FROM export_log "
			If Len(sWhereClause) > 0 Then sSQL = sSQL & " Where (" & sWhereClause & ")"

			oDt = modData.DataSQL(ExportLogConnection, sSQL, CommandType.Text).Tables(0)
		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".ExportLog_Select"
			Throw ex
		Finally
			' The result is assigned in Finally; on an error the exception is still rethrown, so
			' callers never see the Nothing.
			Get_ImagePath = oDt
		End Try
	End Function
	Public Function Retrieve_Img(byteImg As Byte()) As Bitmap
		Dim fullSizeImg As Image = Nothing
		Dim g As System.Drawing.Graphics = Nothing
		Dim ms As System.IO.MemoryStream = Nothing
		Dim img As Bitmap = Nothing
		Try
			' Any exception is caught and dropped; because the bitmap is created only after
			' decoding succeeds, an undecodable byte array gives back Nothing.
			ms = New System.IO.MemoryStream(byteImg)

			fullSizeImg = Image.FromStream(ms)



			' The image is always scaled to a fixed 400 by 600 pixels, ignoring its aspect ratio,
			' so an 800 by 800 source is stretched vertically.
			img = New Bitmap(400, 600)

			g = Graphics.FromImage(img)
			g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
			g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
			g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
			g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

			g.DrawImage(fullSizeImg, 0, 0, 400, 600)

		Catch ex As Exception
		Finally
			If g IsNot Nothing Then g.Dispose()
			If fullSizeImg IsNot Nothing Then fullSizeImg.Dispose()
			If ms IsNot Nothing Then ms.Dispose()
			Retrieve_Img = img
		End Try

	End Function
	Public Function ReFormatDocType(tempTable As DataTable) As DataTable
		Dim drTemp As DataRow
		Try

			For Each drTemp In tempTable.Rows
				' Only numeric codes are mapped; text values are left as they are, and the
				' Doc_Type column must accept a string.
				If IsNumeric(drTemp("Doc_Type")) = True Then
					Dim DocTypeNO As Integer
					Dim typeMilPO As New twMILPOOrderRCAS8
					Dim DocType As String = ""
					DocTypeNO = Integer.Parse(drTemp("Doc_Type"))

					' Code 7 takes its name from GetDocAmTypeValue and every other code from
					' GetDocTypeValue; the Integer is compared with "7" by VB's implicit
					' conversion.
					If DocTypeNO = "7" Then
						DocType = typeMilPO.GetDocAmTypeValue(DocTypeNO)
					Else
						DocType = typeMilPO.GetDocTypeValue(DocTypeNO)
					End If
					drTemp("Doc_Type") = DocType
				End If
			Next
			Return tempTable
		Catch ex As Exception
			If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".ReFormatDocType"

			Throw ex
		End Try
	End Function
#End Region ' ExportLog Queries
End Class
