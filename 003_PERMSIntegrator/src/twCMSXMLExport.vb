''' <summary>
''' Writes a one-document batch XML file for a single person's PQR record.
''' CreateSinglePQRDocumentBatch sets up the batch through twAscentCapture, gets the document node
''' from CreatePQRDocument, nests it under Documents and the batch node, and saves the file in the
''' temp export folder. CreatePQRDocument picks the officer or enlisted query by PQRTypeEnum and
''' reads the first returned row into index fields. It also points the page at a TIF in the
''' configured import directory whose name shares the XML file's stem.
''' </summary>
Public Class twCMSXMLExport
    Enum PQRTypeEnum
        Officer = 0
        Enlisted = 1
    End Enum

    Function CreateSinglePQRDocumentBatch(ByVal sSSN As String, ByVal ePQRType As PQRTypeEnum) As String
        Dim moXMLDoc As twAscentCapture
        Dim moBatchNode, moDocNode As Xml.XmlNode
        Dim sExportPath As String
        Dim sBatch As String
        Dim sFileName As String

        Try
            sExportPath = twGlobal.MyDocumentsExportTempFolder()
            ' Guarantees a trailing separator so the file name can be appended directly.
            If Not sExportPath.EndsWith("\") Then sExportPath &= "\"
            moXMLDoc = New twAscentCapture
            moXMLDoc.CreateDocument()

            ' The batch name holds the type name and a stamp of month, day, two-digit year,
            ' 12-hour time down to hundredths and AM/PM. Repeated exports get different names
            ' unless they fall within the same hundredth of a second.
            sBatch = "PQR" & [Enum].GetName(GetType(PQRTypeEnum), ePQRType) & " - " & Now.ToString("MMddyyhhmmssfftt")
            moBatchNode = moXMLDoc.AddBatch("Personnel Documents", 5, sBatch)
            moDocNode = moXMLDoc.CreateNode("Documents", Nothing)

            moXMLDoc.AddNode(moDocNode, Me.CreatePQRDocument(sSSN, ePQRType))

            moXMLDoc.AddNode(moBatchNode, moDocNode)
            ' For example, Enlisted with "123" gives PQREnlisted_123.xml; only this name, not the
            ' folder, is returned.
            sFileName = "PQR" & [Enum].GetName(GetType(PQRTypeEnum), ePQRType) & "_" & sSSN & ".xml"
            moXMLDoc.SaveDocument(sExportPath & sFileName)
            Return sFileName

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".CreateSinglePQRDocumentBatch"
            Throw ex
        End Try

    End Function

    Function CreatePQRDocument(ByVal sSSN As String, ByVal ePQRType As PQRTypeEnum) As Xml.XmlNode
        Dim moDocumentNode, moIndexFieldsNode, moIndexFieldNode, moPagesNode, moPageNode As Xml.XmlNode
        Dim oDT As DataTable
        Dim oCMS As twCMS
        Dim sImportFileName As String
        Dim oXMLDoc As twAscentCapture

        Try
            oCMS = New twCMS
            oXMLDoc = New twAscentCapture
            'create document node
            moDocumentNode = oXMLDoc.CreateNode("Document", Nothing)
            oXMLDoc.AddAttribute(moDocumentNode, "FormTypeName", "Document")
            'create index fields node
            moIndexFieldsNode = oXMLDoc.CreateNode("IndexFields", Nothing)

            ' Only Officer and Enlisted are handled. The chosen table needs at least one row,
            ' since row 0 is read below; an empty result raises an error that is tagged and
            ' rethrown.
            If ePQRType = PQRTypeEnum.Officer Then
                oDT = oCMS.GetPQROfficer(sSSN)
            ElseIf ePQRType = PQRTypeEnum.Enlisted Then
                oDT = oCMS.GetPQREnlisted(sSSN)
            End If
            'document type index field
            moIndexFieldNode = oXMLDoc.CreateNode("IndexField", Nothing)
            oXMLDoc.AddAttribute(moIndexFieldNode, "Name", "Document Name")
            If ePQRType = PQRTypeEnum.Officer Then
                oXMLDoc.AddAttribute(moIndexFieldNode, "Value", GetValue(enConfigKey.PQROFFICER_DOCTYPE, False))
            ElseIf ePQRType = PQRTypeEnum.Enlisted Then
                oXMLDoc.AddAttribute(moIndexFieldNode, "Value", GetValue(enConfigKey.PQRENLISTED_DOCTYPE, False))
            End If
            'add index field to index fields node
            oXMLDoc.AddNode(moIndexFieldsNode, moIndexFieldNode)

            'create soldier ssn index field
            moIndexFieldNode = oXMLDoc.CreateNode("IndexField", Nothing)
            oXMLDoc.AddAttribute(moIndexFieldNode, "Name", "Soldier SSN")
            ' The SSN and name index values come from the first row's sidstrSSN_SM and
            ' sidstrNAME_IND columns, while the file names use the sSSN argument as passed.
            oXMLDoc.AddAttribute(moIndexFieldNode, "Value", CStr(oDT.Rows(0)("sidstrSSN_SM")))
            'add index field to index fields node
            oXMLDoc.AddNode(moIndexFieldsNode, moIndexFieldNode)

            'create soldier name index field
            moIndexFieldNode = oXMLDoc.CreateNode("IndexField", Nothing)
            oXMLDoc.AddAttribute(moIndexFieldNode, "Name", "Soldier Name")
            oXMLDoc.AddAttribute(moIndexFieldNode, "Value", CStr(oDT.Rows(0)("sidstrNAME_IND")))
            'add index field to index fields node
            oXMLDoc.AddNode(moIndexFieldsNode, moIndexFieldNode)

            'create effective date index field
            moIndexFieldNode = oXMLDoc.CreateNode("IndexField", Nothing)
            oXMLDoc.AddAttribute(moIndexFieldNode, "Name", "Effective Date")
            ' The effective date is the export day, not a value from the record, written as
            ' yyyyMMdd.
            oXMLDoc.AddAttribute(moIndexFieldNode, "Value", Format(Now(), "yyyyMMdd"))
            'add index field to index fields node
            oXMLDoc.AddNode(moIndexFieldsNode, moIndexFieldNode)

            'add index fields node to document node
            oXMLDoc.AddNode(moDocumentNode, moIndexFieldsNode)
            'create pages node
            moPagesNode = oXMLDoc.CreateNode("Pages", Nothing)
            'create page node
            moPageNode = oXMLDoc.CreateNode("Page", Nothing)
            'getimportfilename
            Dim sDir As Object = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
            ' Dropping one trailing backslash before adding "\" keeps a single separator whether
            ' or not the configured directory ends with one.
            If sDir.ToString.Trim.EndsWith("\") Then sDir = sDir.ToString.Trim.Substring(0, sDir.ToString.Trim.Length - 1)

            ' The image name mirrors the XML file's stem with a .TIF extension, e.g.
            ' PQROfficer_123.TIF, so the page refers to an image expected under that name in the
            ' import directory.
            sImportFileName = sDir & "\" & "PQR" & [Enum].GetName(GetType(PQRTypeEnum), ePQRType) & "_" & sSSN & ".TIF"

            oXMLDoc.AddAttribute(moPageNode, "ImportFileName", sImportFileName)
            'add page node to pages node
            oXMLDoc.AddNode(moPagesNode, moPageNode)
            'add pages node to document node
            oXMLDoc.AddNode(moDocumentNode, moPagesNode)
            'return document node
            Return moDocumentNode

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".CreatePQRDocument"
            Throw ex
        End Try

    End Function


End Class
