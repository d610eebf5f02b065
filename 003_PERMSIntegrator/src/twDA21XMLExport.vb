''' <summary>
''' Writes a one-document batch XML file for a single DA21 record. CreateSingleDocumentBatch loads
''' the record by ID into moDT, builds the batch through twAscentCapture, and adds the node made by
''' CreateDocument under Documents and the batch. It then saves the file, named from the record's
''' SSN, in the temp export folder. CreateDocument reads moDT's first row for the index fields and
''' the page image name, so moDT must be loaded before it runs.
''' </summary>
Public Class twDA21XMLExport
    Private moDA21 As twDA2_1
    ''' <summary>
    ''' Holds the last loaded DA21 rows; it is shared between the two methods, which ties
    ''' CreateDocument to a prior load.
    ''' </summary>
    Private moDT As DataTable

    Public Sub New()
        MyBase.New()
        moDA21 = New twDA2_1
    End Sub

    Public Function CreateSingleDocumentBatch(ByVal DA21ID As String) As Object

        Try
            Dim moXMLDoc As twAscentCapture
            Dim moBatchNode, moDocumentsNode As Xml.XmlNode
            Dim sBatch As String
            Dim sFileName As String
            Dim sExportPath As String

            moXMLDoc = New twAscentCapture
            sExportPath = twGlobal.MyDocumentsExportTempFolder()
            If Not sExportPath.EndsWith("\") Then sExportPath &= "\"

            ' DA21ID must be numeric text, since CInt converts it; this load has to come before
            ' CreateDocument below, which reads moDT.
            moDT = moDA21.GetDA21(CInt(DA21ID))
            moXMLDoc.CreateDocument()
            ' The batch name is "PI DA21 - " plus a stamp of month, day, two-digit year, 12-hour
            ' time to hundredths and AM/PM.
            sBatch = "PI DA21 - " & Now.ToString("MMddyyhhmmssfftt")
            moBatchNode = moXMLDoc.AddBatch("Personnel Documents", 5, sBatch)
            moDocumentsNode = moXMLDoc.CreateNode("Documents", Nothing)
            moXMLDoc.AddNode(moDocumentsNode, Me.CreateDocument(DA21ID))
            moXMLDoc.AddNode(moBatchNode, moDocumentsNode)
            sFileName = "DA21_" & moDT.Rows(0)("SSN") & ".xml"
            moXMLDoc.SaveDocument(sExportPath & sFileName)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".CreateDocument"
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads moDT rather than loading DA21ID itself, so calling it directly requires moDT to
    ''' already hold that record with at least one row.
    ''' </summary>
    Public Function CreateDocument(ByVal DA21ID As String) As Xml.XmlNode
        Dim moIndexFieldsNode, moIndexFieldNode As Xml.XmlNode
        Dim moDocumentNode, moPagesNode, moPageNode As Xml.XmlNode
        Dim oDA21 As twDA2_1
        Dim oXMLDoc As twAscentCapture
        Dim sImportFileName As String

        Try
            oDA21 = New twDA2_1
            oXMLDoc = New twAscentCapture
            'create document node
            moDocumentNode = oXMLDoc.CreateNode("Document", Nothing)
            oXMLDoc.AddAttribute(moDocumentNode, "FormTypeName", "Document")

            'create index fields node
            moIndexFieldsNode = oXMLDoc.CreateNode("IndexFields", Nothing)

            'create document type index field
            moIndexFieldNode = oXMLDoc.CreateNode("IndexField", Nothing)
            oXMLDoc.AddAttribute(moIndexFieldNode, "Name", "Document Name")
            oXMLDoc.AddAttribute(moIndexFieldNode, "Value", GetValue(enConfigKey.DA21_DOC_TYPE, False))
            'add index field to index fields node
            oXMLDoc.AddNode(moIndexFieldsNode, moIndexFieldNode)

            'create soldier ssn index field
            moIndexFieldNode = oXMLDoc.CreateNode("IndexField", Nothing)
            oXMLDoc.AddAttribute(moIndexFieldNode, "Name", "Soldier SSN")
            oXMLDoc.AddAttribute(moIndexFieldNode, "Value", CStr(moDT.Rows(0)("SSN")))
            'add index field to index fields node
            oXMLDoc.AddNode(moIndexFieldsNode, moIndexFieldNode)

            'create soldier name index field
            moIndexFieldNode = oXMLDoc.CreateNode("IndexField", Nothing)
            oXMLDoc.AddAttribute(moIndexFieldNode, "Name", "Soldier Name")
            oXMLDoc.AddAttribute(moIndexFieldNode, "Value", CStr(moDT.Rows(0)("Name")))
            'add index field to index fields node
            oXMLDoc.AddNode(moIndexFieldsNode, moIndexFieldNode)

            'create effective date index field
            moIndexFieldNode = oXMLDoc.CreateNode("IndexField", Nothing)
            oXMLDoc.AddAttribute(moIndexFieldNode, "Name", "Effective Date")
            ' The effective date is the export day in yyyyMMdd form, not a value from the record.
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
            ' Removing one trailing backslash before "\" is added keeps one separator however the
            ' directory is configured.
            If sDir.ToString.Trim.EndsWith("\") Then sDir = sDir.ToString.Trim.Substring(0, sDir.ToString.Trim.Length - 1)

            ' The image name shares the XML file's stem, e.g. an SSN of 123 gives DA21_123.TIF to
            ' match DA21_123.xml.
            sImportFileName = sDir & "\" & "DA21_" & moDT.Rows(0)("SSN") & ".TIF"

            oXMLDoc.AddAttribute(moPageNode, "ImportFileName", sImportFileName)
            'add page node to pages node
            oXMLDoc.AddNode(moPagesNode, moPageNode)
            'add pages node to document node
            oXMLDoc.AddNode(moDocumentNode, moPagesNode)
            'return document node
            Return moDocumentNode

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".CreateDocument"
            Throw ex
        End Try

    End Function

End Class
