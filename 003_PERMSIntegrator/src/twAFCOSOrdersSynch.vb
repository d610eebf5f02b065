' Imports a folder of order files into a PERMS export run. ImportAFCOSOrdersToDatabaseShow stores
' the folder path. LoadGrid gathers the files into an intermediate XML file and turns it into a
' DataTable through GetDataSource and GetFileAFCOSORD. PrepareToExport checks the configured
' directories before ExportAllOrders walks the rows. For each row with an existing file and a
' valid effective date, the HTML order is loaded into a PDF with Aspose.Pdf, blank pages are
' removed, the PDF is saved to a temporary folder and its bytes are written to the export log as a
' new or updated record. The table in _ordToImportTable is the state passed between these steps,
' and files are deleted only after the loop ends.
Imports Aspose.Pdf
Imports System.Xml
Imports System.Text
Imports HtmlAgilityPack
Public Class twAFCOSOrdersSynch

#Region "WinLISA variables"
    ''' <summary>
    ''' ExportAllOrders calls StartNewExport on this object to open the batch before any row is
    ''' processed.
    ''' </summary>
    Private WithEvents _PERMSInterface As New PERMSInterface
#End Region
#Region " Global variables"

    Private filesToDelete As New System.Collections.Generic.List(Of String)
    ''' <summary>
    ''' Filled by LoadGrid and read by PrepareToExport and ExportAllOrders. It is Nothing when the
    ''' source folder is missing or the listing is empty.
    ''' </summary>
    Private _ordToImportTable As DataTable
    Private _autoRunImport As Boolean = True
    ''' <summary>
    ''' When True, rows whose order already exists in the database are skipped. When False, they are
    ''' converted again and their existing log record is updated.
    ''' </summary>
    Private chkSkipOrders As Boolean = True
    Private chkSkipFiles As Boolean = True
    ''' <summary>
    ''' The file pattern handed to GetDirFilesAFCOS when the source folder is listed.
    ''' </summary>
    Private filesSpec As String = "*.doc"
    Private sPath As String = ""
#End Region

    ''' <summary>
    ''' Sets the source folder, then runs the load and export steps in that order. LoadGrid must
    ''' come first because PrepareToExport only acts on the table it builds.
    ''' </summary>
    Public Sub ImportAFCOSOrdersToDatabaseShow(ByVal pSPath As String)

        sPath = pSPath
        _autoRunImport = True

        If _autoRunImport Then
            LoadGrid()
            PrepareToExport()
        End If

    End Sub

    ''' <summary>
    ''' Lists the source folder into an XML document and saves it to the fixed NGB_MOB.XML path
    ''' under the temporary working folder, because GetDataSource reads it back from that path. The
    ''' file is then deleted.
    ''' </summary>
    Private Sub LoadGrid()
        Dim fname As String = ""

        Try
            twLog.NewTraceLogEntry("TW- Load the Grid")

            Dim twAFCOSOrds As New twMOB

            Cursor.Current = Cursors.WaitCursor

            ' Cleared first so that a missing folder or an empty listing leaves no table from an
            ' earlier run.
            _ordToImportTable = Nothing

            If IO.Directory.Exists(sPath) Then
                fname = twGlobal.PERMSTempWorkingFolder & "\MOB\" & "NGB_MOB.XML"

                Dim xmldoc As XmlDocument = twAFCOSOrds.GetDirFilesAFCOS(sPath, filesSpec, chkSkipFiles)

                ' An XML document with no child nodes means nothing was found, so no file is
                ' written and the table stays Nothing.
                If xmldoc.HasChildNodes Then
                    xmldoc.Save(fname)

                    _ordToImportTable = GetDataSource()
                End If
            End If

            ' The intermediate file is only needed while GetDataSource reads it, so it is removed
            ' afterwards. When the folder is missing the path is still empty, and File.Exists
            ' returns False for it.
            If IO.File.Exists(fname) Then
                IO.File.Delete(fname)
            End If

            Cursor.Current = Cursors.Arrow
        Catch ex As Exception
            Cursor.Current = Cursors.Arrow
            ' Source is rewritten only when it does not already begin with '*', so an earlier tag
            ' is kept.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdFind_Click"
            twLog.NewErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Stops before any export unless the import directory exists and both it and the temporary
    ''' export folder allow a test file to be created and deleted. Each failure is logged and ends
    ''' the method.
    ''' </summary>
    Private Sub PrepareToExport()
        twLog.NewTraceLogEntry("TW- Prepare to Export")

        Dim importDirectory As String = modConfig.GetValue(modConfig.enConfigKey.XML_IMPORT_DIRECTORY, True)

        If Not System.IO.Directory.Exists(importDirectory) Then
            twLog.NewErrorLog(New Exception("Invalid destination folder '" & importDirectory & "'. You can enter the correct path through 'File->Configuration->System->PERMS XML Import Directory'."))
            Return
        End If

        Dim Exportdirectory As String = modConfig.GetValue(modConfig.enConfigKey.XML_IMPORT_DIRECTORY, True)
        ' Creating and deleting a throwaway file checks write and delete rights up front, so a
        ' permission problem is reported once instead of failing on every order.
        Dim testfilePath As String = Exportdirectory & "\WriteAccessTest.txt"
        Try
            Dim fs As IO.FileStream = IO.File.Create(testfilePath)
            fs.Close()
            IO.File.Delete(testfilePath)
        Catch ex As Exception
            twLog.NewErrorLog(ex)
            Return
        End Try

        Dim selTableExportTempFolderDirectory As String = twGlobal.MyDocumentsExportTempFolder()
        Dim testTmpfilePath As String = selTableExportTempFolderDirectory & "\WriteAccessTest.txt"
        Try
            Dim fs As IO.FileStream = IO.File.Create(testTmpfilePath)
            fs.Close()
            IO.File.Delete(testTmpfilePath)
        Catch ex As Exception
            twLog.NewErrorLog(ex)
            Return
        End Try

        ' Export runs only for a non-empty table; a Nothing table from LoadGrid ends the run here
        ' without a message.
        If Not _ordToImportTable Is Nothing AndAlso _ordToImportTable.Rows.Count > 0 Then
            ExportAllOrders()
        End If
    End Sub

    ''' <summary>
    ''' Processes each row in turn. A failure on one row is logged and counted in numOrders, and the
    ''' loop moves on to the next row instead of stopping the batch.
    ''' </summary>
    Private Sub ExportAllOrders()
        twLog.NewTraceLogEntry("TW- Export")

        Dim importDirectory As String = modConfig.GetValue(modConfig.enConfigKey.XML_IMPORT_DIRECTORY, True)
        Dim selTableExportTempFolderDirectory As String = twGlobal.MyDocumentsExportTempFolder()
        Dim lIsFileEmpty As Boolean = False
        Dim frm As New frmExportDialog
        Dim frmx As New frmBrowser
        Dim txtBatch As frmBatchName = Nothing
        Dim AskForBachName As Boolean = True
        Dim cancelAskForBachName As Boolean = True
        Dim oAFCOSOrder As New twAFCOSOrders
        Dim strnotExportfilesFileName As String = ""
        Dim notaImportButSave As Boolean
        Dim numOrders As Integer = 0

        ' A trailing backslash is ensured because output file names are appended directly to this
        ' folder path below.
        If Not selTableExportTempFolderDirectory.EndsWith("\") Then selTableExportTempFolderDirectory = selTableExportTempFolderDirectory & "\"

        If Not _ordToImportTable Is Nothing Then
            If _ordToImportTable.Rows.Count > 0 Then
                ' A batch name with the AFCOS prefix is kept in the shared sBatchName for the
                ' whole run and reset to empty at the end.
                modGeneral.sBatchName = modGeneral.BatchName("AFCOS", "")
                _PERMSInterface.StartNewExport(modGeneral.sBatchName, selTableExportTempFolderDirectory, importDirectory, Environment.UserName, modConfig.GetValue(modConfig.enConfigKey.LICENSEE_STATE, False))
                Dim img As twImgx = New twImgx
                ' As on the import screen: PrintingComplete below restores what this saved.
                frmx.PrepareToPrint()
                Dim i As Integer = 1 'Batch ID
                Dim sSSN As String = String.Empty
                Dim sSID As String = String.Empty
                Dim sSID1 As String = String.Empty
                Dim sSID2 As String = String.Empty
                Dim shortName As String = String.Empty
                Dim sDocType As String = String.Empty
                Dim EffectiveDate As String = String.Empty
                Dim AdditionaKey As String = String.Empty
                Dim lIsFilePDF As Boolean = True
                ' Collects the source and PDF paths of rows that finished. They are deleted only
                ' after the loop, so no file is removed while rows are still being processed.
                Dim filesToDelete As New List(Of String)

                For Each row As DataRow In _ordToImportTable.Rows
                    Dim lDocumentSkip As Boolean = False
                    Dim fileName As String = row("FileName").ToString()

                    ' Rows whose file is missing are passed over without a log entry, but they
                    ' still advance i.
                    If System.IO.File.Exists(fileName) Then

                        sSSN = ""
                        ' Dashes are removed from the trimmed value before the personnel lookup.
                        sSSN = Replace(Trim(row("SSN").ToString), "-", "")
                        shortName = ""
                        shortName = row("Name").ToString
                        EffectiveDate = ""
                        EffectiveDate = row("EffectiveDate").ToString

                        Dim soldierID As Guid = oAFCOSOrder.GetPersonelIdFromSSN(sSSN)
                        Dim ORIFileName As String = row("ORIFileName").ToString
                        Dim strGrade As String = row("Rank").ToString

                        sSID = ""
                        AdditionaKey = Trim(row("AdditionalKey").ToString)
                        ' The additional key with dashes removed becomes the order identifier. It
                        ' is used in the output file name, the existence check and the log record.
                        Dim strSID2 As String = Replace(AdditionaKey, "-", "").Trim
                        ' A DBNull cell gives an empty string through ToString, so it also falls
                        ' back to the literal text 'null'.
                        sDocType = "null"
                        If Not IsNothing(row("DocType")) Then
                            If row("DocType").ToString <> "" Then
                                sDocType = row("DocType").ToString
                            End If
                        End If

                        twLog.NewTraceLogEntry("Processing AFCOS Orders, Order ID #" & AdditionaKey)
                        cancelAskForBachName = False
                        Dim ordFileName As String = String.Empty
                        Dim ordFileExt As String = String.Empty
                        Dim ordFileNamePDF As String = String.Empty
                        If strSID2 > "" Then
                            ' The format MMddyyyyhhmmssfff puts 17 digits after the key: a 12-hour
                            ' hour with no AM/PM marker, then milliseconds.
                            ordFileName = "AFCOS_" & strSID2 & "_" & Date.Now().ToString("MMddyyyyhhmmssfff")
                        Else
                            ordFileName = "AFCOS_" & Date.Now().ToString("MMddyyyyhhmmssfff")
                        End If


                        ' lIsFilePDF is set to True before the loop and is not reassigned, so the
                        ' output name here ends in .pdf.
                        ordFileExt = ordFileName & CStr(IIf(lIsFilePDF, ".pdf", ".html"))
                        ordFileNamePDF = ordFileName & ".TIF"

                        Try
                            ' The effective date must match yyyyMMdd exactly and have a year of
                            ' 1900 or later. A parse failure and a year below 1900 both reach the
                            ' Catch, which logs the row, counts it and moves to the next row.
                            If DateTime.ParseExact(EffectiveDate, "yyyyMMdd", System.Globalization.DateTimeFormatInfo.InvariantInfo).Year < 1900 Then
                                Throw New Exception
                            End If
                        Catch
                            twLog.NewTraceLogEntry("The order " + strSID2.Trim() + " (" + sDocType + ") for the soldier " + shortName.Trim() + " has an invalid effective date of " + EffectiveDate.Trim() + ".")
                            notaImportButSave = True
                            numOrders = numOrders + 1
                            Continue For
                        End Try


                        Dim li64SoldierOrderID As Int64 = -1
                        ' This second parse succeeds, because the check above already accepted the
                        ' same text and format.
                        Dim dEffectiveDate As Date = DateTime.ParseExact(EffectiveDate, "yyyyMMdd", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                        ' li64SoldierOrderID starts at -1 and is passed to FileExist. On a match
                        ' with chkSkipOrders on, the row is skipped. Otherwise lDocumentSkip sends
                        ' the save below to ExportLog_UPDATE with that ID instead of a new insert.
                        If oAFCOSOrder.FileExist(soldierID, ORIFileName, strSID2, li64SoldierOrderID) Then
                            If chkSkipOrders Then
                                twLog.NewTraceLogEntry("Order ID #" & AdditionaKey & " it's going to be skipped because already exist in the database.")
                                Continue For
                            Else
                                lDocumentSkip = True
                            End If
                        End If


                        twLog.NewTraceLogEntry("Converted file ," & selTableExportTempFolderDirectory & ordFileExt)

                        Try
                            If lIsFilePDF = True Then

                                Dim objhtmlLoadOptions As New Aspose.Pdf.HtmlLoadOptions()
                                ' The HTML file is read fully into memory and loaded with
                                ' HtmlLoadOptions, so Aspose renders it as PDF pages.
                                Dim objPDFDocument As New Aspose.Pdf.Document(New IO.MemoryStream(IO.File.ReadAllBytes(fileName)), objhtmlLoadOptions)
                                Dim lPageNumber As Integer = 1
                                Dim lPageDeleteList As New List(Of Integer)
                                For Each pageItem As Aspose.Pdf.Page In objPDFDocument.Pages
                                    ' A page without images is dropped when it has no contents and
                                    ' annotations, or when it has no extractable text, so image-only
                                    ' pages are kept.
                                    If pageItem.Resources.Images.Count = 0 And (pageItem.Contents.Count = 0 And pageItem.Annotations.Count = 0 Or PdfPageHasNoText(pageItem)) Then
                                        ' Page numbers are counted from 1 and collected during the
                                        ' loop, then all are deleted in one call after it, so the
                                        ' collection being enumerated is not changed.
                                        lPageDeleteList.Add(lPageNumber)
                                    End If
                                    lPageNumber += 1
                                Next
                                If lPageDeleteList.Count > 0 Then
                                    objPDFDocument.Pages.Delete(lPageDeleteList.ToArray())
                                End If
                                objPDFDocument.Save(selTableExportTempFolderDirectory & ordFileExt)
                                ' The insert or update stores the bytes of the PDF just saved, so
                                ' it must follow Save; Date.Now records when the export happened.
                                If lDocumentSkip = False Then
                                    oAFCOSOrder.ExportLog_Insert(strSID2, strGrade, sDocType, dEffectiveDate, Environment.UserName, Date.Now(), shortName, soldierID, ORIFileName, IO.File.ReadAllBytes(selTableExportTempFolderDirectory & ordFileExt))
                                Else
                                    oAFCOSOrder.ExportLog_UPDATE(li64SoldierOrderID, strSID2, strGrade, sDocType, dEffectiveDate, Environment.UserName, Date.Now(), shortName, soldierID, ORIFileName, IO.File.ReadAllBytes(selTableExportTempFolderDirectory & ordFileExt))
                                End If
                            End If
                        Catch ex As Exception
                            ' A conversion or database failure counts the row and skips the steps
                            ' that queue its files for deletion, so its source file stays in
                            ' place.
                            twLog.NewErrorLog(ex)
                            notaImportButSave = True
                            numOrders = numOrders + 1
                            Continue For
                        End Try

                        twLog.NewTraceLogEntry("File conversion complete." & selTableExportTempFolderDirectory & ordFileExt)

                        Try

                            Dim OrderContentBytes As Byte()
                            Dim DOMContentFile As String = ""
                            ' Plain text is rebuilt from the InnerText of the top-level HTML
                            ' nodes. ASCII encoding turns any non-ASCII character into '?'.
                            Using sr As IO.StreamReader = New IO.StreamReader(fileName)
                                DOMContentFile = sr.ReadToEnd()
                                Dim docDom = New HtmlAgilityPack.HtmlDocument
                                docDom.LoadHtml(DOMContentFile)

                                DOMContentFile = ""
                                For Each node As HtmlAgilityPack.HtmlNode In docDom.DocumentNode.ChildNodes
                                    DOMContentFile &= node.InnerText
                                    ' InnerText keeps entities, so "&nbsp;" is turned back into a
                                    ' space.
                                    DOMContentFile = DOMContentFile.Replace("&nbsp;", " ")
                                Next

                                OrderContentBytes = System.Text.Encoding.ASCII.GetBytes(DOMContentFile)
                            End Using

                            ' Both the source HTML and the temporary PDF are queued only once
                            ' conversion and logging have succeeded.
                            filesToDelete.Add(fileName)
                            filesToDelete.Add(selTableExportTempFolderDirectory & ordFileExt)

                        Catch ex As Exception
                            twLog.NewTraceLogEntry("The order " + strSID2.Trim() + " (" + sDocType + ") for the soldier " + shortName.Trim() + ". Error deleting file, " + ordFileExt + "!")
                            notaImportButSave = True
                            numOrders = numOrders + 1
                        End Try

                        ' gTerminateApp is checked once per processed row, so a shutdown stops the
                        ' loop after the current order is done.
                        If gTerminateApp Then
                            Exit For
                        End If
                    End If

                    i += 1
                Next

                frmx.PrintingComplete()
                frmx.Close()

                For Each strfileToDelete As String In filesToDelete
                    IO.File.Delete(strfileToDelete)
                Next

                If strnotExportfilesFileName <> "" Then twLog.NewTraceLogEntry("Not Exported Files: " & strnotExportfilesFileName)

                If notaImportButSave Then
                    ' numOrders counts rows that failed date validation, conversion or text
                    ' extraction; skipped duplicates and missing files are not included.
                    twLog.NewTraceLogEntry(numOrders.ToString + " orders were not imported due to errors. View the error log for details.")
                End If
            Else
                twLog.NewTraceLogEntry("Please select at least one record to export!")
            End If
            modGeneral.sBatchName = ""
        End If
    End Sub

    ''' <summary>
    ''' Runs a TextAbsorber over a single page and returns True when the extracted text is empty or
    ''' only whitespace. The caller joins its conditions with VB's non-short-circuit And and Or, so
    ''' this runs for every page, including pages that have images.
    ''' </summary>
    Private Function PdfPageHasNoText(ByVal page As Aspose.Pdf.Page) As Boolean

        Dim absorber As New Aspose.Pdf.Text.TextAbsorber()
        page.Accept(absorber)

        Dim extractedText As String = absorber.Text

        If extractedText.Trim().Length = 0 Then

            ' Does Not contain Text.

            Return True

        End If

        Return False

    End Function


    ''' <summary>
    ''' Reads the intermediate XML into the File table. For each row with Name, AdditionalKey and
    ''' DocType all present, it looks up the latest Export_Date in export_log and writes that value,
    ''' split, into the ExportDate and ExportTime columns. Rows without a match keep those columns
    ''' unset.
    ''' </summary>
    Private Function GetDataSource() As DataTable
        twLog.NewTraceLogEntry("TW- Get Data")

        Dim dt As DataTable = GetFileAFCOSORD(twGlobal.PERMSTempWorkingFolder & "\MOB\" & "NGB_MOB.XML", Application.StartupPath & "\AFCOS.XSD")

        Dim sSQL As StringBuilder = New StringBuilder
        Dim sCMD As String
        Dim ds As DataTable

        Dim i As Integer
        Dim j As Integer

        Dim lsEmployeeName As String = String.Empty
        Dim lsADK As String = String.Empty
        Dim lsDocType As String = String.Empty
        If dt.Rows.Count > 0 Then

            For i = 0 To dt.Rows.Count - 1
                lsEmployeeName = String.Empty
                lsADK = String.Empty
                lsDocType = String.Empty

                ' If any of the three key columns is DBNull, that row gets no export information.
                If Not IsDBNull(dt.Rows(i)("Name")) And Not IsDBNull(dt.Rows(i)("AdditionalKey")) And Not IsDBNull(dt.Rows(i)("DocType")) Then
                    ' Dashes are stripped from the name and the key before matching, while DocType
                    ' is used as is.
                    lsEmployeeName = dt.Rows(i)("Name").ToString().Replace("-", "").Trim
                    lsADK = dt.Rows(i)("AdditionalKey").ToString().Replace("-", "").Trim
                    lsDocType = dt.Rows(i)("DocType").ToString()

                    sSQL = New StringBuilder
                    sSQL.Append("SELECT Max(Export_Date) As ExportDate FROM export_log Where Soldier_Name ='")
                    ' Single quotes are doubled so each value stays inside its SQL string literal;
                    ' for example, a'b becomes a''b.
                    sSQL.Append(lsEmployeeName.Replace("'", "''"))
                    sSQL.Append("'")
                    sSQL.Append(" And AdditionalKey='")
                    sSQL.Append(lsADK.Replace("'", "''"))
                    sSQL.Append("'")
                    sSQL.Append(" And Doc_Type = '")
                    sSQL.Append(lsDocType.Replace("'", "''"))
                    sSQL.Append("'")


                    sCMD = sSQL.ToString

                    ds = modData.DataSQL(modConfig.sCN(), sCMD, CommandType.Text).Tables(0)

                    ' MAX without GROUP BY always returns exactly one row, with DBNull when
                    ' nothing matches, so the loop runs once and the DBNull check leaves the
                    ' columns unset.
                    If ds.Rows.Count > 0 Then
                        For j = 0 To ds.Rows.Count - 1
                            If Not IsDBNull(ds.Rows(j)("ExportDate")) Then
                                ' Both columns come from the same parsed value: one holds
                                ' yyyy/MM/dd date text and the other holds 24-hour HH:mm:ss time
                                ' text.
                                dt.Rows(i)("ExportDate") = Format(Date.Parse(ds.Rows(j)("ExportDate").ToString), "yyyy/MM/dd")
                                dt.Rows(i)("ExportTime") = Format(Date.Parse(ds.Rows(j)("ExportDate").ToString), "HH:mm:ss")
                            End If
                        Next
                    End If
                End If

            Next

        End If

        GetDataSource = dt

    End Function

    ''' <summary>
    ''' Loads the XML file into a DataSet and returns its File table with two string columns added.
    ''' If either file is missing, the DataSet stays empty and Tables("File") yields Nothing, so
    ''' adding the columns fails. The Catch then logs the error and returns Nothing.
    ''' </summary>
    Private Function GetFileAFCOSORD(ByVal xmlFileName As String, ByVal xslFileName As String) As DataTable
        Try
            twLog.NewTraceLogEntry("TW- Get File")

            Dim oDS As New DataSet
            If IO.File.Exists(xmlFileName) And IO.File.Exists(xslFileName) Then
                Dim srReadXSD As New IO.StreamReader(xslFileName)
                srReadXSD.Close()
                srReadXSD = New IO.StreamReader(xmlFileName)
                With srReadXSD
                    Try
                        ' ReadXml infers tables from element names, so the File table exists only
                        ' when the XML contains File elements.
                        oDS.ReadXml(srReadXSD)
                    Finally
                        .Close()
                    End Try
                End With
            End If


            ' Added as string columns so GetDataSource can store its already formatted date and
            ' time text in them.
            Dim colExportDate As New DataColumn("ExportDate", System.Type.GetType("System.String"))
            Dim colExportTime As New DataColumn("ExportTime", System.Type.GetType("System.String"))
            oDS.Tables("File").Columns.Add(colExportDate)
            oDS.Tables("File").Columns.Add(colExportTime)

            GetFileAFCOSORD = oDS.Tables("File")

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetFile"
            twLog.NewErrorLog(ex)
            GetFileAFCOSORD = Nothing
        End Try
    End Function
End Class
