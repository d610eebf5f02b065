''' <summary>
''' Builds import XML for a single scanned personnel document and writes it to the export temp
''' folder. CreateSingleDocumentBatch starts a new twAscentCapture document, adds a named batch, and
''' attaches the Document node returned by CreateDocument under a Documents node before saving.
''' CreateDocument fills four index fields from its arguments and configuration, and adds one page
''' pointing at a TIF image. Each method stamps an exception's Source before rethrowing it.
''' </summary>
Public Class twRPAMXMLExport

    Public Function CreateSingleDocumentBatch(ByVal RPAMID As String, ByVal name As String, ByVal ssn As String, ByVal odate As String, ByVal filename As String)
        Try
            Dim oAC As twAscentCapture
            oAC = New twAscentCapture
            Dim Batches As Xml.XmlNode
            Dim Batch As Xml.XmlNode

            oAC.CreateDocument()
            Dim sBatchName As String
            ' The hh format is a 12-hour clock, so tt adds AM/PM to keep morning and evening names
            ' apart. The fractional seconds keep batches created within the same second distinct.
            sBatchName = "PI RPAM - " & Now.ToString("MMddyyhhmmssfftt")
            'output the document
            Batches = oAC.AddBatch("Personnel Documents", 5, sBatchName)
            Batch = oAC.CreateNode("Documents")

            ' The document node from CreateDocument goes under Documents, and then Documents goes
            ' under the batch.
            oAC.AddNode(Batch, CreateDocument(RPAMID, name, ssn, odate, filename))
            oAC.AddNode(Batches, Batch)
            Dim sTempPath As String
            sTempPath = twGlobal.MyDocumentsExportTempFolder
            ' Adds a trailing backslash so the filename becomes a child of the folder and is not
            ' glued onto the folder name.
            If Not sTempPath.EndsWith("\") Then sTempPath = sTempPath & "\"
            oAC.SaveDocument(sTempPath & filename)

        Catch ex As System.Exception
            ' Only the first handler that catches an exception sets Source with a leading "*".
            ' Outer handlers see the marker and rethrow unchanged, so Source keeps the innermost
            ' location.
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".CreateDocument"
            End If
            Throw ex
        End Try

    End Function
    Public Function CreateDocument(ByVal RPAMID As String, ByVal name As String, ByVal ssn As String, ByVal odate As String, ByVal filename As String) As Xml.XmlNode
        Try
            Dim oAC As twAscentCapture
            Dim oIndexFields As Xml.XmlNode
            Dim oIndexField As Xml.XmlNode
            Dim oPages As Xml.XmlNode
            Dim oPage As Xml.XmlNode
            Dim oDocument As Xml.XmlNode
            oAC = New twAscentCapture
            oDocument = oAC.CreateNode("Document")
            oAC.AddAttribute(oDocument, "FormTypeName", "Document")
            oIndexFields = oAC.CreateNode("IndexFields")

            'name
            oIndexField = oAC.CreateNode("IndexField")
            oAC.AddAttribute(oIndexField, "Name", "Document Name")
            oAC.AddAttribute(oIndexField, "Value", GetValue(enConfigKey.NGB23_DOC_TYPE, False))
            oAC.AddNode(oIndexFields, oIndexField)

            oIndexField = oAC.CreateNode("IndexField")
            oAC.AddAttribute(oIndexField, "Name", "Soldier SSN")
            oAC.AddAttribute(oIndexField, "Value", ssn)
            oAC.AddNode(oIndexFields, oIndexField)

            oIndexField = oAC.CreateNode("IndexField")
            oAC.AddAttribute(oIndexField, "Name", "Soldier Name")
            oAC.AddAttribute(oIndexField, "Value", name)
            oAC.AddNode(oIndexFields, oIndexField)


            oIndexField = oAC.CreateNode("IndexField")
            oAC.AddAttribute(oIndexField, "Name", "Effective Date")
            ' Slashes become dashes, so MM/DD/YYYY is written as MM-DD-YYYY. Other separators pass
            ' through as given.
            oAC.AddAttribute(oIndexField, "Value", odate.Replace("/", "-"))
            oAC.AddNode(oIndexFields, oIndexField)

            oAC.AddNode(oDocument, oIndexFields)

            oPages = oAC.CreateNode("Pages")

            oPage = oAC.CreateNode("Page")
            Dim importfile As String
            Dim xmlfolder = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True)
            ' Removes one trailing backslash so exactly one is inserted below. For example,
            ' "C:\Import\" and "C:\Import" both yield "C:\Import\name.TIF".
            If xmlfolder.ToString.Trim.EndsWith("\") Then
                xmlfolder = xmlfolder.ToString.Trim.Substring(0, xmlfolder.ToString.Trim.Length - 1)
            End If
            ' The page image is expected to share the export file's base name. The replacement is
            ' case-sensitive, so "a.xml" maps to "a.TIF" but "a.XML" is left unchanged.
            importfile = xmlfolder & "\" & filename.Replace(".xml", ".TIF")
            oAC.AddAttribute(oPage, "ImportFileName", importfile)
            oAC.AddNode(oPages, oPage)

            oAC.AddNode(oDocument, oPages)
            ' Returns the node detached, and the caller is responsible for attaching it under a
            ' Documents node.
            Return oDocument
        Catch ex As System.Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".CreateDocument"
            End If
            Throw ex
        End Try

    End Function

End Class
