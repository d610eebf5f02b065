' Reconciles exported document batches with the rows selected in an UltraGrid and records each
' export. GenerateSQLBatch keeps the selected rows whose SSN appears in a batch XML file, checking
' through AddXMLDocument and CheckSSNXML, and saves them as a companion "-SQL" batch file.
' ExecuteSQLExportedBatch later reads that file, writes export-log records through twExportLog,
' stamps export date and time on the matching grid rows, and deletes the file. In AFCOS mode the
' records are built from the grid rows instead, optionally with a TIFF path that
' AFCOS_TiffImagePath picks by document position.
Imports Infragistics.Win.UltraWinGrid
Imports System.Xml

Public Class twGlobalExportLog
    ''' <summary>
    ''' Returns XmlNodeList unchanged when its first node is named sNodeName. Otherwise it recurses
    ''' with the first node's children and the name of their first child, so the inner call matches
    ''' at once. The result is then the first node's child list, one level down. An empty list, or a
    ''' first node with no children, throws.
    ''' </summary>
    Public Shared Function GetXmlNode(ByVal XmlNodeList As System.Xml.XmlNodeList, _
                                                 ByVal sNodeName As String) As System.Xml.XmlNodeList
        If XmlNodeList(0).Name <> sNodeName Then
            Return GetXmlNode(XmlNodeList(0).ChildNodes, XmlNodeList(0).ChildNodes.Item(0).Name)
        Else
            Return XmlNodeList
        End If
    End Function
    ''' <summary>
    ''' Reports whether any document in "&lt;sBatchName&gt;.xml" has a "Soldier SSN" field equal to
    ''' sSSN, with hyphens and outer spaces removed from both sides, so "123-45-6789" matches
    ''' "123456789". A missing file gives False.
    ''' </summary>
    Private Shared Function CheckSSNXML(sBatchName As String, sSSN As String) As Boolean
        Dim sFileName As String = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True) & "\" & sBatchName & ".xml"
        Dim xDoc As New System.Xml.XmlDocument
        Dim xDocElement As XmlNode
        Dim xDocs As XmlNodeList
        Dim xFields As XmlNodeList
        Dim i, j As Integer
        Dim bMatchFound As Boolean = False
        If System.IO.File.Exists(sFileName) Then
            ' With no resolver, Load does not fetch external resources the file refers to, such as
            ' a DTD.
            xDoc.XmlResolver = Nothing
            xDoc.Load(sFileName)
            ' Documents are the children of the root's first child's first child; the second child
            ' of each document holds its fields, so a document with fewer than two children
            ' throws.
            xDocElement = xDoc.DocumentElement.FirstChild
            xDocs = xDocElement.ChildNodes(0).ChildNodes
            For j = 0 To xDocs.Count - 1
                xFields = xDocs.Item(j).ChildNodes(1).ChildNodes
                For i = 0 To xFields.Count - 1
                    If (xFields(i).Attributes("Name").Value = "Soldier SSN") Then
                        If xFields(i).Attributes("Value").Value.Replace("-", "").Trim = sSSN.Replace("-", "").Trim Then
                            bMatchFound = True
                            Exit For
                        End If
                    End If
                Next
                If bMatchFound Then Exit For
            Next
        End If
        Return bMatchFound
    End Function
    ''' <summary>
    ''' Turns each document in the companion "-SQL" file into an export-log record and stamps the
    ''' selected grid rows that belong to it. sAdditonalKey names the grid column compared with the
    ''' document's "Additional Key" field.
    ''' </summary>
    Public Shared Sub ExecuteSQLExportedBatch(ByVal sBatchName As String, ByRef grd As UltraGrid, Optional IsAFCOS As Boolean = False, Optional sAdditonalKey As String = "")
        Dim xrow As UltraGridRow
        Dim oTWExportLog As New twExportLog()
        ' The name must match what GenerateSQLBatch saved. Outside MILPO mode that name is the
        ' first batch's name plus "-SQL.xml". In MILPO mode it is "MILPO-SQL.xml".
        Dim sFileName As String = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True) & "\" & sBatchName & "-SQL.xml"
        Dim xDoc As New System.Xml.XmlDocument
        Dim xDocElement As XmlNode
        Dim xDocs As XmlNode
        Dim xDocsNode As XmlNodeList
        Dim xDocs2 As XmlNodeList
        Dim xPages As XmlNodeList
        Dim xFields As XmlNodeList
        Dim i As Integer
        Dim j As Integer
        Dim t As Integer
        Dim ssName As String = String.Empty
        Dim sDocType As String = String.Empty
        Dim ssSSN As String = String.Empty
        Dim dEffective As Date
        Dim ssUserName As String = String.Empty

        Dim dExportDate As Date = Nothing
        Dim sKey As String = String.Empty
        Dim sAFCOS_AdditionalKey As String = String.Empty
        Dim uIndexData As Guid = Guid.Empty
        Dim sPath As String = String.Empty
        Dim sfullpath As String = String.Empty
        ' Position of the next AFCOS document whose TIFF path is looked up. It is never reset
        ' between documents, so the nth matching row overall is paired with the nth document of
        ' "<batch>.xml".
        Dim iImageSeq As Integer = 0
        Dim sXMLImportDir As String = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)

        Try
            If System.IO.File.Exists(sFileName) Then
                xDoc.XmlResolver = Nothing
                xDoc.Load(sFileName)
                xDocElement = xDoc.DocumentElement.FirstChild
                xDocs = xDocElement.ChildNodes(0) ' Documents
                xDocsNode = xDocs.ChildNodes 'List of documents

                For j = 0 To xDocsNode.Count - 1 ' single document
                    xPages = xDocsNode(j).ChildNodes
                    ' Through GetXmlNode this is the child list of the document's first child, and
                    ' each entry is read as a field list.
                    xDocs2 = GetXmlNode(xPages, "IndexFields")
                    For t = 0 To xDocs2.Count - 1
                        xFields = xDocs2(t).ChildNodes ' All fields for single document
                        For i = 0 To xFields.Count - 1 ' single field for single document
                            ' Unknown names are ignored, and a repeated name overwrites the
                            ' earlier value. Date text that CType cannot convert, or a PersonnelID
                            ' that is not a GUID, throws and ends the whole batch through the
                            ' outer Catch.
                            Select Case xFields(i).Attributes("Name").Value
                                Case "Doc_Type"
                                    sDocType = xFields(i).Attributes("Value").Value
                                Case "Soldier Name"
                                    ssName = xFields(i).Attributes("Value").Value.Replace("-", "")
                                Case "Soldier SSN"
                                    ssSSN = xFields(i).Attributes("Value").Value
                                Case "dExportDate"
                                    dExportDate = CType(xFields(i).Attributes("Value").Value, DateTime)
                                Case "User Name"
                                    ssUserName = xFields(i).Attributes("Value").Value
                                Case "dEffective"
                                    dEffective = CType(xFields(i).Attributes("Value").Value, DateTime)
                                Case "Additional Key"
                                    sKey = xFields(i).Attributes("Value").Value.Replace("-", "")
                                Case "PersonnelID"
                                    uIndexData = New Guid(xFields(i).Attributes("Value").Value)
                            End Select
                        Next

                        ' Insert document for MILPO and extract image record
                        If IsAFCOS = False Then
                            ' Outside AFCOS mode one record is written per field list before the
                            ' grid is scanned, even when no selected row matches.
                            oTWExportLog.ExportLog_Insert(sDocType, dEffective, ssUserName, dExportDate, ssName, Nothing, uIndexData, sKey, "", "", "", "")
                        End If

                        'Insert Image Record
                        For Each xrow In grd.Selected.Rows
                            Try
                                ' A row matches when its SSN without hyphens and spaces equals the
                                ' document's SSN as stored, and its sAdditonalKey cell, cleaned
                                ' the same way, equals the document's key. Several rows can match
                                ' one document.
                                If xrow.Cells("SSN").Value.ToString.Replace("-", "").Trim = ssSSN And xrow.Cells(sAdditonalKey).Text.Replace("-", "").Trim = sKey Then
                                    If IsAFCOS Then
                                        ' EffectiveDate text is read as year, month and day in
                                        ' characters 0-3, 4-5 and 6-7 and rejoined with hyphens;
                                        ' shorter text throws into the row's Catch.
                                        Dim AFCOS_EffectiveDate As String = xrow.Cells("EffectiveDate").Text.Substring(0, 4) & "-" & xrow.Cells("EffectiveDate").Text.Substring(4, 2) & "-" & xrow.Cells("EffectiveDate").Text.Substring(6, 2)

                                        'Retrieve TIFF full path
                                        If GetValue(enConfigKey.TIFFDB, False) = "True" Then
                                            sPath = AFCOS_TiffImagePath(sBatchName, iImageSeq)
                                            ' An empty path means the document at that position
                                            ' has no pages or does not exist, so no record is
                                            ' written for this row, but the sequence still
                                            ' advances.
                                            If sPath <> String.Empty Then
                                                sfullpath = sXMLImportDir & "\" & sPath
                                                oTWExportLog.ExportLog_Insert(xrow.Cells("DocType").Text, CType(AFCOS_EffectiveDate, Date), System.Environment.UserName, Now, CStr(xrow.Cells("Name").Value), Nothing, Nothing, Trim(xrow.Cells("AdditionalKey").Text.Replace("-", "")), sfullpath, "", "", "")
                                            End If

                                            iImageSeq = iImageSeq + 1
                                        Else
                                            oTWExportLog.ExportLog_Insert(xrow.Cells("DocType").Text, CType(AFCOS_EffectiveDate, Date), System.Environment.UserName, Now, CStr(xrow.Cells("Name").Value), Nothing, Nothing, Trim(xrow.Cells("AdditionalKey").Text.Replace("-", "")), "", "", "", "")
                                        End If

                                    End If
                                    xrow.Cells("ExportDate").Value = Format(Date.Parse(dExportDate), "yyyy/MM/dd")
                                    xrow.Cells("ExportTime").Value = Format(Date.Parse(dExportDate), "HH:mm:ss")
                                End If

                            Catch ex As Exception
                                ' Fallback after any failure in the matching or AFCOS steps: the
                                ' row is stamped when its SSN alone matches. A failure here leaves
                                ' the inner Catch and ends the batch.
                                If xrow.Cells("SSN").Value.ToString.Replace("-", "").Trim = ssSSN Then
                                    xrow.Cells("ExportDate").Value = Format(Date.Parse(dExportDate), "yyyy/MM/dd")
                                    xrow.Cells("ExportTime").Value = Format(Date.Parse(dExportDate), "HH:mm:ss")
                                End If
                            End Try
                        Next

                        'reset
                        ssName = String.Empty
                        ' Clears the collected values before the next field list, so a document
                        ' that lacks one of these fields does not take it from the previous
                        ' document.
                        sDocType = String.Empty
                        ssSSN = String.Empty
                        dExportDate = Nothing
                        ssUserName = String.Empty
                        dEffective = Nothing
                        sKey = String.Empty
                    Next
                Next
            End If
        Catch ex As Exception
            ' Tags Source only when no inner method has tagged it, so the first tagged name
            ' reaches HandleEx.
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*ExecuteSQLExportedBatch"
            End If
            HandleEx(ex, Erl())
        Finally
            ' Runs even after a failure, so each companion file is processed at most once.
            ' File.Delete does not throw when the file is absent.
            System.IO.File.Delete(sFileName)
        End Try
    End Sub
    'Get the first page tiff path of the AFCOS document at position iCount
    Private Shared Function AFCOS_TiffImagePath(ByVal sBatch As String, ByVal iCount As Integer) As String
        Dim xDoc As New System.Xml.XmlDocument
        Dim xDocElement As XmlNode
        Dim xDocs As XmlNode
        Dim xPages As XmlNodeList
        Dim xDocList As XmlNodeList
        Dim xPagesNode As XmlNodeList

        Dim i As Integer
        Dim pathstring As String = ""
        Dim lcount As Integer = 0
        Dim bDone As Boolean = False

        ' Documents are counted in file order, and lcount advances for each one before position
        ' iCount. If the document at iCount has no pages, lcount moves past iCount and the result
        ' stays empty, as it also does for a missing file.
        If System.IO.File.Exists(GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True) & "\" & sBatch & ".xml") Then
            xDoc.XmlResolver = Nothing
            xDoc.Load(GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True) & "\" & sBatch & ".xml")
            xDocElement = xDoc.DocumentElement.FirstChild
            xDocs = xDocElement.ChildNodes(0) 'Documents
            xDocList = xDocs.ChildNodes
            For i = 0 To xDocList.Count - 1
                If bDone = False Then
                    xPages = xDocList(i).ChildNodes
                    xPagesNode = twGlobalExportLog.GetXmlNode(xPages, "Pages")
                    xPages = xPagesNode(0).ChildNodes
                    If xPages.Count > 0 And lcount = iCount Then
                        ' Cuts the path out of the first page element's markup by removing the
                        ' element start with the attribute name, the closing "/>" and the quotes.
                        ' This relies on ImportFileName being the element's only attribute.
                        pathstring = xPages(0).OuterXml.Replace("<Page ImportFileName=", "")
                        pathstring = pathstring.Replace("/>", "")
                        pathstring = pathstring.Replace("""", "")
                        bDone = True
                        Exit For
                    Else
                        lcount = lcount + 1
                    End If
                Else
                    Exit For
                End If
            Next
        End If

        AFCOS_TiffImagePath = pathstring
    End Function

    ''' <summary>
    ''' Adds one document to the SQL batch only when CheckSSNXML finds sSSN in
    ''' "&lt;sBatchName&gt;.xml". The document gets the SSN without hyphens, the current time and
    ''' the Windows user name. Returns whether the document was added.
    ''' </summary>
    Private Shared Function AddXMLDocument(ByVal sBatchName As String, _
                                                    ByVal sDocType As String, _
                                                    ByVal sSSN As String, _
                                                    ByVal sKeyCell As String, _
                                                    ByRef oPERMSXMLSQLBatch As PERMSXMLBatch, _
                                                    ByVal dEffective As Date, _
                                                    ByVal sNameCell As String) As Boolean

        Dim bAdded As Boolean = False
        If CheckSSNXML(sBatchName, sSSN) Then
            oPERMSXMLSQLBatch.AddDocument(sDocType, _
                                          sSSN.Replace("-", "").Trim, _
                                          Now, _
                                          sNameCell, _
                                          System.Environment.UserName, _
                                          dEffective, _
                                          sKeyCell)
            bAdded = True
        End If

        Return bAdded
    End Function

    ''' <summary>
    ''' sBatchName holds the names of the export's batch files (one per unit when batches are
    ''' split). In MILPO mode each is checked, so {"A", "B"} checks "A.xml" and then "B.xml";
    ''' otherwise only the first.
    ''' </summary>
    Public Shared Sub GenerateSQLBatch(ByVal sBatchName As String(), _
                                        ByVal sDocType As String, _
                                        ByVal sNameCell As String, _
                                        ByRef grd As UltraGrid, _
                                        ByVal sKeyCell As String, _
                                        Optional bMILPO As Boolean = False, _
                                        Optional sDocTypeList As List(Of String) = Nothing)

        Dim xrow As UltraGridRow
        Dim dEffective As Date = Nothing
        Dim ssSSN As String = String.Empty
        Dim sKey As String = String.Empty
        Dim bOneAdded As Boolean = False
        Dim bAdded As Boolean = False
        Dim iCount As Integer = 0
        Dim iauditInc As Integer = 0

        ' A single batch object collects documents from every row and every batch file. It is
        ' named after the first batch name, so the array needs at least one entry.
        Dim xPERMSSQLBatch As New PERMSXMLBatch(sBatchName(0) & "-SQL", _
                                                System.Environment.UserName, _
                                                GetValue(enConfigKey.LICENSEE_STATE, False))

        ' In MILPO mode every batch file is checked against every selected row. sDocTypeList is
        ' indexed by row position, restarting at zero for each file, so it needs one entry per
        ' selected row; rows without an entry fail one by one through HandleEx. An SSN found in
        ' several files is added once per file.
        If bMILPO Then
            If sBatchName.Length > 0 Then

                For Each chr As String In sBatchName
                    iauditInc = 0
                    For Each xrow In grd.Selected.Rows
                        Try
                            dEffective = IIf(IsDBNull(xrow.Cells("effectiveDate").Value), Nothing, xrow.Cells("effectiveDate").Value)
                            If Not IsDBNull(xrow.Cells("SSN").Value) Then ssSSN = CStr(xrow.Cells("SSN").Value.Replace("-", "").Trim)
                            If sKeyCell <> String.Empty Then sKey = CStr(xrow.Cells(sKeyCell).Value)

                            bAdded = AddXMLDocument(chr, _
                                                    sDocTypeList(iauditInc), _
                                                    ssSSN, _
                                                    sKey, _
                                                    xPERMSSQLBatch, _
                                                    dEffective, _
                                                    CStr(xrow.Cells(sNameCell).Value))
                            ' bOneAdded latches to True at the first successful add, so the file
                            ' is saved if any row matched in any file.
                            If bOneAdded = False Then
                                bOneAdded = bAdded
                            End If
                        Catch ex As Exception
                            HandleEx(ex, Erl)
                        End Try
                        iauditInc = iauditInc + 1
                    Next
                Next
            End If
        Else
            For Each xrow In grd.Selected.Rows
                Try
                    Dim seffectivedate As String
                    Try
                        ' First converts the EffectiveDate text as it stands. If that throws, the
                        ' text is read as eight characters of year, month and day and rejoined
                        ' with hyphens. If both fail, the row is skipped through HandleEx.
                        seffectivedate = xrow.Cells("EffectiveDate").Text
                        dEffective = CType(seffectivedate, Date)
                    Catch ex As Exception
                        seffectivedate = xrow.Cells("EffectiveDate").Text.Substring(0, 4) & "-" & xrow.Cells("EffectiveDate").Text.Substring(4, 2) & "-" & xrow.Cells("EffectiveDate").Text.Substring(6, 2)
                        dEffective = CType(seffectivedate, Date)
                    End Try

                    ' With sKeyCell empty, sKey stays the empty string for every row.
                    If sKeyCell <> String.Empty Then sKey = CStr(xrow.Cells(sKeyCell).Value)

                    bAdded = AddXMLDocument(sBatchName(0), _
                                            sDocType, _
                                            xrow.Cells("SSN").Value.Replace("-", "").Trim, _
                                            sKey, _
                                            xPERMSSQLBatch, _
                                            dEffective, _
                                            CStr(xrow.Cells(sNameCell).Value))
                    If bOneAdded = False Then
                        bOneAdded = bAdded
                    End If
                Catch ex As Exception
                    HandleEx(ex, Erl)
                End Try
            Next
        End If

        ' Nothing is saved when no row matched, so ExecuteSQLExportedBatch then finds no file to
        ' read.
        If bOneAdded Then
            If bMILPO Then
                ' The file name is fixed in MILPO mode, whatever the batches are named.
                xPERMSSQLBatch.Save(GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True) & "\MILPO-SQL.xml")
            Else
                xPERMSSQLBatch.Save(GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True) & "\" & sBatchName(0) & "-SQL.xml")
            End If
        End If

    End Sub
End Class
