' Writes an import XML file for one scanned document. CreateSingleDocumentBatch starts a new XML
' document through twAscentCapture and adds a "Personnel Documents" batch. It fills that batch's
' Documents node with the Document element CreateDocument returns, then saves to the export temp
' folder under the given file name. CreateDocument records four index values and one page pointing
' at the TIF with the same base name in the configured import directory, so the saved XML and its
' image are tied together by file name.
Option Explicit On
Imports System.Xml
Imports PERMSIntegrator.twGlobal

Public Class twMOBXMLExport
    Public Function CreateSingleDocumentBatch(MOBID As String, name As String, ssn As String, odate As String, filename As String, sDocType As String)
        Try
            Dim objAC As New twAscentCapture
            Dim objBatch As XmlNode
            Dim objDocuments As XmlNode
            ' The folder is made to end in a backslash so the file name can be appended directly
            ' when saving.
            Dim sLOC As String = MyDocumentsExportTempFolder()
            If Not sLOC.EndsWith("\") Then
                sLOC = sLOC + "\"
            End If
            objAC.CreateDocument()
            ' The timestamp runs to hundredths of a second with an AM/PM marker on a 12-hour
            ' clock, so two batches get different names unless they are made within the same
            ' hundredth of a second.
            Dim sBatchName As String = "PI AFCOS - " & Now.ToString("MMddyyhhmmssfftt")
            objBatch = objAC.AddBatch("Personnel Documents", 5, sBatchName)
            objDocuments = objAC.CreateNode("Documents", Nothing)
            objAC.AddNode(objDocuments, CreateDocument(MOBID, name, ssn, odate, filename, sDocType))
            objAC.AddNode(objBatch, objDocuments)
            objAC.SaveDocument(sLOC & filename)

        Catch ex As Exception
            ' Only the first handler to catch an error stamps Source with a leading asterisk and
            ' its method name; outer handlers see the asterisk and leave it, so the rethrown error
            ' keeps the innermost location.
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".CreateDocument"
            End If
            Throw ex
        End Try
    End Function
    Public Function CreateDocument(MOBID As String, name As String, ssn As String, odate As String, filename As String, sDocType As String) As XmlNode
        Try
            Dim objAC As New twAscentCapture
            Dim objFields As XmlNode
            Dim objField As XmlNode
            Dim objDocument As XmlNode
            Dim objPages As XmlNode
            Dim objPage As XmlNode
            objDocument = objAC.CreateNode("Document", Nothing)
            objAC.AddAttribute(objDocument, "FormTypeName", "Document")
            ' The index fields go in a fixed order: document type, SSN, name, effective date.
            objFields = objAC.CreateNode("IndexFields", Nothing)
            objField = objAC.CreateNode("IndexField", Nothing)
            objAC.AddAttribute(objField, "Name", "Document Name")
            objAC.AddAttribute(objField, "Value", sDocType)
            objAC.AddNode(objFields, objField)
            objField = objAC.CreateNode("IndexField", Nothing)
            objAC.AddAttribute(objField, "Name", "Soldier SSN")
            objAC.AddAttribute(objField, "Value", ssn)
            objAC.AddNode(objFields, objField)
            objField = objAC.CreateNode("IndexField", Nothing)
            objAC.AddAttribute(objField, "Name", "Soldier Name")
            objAC.AddAttribute(objField, "Value", name)
            objAC.AddNode(objFields, objField)
            objField = objAC.CreateNode("IndexField", Nothing)
            objAC.AddAttribute(objField, "Name", "Effective Date")
            objAC.AddAttribute(objField, "Value", odate.Replace("/", "-"))
            objAC.AddNode(objFields, objField)

            objAC.AddNode(objDocument, objFields)

            objPages = objAC.CreateNode("Pages", Nothing)
            objPage = objAC.CreateNode("Page", Nothing)
            Dim Dir As Object = modConfig.GetValue(modConfig.enConfigKey.XML_IMPORT_DIRECTORY, True)
            Dim fname As String

            ' One trailing backslash is dropped here and one is added back below, so a configured
            ' directory given with or without it yields a single separator.
            If Dir.ToString.Trim.EndsWith("\") Then
                Dir = Dir.ToString.Trim.Substring(0, Dir.ToString.Trim.Length - 1)
            End If
            ' Every ".xml" in the name becomes ".TIF", matching case exactly, so "abc.xml" points
            ' the page at "abc.TIF" in the import directory.
            fname = Dir & "\" & filename.Replace(".xml", ".TIF")
            objAC.AddAttribute(objPage, "ImportFileName", fname)
            objAC.AddNode(objPages, objPage)
            objAC.AddNode(objDocument, objPages)
            Return objDocument
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".CreateDocument"
            End If
            Throw ex
        End Try
    End Function

End Class
