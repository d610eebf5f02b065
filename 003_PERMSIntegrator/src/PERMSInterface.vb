' Gathers exported documents into XML batches, one per unit when the SPLIT_BATCHES setting is True
' and otherwise a single "DEFAULT" batch, and keeps an export log entry in memory for each
' document. Calls go in order: StartNewExport sets the batch name, folders, user and site, then
' AddDocument runs once per document, then CompleteBatch. CompleteBatch moves the files, writes
' the log rows, deletes the working files and clears the collections. _XMLBatches, _FileNames and
' _ExportLogEntries carry state between these calls, and only Reset or the constructor empties all
' three.
Partial Public Class PERMSInterface
    ''' <summary>
    ''' When True, a document with a non-empty unit goes into a batch of its own for that unit. It
    ''' stays False when the config value does not parse as a Boolean.
    ''' </summary>
    Private _SplitBatchByOrganizations As Boolean

    Public Sub New()
        Dim bValue As Boolean = False
        If Boolean.TryParse(modConfig.GetValue(modConfig.enConfigKey.SPLIT_BATCHES, False), bValue) Then
            _SplitBatchByOrganizations = bValue
        End If

        _XMLBatches = New Dictionary(Of String, PERMSXMLBatch)
        _FileNames = New List(Of String)
    End Sub

    ''' <summary>
    ''' Does not clear _XMLBatches or _ExportLogEntries, so entries left over from a batch that
    ''' CompleteBatch never finished carry into the new export.
    ''' </summary>
    Sub StartNewExport(ByVal sBatchName As String, ByVal sWorkingFolder As String, ByVal sPERMSFolder As String, ByVal sUser As String, ByVal sSite As String)
        _FileNames = New List(Of String)
        _BatchName = sBatchName
        _WorkingFolder = sWorkingFolder
        ' The trailing backslash lets later code join a file name straight onto the folder, e.g.
        ' "D:\work" becomes "D:\work\".
        If Not _WorkingFolder.EndsWith("\") Then _WorkingFolder &= "\"
        _PERMSFolder = sPERMSFolder
        If Not _PERMSFolder.EndsWith("\") Then _PERMSFolder &= "\"
        _User = sUser
        _Site = sSite

    End Sub

    ''' <summary>
    ''' Chooses or creates the target batch, converts the effective date, adds the XML node and
    ''' queues the file name and log entry. Nothing reaches the database until CompleteBatch runs.
    ''' </summary>
    Sub AddDocument(ByVal sDocumentName As String, _
                    ByVal sSoldierName As String, _
                    ByVal sSoldierSSN As String, _
                    ByVal sEffectiveDate As String, _
                    ByVal sImageFile As String, _
                    Optional ByVal Data() As Byte = Nothing, _
                    Optional ByVal sUnit As String = "", _
                    Optional ByVal sSoldierDOMID As String = "", _
                    Optional ByVal sDocType As String = "", _
                    Optional ByVal dBeginDate As Date = Nothing, _
                    Optional ByVal sDocumentFormat As String = "", _
                    Optional ByVal sSID1 As String = "", _
                    Optional ByVal sSID2 As String = "", _
                    Optional ByVal sSID3 As String = "", _
                    Optional ByVal sSID4 As String = "", _
                    Optional ByVal sAdditionalKey As String = "")


        Dim oXMLBatch As PERMSXMLBatch
        If _SplitBatchByOrganizations Then
            ' Batches are keyed by unit, and the batch name gets the unit in brackets: batch "B1"
            ' with unit "U2" is named "B1[U2]".
            If sUnit.Length > 0 Then
                'Check if the XML batch already exists for this unit
                If Not _XMLBatches.ContainsKey(sUnit) Then
                    'if not, create a new XML batch
                    Dim oTempBatch As New PERMSXMLBatch(_BatchName & "[" & sUnit & "]", _User, _Site)
                    _XMLBatches.Add(sUnit, oTempBatch)
                End If
                oXMLBatch = _XMLBatches(sUnit)
            End If
        End If

        ' The flag is read again after the unit batch is chosen, so the check below uses the
        ' current config value even if it changed since construction.
        Dim bValue As Boolean = False
        If Boolean.TryParse(modConfig.GetValue(modConfig.enConfigKey.SPLIT_BATCHES, False), bValue) Then
            _SplitBatchByOrganizations = bValue
        End If

        ' oXMLBatch is still Nothing when the unit is empty or splitting is off. Those documents
        ' go to the "DEFAULT" batch, which carries the plain batch name.
        If oXMLBatch Is Nothing Or Not _SplitBatchByOrganizations Then
            If Not _XMLBatches.ContainsKey("DEFAULT") Then
                Dim oTempBatch As New PERMSXMLBatch(_BatchName, _User, _Site)
                _XMLBatches.Add("DEFAULT", oTempBatch)
            End If
            oXMLBatch = _XMLBatches("DEFAULT")
        End If

        Dim dDate As Date
        ' A string that is not a date leaves dDate at the Date default, and that value goes into
        ' both the XML and the log.
        If IsDate(sEffectiveDate) Then
            dDate = sEffectiveDate
        End If

        Dim oNode As System.Xml.XmlNode = oXMLBatch.AddDocument(sDocumentName, sSoldierName, sSoldierSSN, dDate, sImageFile, sUnit, sSoldierDOMID, sDocType, dBeginDate, sDocumentFormat, sSID1, sSID2, sSID3, sSID4)
        _FileNames.Add(sImageFile)
        ' The log entry stores the InnerXml of the node returned above and the name of the batch
        ' actually used.
        AddExportLogEntry(sDocumentName, sSoldierName, sSoldierSSN, dDate, sImageFile, sUnit, sAdditionalKey, oXMLBatch.BatchName, oNode.InnerXml, Data)
        twLog.LogMessage("Added XML " & oXMLBatch.DocumentsNode().InnerXml & " to batch file " & oXMLBatch.BatchName, False)
    End Sub


    ''' <summary>
    ''' Builds one ExportLogData and queues it. UpdateExportLog writes it to the database later.
    ''' </summary>
    Private Sub AddExportLogEntry(ByVal sDocumentType As String, ByVal sSoldierName As String, ByVal sSoldierSSN As String, ByVal dEffectiveDate As DateTime, ByVal sImageFile As String, ByVal sUnit As String, ByVal sAdditionalKey As String, ByVal XMLBatchFileName As String, ByVal XMLIndexData As String, ByVal Data() As Byte)
        ' Strips the SSN index element from the stored XML. For example, <IndexField Name="Soldier
        ' SSN" Value="123" /> is removed and the other fields are kept. Only values made of
        ' digits, with exactly this spacing and quoting, match.
        Dim sPattern As String = "<IndexField Name=""Soldier SSN"" Value=""[0-9]*"" />"
        Dim XMLIndex As String = ""
        Dim entry As ExportLogData = New ExportLogData
        entry.AdditionalKey = sAdditionalKey
        entry.DocumentType = sDocumentType
        entry.EffectiveDate = dEffectiveDate
        entry.ImageFile = sImageFile
        entry.SoldierName = sSoldierName
        entry.SoldierSSN = sSoldierSSN
        entry.Unit = sUnit
        ' ImageFile and TiffImageName both start as the bare file name. UpdateExportLog later
        ' rewrites only ImageFile.
        entry.TiffImageName = sImageFile
        entry.XMLBatchFileName = XMLBatchFileName
        Dim rgx As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(sPattern)
        XMLIndex = rgx.Replace(XMLIndexData, "")
        entry.XMLIndexData = XMLIndex
        ' TempFile stays Nothing when the caller passes no bytes.
        If Not Data Is Nothing Then
            entry.TempFile = Data
        End If

        _ExportLogEntries.Add(entry)
    End Sub

#Region "Import Indexes"


    Public Event Progress(ByVal sAction As String, ByVal sMessage As String, ByVal iCurrentCount As Integer, ByVal iTotalCount As Integer)

    ''' <summary>
    ''' Opens a multi-page image and saves each page as its own file, named by a new GUID with a
    ''' ".Tiff" extension, in sDestinationFolder. A load failure is shown in a message box and no
    ''' page is saved.
    ''' </summary>
    Private Sub SplitImages(ByVal files As String)

        Dim iPages As Integer
        Dim i As Integer

        Dim oImage As System.Drawing.Image = Nothing
        Dim oBitmap As System.Drawing.Bitmap = Nothing

        Dim bProcessed As Boolean = False
        Dim sDestinationFolder As String = "C:\"

        Try
            'split the pages
            oBitmap = New System.Drawing.Bitmap(files, False)
            oImage = oBitmap
            iPages = oImage.GetFrameCount(Drawing.Imaging.FrameDimension.Page)
            bProcessed = True

        Catch ex As Exception
            bProcessed = False
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        If bProcessed Then

            Try
                ' Under Option Strict Off the page count converts to Boolean, so only a count of
                ' zero skips the loop.
                If iPages Then
                    For i = 0 To iPages - 1
                        Dim sGuid As String = Guid.NewGuid().ToString()

                        ' Selecting the frame decides which page the Clone below copies.
                        oImage.SelectActiveFrame(Drawing.Imaging.FrameDimension.Page, i)
                        Using bmpSinglePage As System.Drawing.Bitmap = oImage.Clone()
                            Dim strDest As String = sDestinationFolder & sGuid & ".Tiff"
                            bmpSinglePage.Save(strDest)
                        End Using
                    Next i
                End If
            Finally
                oImage.Dispose()
                oBitmap.Dispose()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Inserts all queued log entries over one connection and raises Progress before each, with a
    ''' 1-based count: the third of five reads "[3 of 5]".
    ''' </summary>
    Private Sub UpdateExportLog()
        Dim oData As ExportLogData

        Dim oExportLogTable As New twExportLog
        Dim iCount As Integer = 1

        Try

            Using oCnn As OleDb.OleDbConnection = New OleDb.OleDbConnection(sCN)
                oCnn.Open()

                For Each oData In _ExportLogEntries
                    RaiseEvent Progress("Saving export log entries [" & iCount & " of " & _ExportLogEntries.Count & "]...", "Updating " & oData.DocumentType & " for " & oData.SoldierName & "...", iCount, _ExportLogEntries.Count)

                    ' oData is a copy of the structure held in the list. The path rewrite reaches
                    ' the insert below but does not change _ExportLogEntries. When TIFFDB is
                    ' "False" the path is blanked; otherwise it is prefixed with the working
                    ' folder.
                    If GetValue(enConfigKey.TIFFDB, False) = "False" Then
                        oData.ImageFile = ""
                    Else
                        oData.ImageFile = _WorkingFolder & oData.ImageFile
                    End If

                    'Get ExportLogID from [Document] table and add this info. to [ExportLog]
                    oExportLogTable.ExportLog_Insert(oCnn, _
                                            oData.SoldierSSN, oData.DocumentType, _
                                            oData.EffectiveDate, _User, Now, _
                                            oData.SoldierName, oData.TempFile, _
                                            oData.AdditionalKey, oData.ImageFile, _
                                            oData.TiffImageName, oData.XMLBatchFileName, _
                                            oData.XMLIndexData)
                    iCount += 1
                Next
            End Using

        Catch ex As Exception
            ' A Source starting with "*" marks an exception that an inner method already tagged,
            ' so only untagged exceptions get this method's name before being rethrown.
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*PERMSInterface.UpdateExportLog"
            End If
            Throw (ex)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Keyed by unit name, or by "DEFAULT" for the shared batch.
    ''' </summary>
    Private _XMLBatches As Dictionary(Of String, PERMSXMLBatch)
    Private _FileNames As List(Of String)

    Private _BatchName As String = ""
    Private _WorkingFolder As String = ""
    Private _PERMSFolder As String = ""
    Private _User As String
    Private _Site As String

    ''' <summary>
    ''' Filled by AddExportLogEntry, emptied by Reset.
    ''' </summary>
    Private _ExportLogEntries As List(Of ExportLogData) = New List(Of ExportLogData)

    ''' <summary>
    ''' One log row per AddDocument call. TempFile holds optional raw bytes passed in by the caller.
    ''' </summary>
    Private Structure ExportLogData
        Dim DocumentType As String
        Dim SoldierName As String
        Dim SoldierSSN As String
        Dim EffectiveDate As Date
        Dim ImageFile As String
        Dim Unit As String
        Dim AdditionalKey As String
        Dim TiffImageName As String
        Dim XMLBatchFileName As String
        Dim XMLIndexData As String
        Dim TempFile() As Byte
    End Structure

    ''' <summary>
    ''' Clears the batches, file names and log entries but keeps the batch name, folders, user and
    ''' site.
    ''' </summary>
    Private Sub Reset()
        _XMLBatches = New Dictionary(Of String, PERMSXMLBatch)
        _FileNames = New List(Of String)
        _ExportLogEntries = New List(Of ExportLogData)
    End Sub
    ''' <summary>
    ''' If the PERMS folder is missing, only a message is shown and all state stays in place, so the
    ''' export can be retried after the path is corrected. Otherwise the steps run in order: move,
    ''' write the log, delete, Reset. Reset comes last because UpdateExportLog still needs the
    ''' entries. If any step throws, the later steps are skipped and the exception propagates.
    ''' </summary>
    Sub CompleteBatch()
        If Not System.IO.Directory.Exists(_PERMSFolder) Then
            Dim msg As String = "Files generated in '" & _
                                _WorkingFolder & _
                                "' could not been moved to the destination folder '" & _
                                _PERMSFolder & _
                                "' because it's invalid. You can move the files manually or you can enter the correct path through 'File->Configuration->System->PERMS XML Import Directory' and retry the export process."
            MessageBox.Show(msg, "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MoveFilesToPERMS()
            UpdateExportLog()
            DeleteWorkingFiles()
            Reset()
        End If
    End Sub

End Class
