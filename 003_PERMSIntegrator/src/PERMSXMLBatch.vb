' Builds an in-memory XML batch export with a PERMSBatchExport root, one Batch element and a
' Documents container. Callers then append Document elements that carry Pages and IndexFields
' children, and Save writes the whole tree to a file. Either the parameterised constructor or
' PERMSXMLBatch_Create must run first, because every other member reads the document field they
' set. After the parameterless constructor that field is Nothing. AddDocument finds the container
' through DocumentsNode, and the private helpers create Pages and IndexFields lazily on first use,
' so each Document holds at most one of each.
Imports System.Xml

Public Class PERMSXMLBatch
    ''' <summary>
    ''' Holds the whole batch tree. Each create path replaces it rather than merging, so documents
    ''' added earlier are dropped when PERMSXMLBatch_Create runs again.
    ''' </summary>
    Private moXMLDoc As XmlDocument
    ''' <summary>
    ''' Set only by the parameterised constructor; PERMSXMLBatch_Create leaves it unchanged.
    ''' </summary>
    Private _BatchName As String

    ''' <summary>
    ''' Leaves the XML document unset, so PERMSXMLBatch_Create has to be called before any document
    ''' is added or saved.
    ''' </summary>
    Public Sub New()

    End Sub
    Public ReadOnly Property BatchName() As String
        Get
            Return _BatchName
        End Get
    End Property
    Public Sub New(ByVal sBatchName As String, Optional ByVal sUserID As String = "", Optional ByVal sSiteName As String = "")
        _BatchName = sBatchName
        moXMLDoc = New XmlDocument
        ' The batch name is spliced into the literal markup before parsing, so LoadXml reads it as
        ' part of the attribute text; the user and site values below are set through attribute
        ' objects instead.
        moXMLDoc.LoadXml("<PERMSBatchExport><Batch Name=""" & sBatchName & """><Documents/></Batch></PERMSBatchExport>")
        ' Optional attributes are added only for non-empty values, so with the default empty
        ' strings the Batch element carries just Name.
        If sUserID.Length > 0 Then
            Dim oAttr As XmlAttribute = moXMLDoc.CreateAttribute("CreationUserId")
            oAttr.Value = sUserID
            moXMLDoc.SelectSingleNode("PERMSBatchExport/Batch").Attributes.Append(oAttr)
        End If
        If sSiteName.Length > 0 Then
            Dim oAttr As XmlAttribute = moXMLDoc.CreateAttribute("CreationSiteName")
            oAttr.Value = sSiteName
            moXMLDoc.SelectSingleNode("PERMSBatchExport/Batch").Attributes.Append(oAttr)
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the document exactly as the parameterised constructor does and discards any
    ''' documents already added, but it does not update BatchName.
    ''' </summary>
    Public Sub PERMSXMLBatch_Create(ByVal sBatchName As String, Optional ByVal sUserID As String = "", Optional ByVal sSiteName As String = "")
        moXMLDoc = New XmlDocument
        moXMLDoc.LoadXml("<PERMSBatchExport><Batch Name=""" & sBatchName & """><Documents/></Batch></PERMSBatchExport>")
        If sUserID.Length > 0 Then
            Dim oAttr As XmlAttribute = moXMLDoc.CreateAttribute("CreationUserId")
            oAttr.Value = sUserID
            moXMLDoc.SelectSingleNode("PERMSBatchExport/Batch").Attributes.Append(oAttr)
        End If
        If sSiteName.Length > 0 Then
            Dim oAttr As XmlAttribute = moXMLDoc.CreateAttribute("CreationSiteName")
            oAttr.Value = sSiteName
            moXMLDoc.SelectSingleNode("PERMSBatchExport/Batch").Attributes.Append(oAttr)
        End If

    End Sub
    ''' <summary>
    ''' Appends a Document for one image file and fills its index fields in a fixed order.
    ''' AddIndexField leaves out any field whose trimmed value is empty. The #12:00:00 AM# literal
    ''' is the default Date value (midnight, year 1), which the optional begin date uses as its
    ''' not-set marker.
    ''' </summary>
    Public Function AddDocument(ByVal sDocumentName As String, ByVal sSoldierName As String, ByVal sSoldierSSN As String, _
                                ByVal dEffectiveDate As Date, ByVal sImageFile As String, _
Optional ByVal sUnit As String = "", Optional ByVal sSoldierDOMID As String = "", _
Optional ByVal sDocType As String = "", Optional ByVal dBeginDate As Date = #12:00:00 AM#, _
Optional ByVal sDocumentFormat As String = "", Optional ByVal sSID1 As String = "", Optional ByVal sSID2 As String = "", Optional ByVal sSID3 As String = "", Optional ByVal sSID4 As String = "") As XmlNode
        'Returns the newly created document node
        Dim oDocumentNode, oPagesNode As XmlNode
        oDocumentNode = moXMLDoc.CreateElement("Document")
        DocumentsNode.AppendChild(oDocumentNode)
        ' The page is added before any index field, so Pages always comes before IndexFields
        ' inside the Document element.
        AddPage(oDocumentNode, sImageFile)
        AddIndexField(oDocumentNode, "Doc_Type", sDocType)
        AddIndexField(oDocumentNode, "Soldier Name", sSoldierName)
        AddIndexField(oDocumentNode, "Soldier SSN", sSoldierSSN)
        'Check if the State is ARNG
        Dim LIC_State As String = modConfig.GetValue(modConfig.enConfigKey.LICENSEE_STATE, False)
        If LIC_State > "" Then
            If LIC_State.ToUpper.Contains("-ARNG") Then LIC_State = LIC_State.ToUpper.Replace("-ARNG", "")
        End If
        AddIndexField(oDocumentNode, "Soldier DOM ID", LIC_State)
        ' Dates at or below the default value count as absent and produce no field.
        If dEffectiveDate > #12:00:00 AM# Then AddIndexField(oDocumentNode, "Effective Date", modGeneral.FormatMilitaryDate(dEffectiveDate))
        AddIndexField(oDocumentNode, "Unit", sUnit)
        AddIndexField(oDocumentNode, "Document Name", sDocumentName)
        If dBeginDate > #12:00:00 AM# Then AddIndexField(oDocumentNode, "Begin Date", modGeneral.FormatMilitaryDate(dBeginDate))
        AddIndexField(oDocumentNode, "Document Format", sDocumentFormat)
        AddIndexField(oDocumentNode, "SID1", sSID1)
        AddIndexField(oDocumentNode, "SID2", sSID2)
        AddIndexField(oDocumentNode, "SID3", sSID3)
        AddIndexField(oDocumentNode, "SID4", sSID4)
        AddDocument = oDocumentNode
    End Function

    ''' <summary>
    ''' Builds a Document with no Pages element. Its two dates are written through CStr, so their
    ''' text follows the current culture's date format rather than FormatMilitaryDate.
    ''' </summary>
    Public Function AddDocument(ByVal sDocType As String, ByVal sSoldierSSN As String, ByVal dExportDate As Date, ByVal sSoldierName As String, _
                                ByVal sUserName As String, ByVal dEffectiveDate As Date, ByVal sKey As String) As XmlNode

        Dim oNewDocumentNode As XmlNode = moXMLDoc.CreateElement("Document")
        DocumentsNode.AppendChild(oNewDocumentNode)
        AddIndexField(oNewDocumentNode, "Doc_Type", sDocType)
        AddIndexField(oNewDocumentNode, "Soldier Name", sSoldierName)
        AddIndexField(oNewDocumentNode, "Soldier SSN", sSoldierSSN)
        If dExportDate > #12:00:00 AM# Then AddIndexField(oNewDocumentNode, "dExportDate", CStr(dExportDate))
        AddIndexField(oNewDocumentNode, "User Name", sUserName)
        If dEffectiveDate > #12:00:00 AM# Then AddIndexField(oNewDocumentNode, "dEffective", CStr(dEffectiveDate))
        AddIndexField(oNewDocumentNode, "Additional Key", sKey)

        AddDocument = oNewDocumentNode
    End Function


    ''' <summary>
    ''' Appends one Page under the document's Pages container, creating that container on the first
    ''' call, and stores the image path as the ImportFileName attribute. Nodes are created through
    ''' OwnerDocument so they belong to the same tree as the Document element.
    ''' </summary>
    Private Function AddPage(ByRef oDocumentNode As System.Xml.XmlNode, ByVal sImageFile As String)
        Dim oPagesNode As System.Xml.XmlNode
        oPagesNode = oDocumentNode.SelectSingleNode("Pages")
        If IsNothing(oPagesNode) Then
            oPagesNode = oDocumentNode.OwnerDocument.CreateElement("Pages")
            oDocumentNode.AppendChild(oPagesNode)
        End If
        Dim oPageNode As XmlNode = oDocumentNode.OwnerDocument.CreateElement("Page")
        Dim oAttrFile As XmlAttribute = oDocumentNode.OwnerDocument.CreateAttribute("ImportFileName")
        oAttrFile.Value = sImageFile
        oPageNode.Attributes.Append(oAttrFile)
        oPagesNode.AppendChild(oPageNode)

    End Function

    ''' <summary>
    ''' Adds an IndexField element with Name and Value attributes. The value is trimmed first, and
    ''' an empty result adds nothing, so a Document whose values are all blank gets no IndexFields
    ''' container. The value must not be Nothing, since Trim is called on it.
    ''' </summary>
    Private Sub AddIndexField(ByRef oDocumentNode As XmlNode, ByVal sIndexFieldName As String, ByVal sValue As String)
        sValue = sValue.Trim
        If sValue.Length = 0 Then Exit Sub
        Dim oIndexFieldsNode As XmlNode = oDocumentNode.SelectSingleNode("IndexFields")
        If IsNothing(oIndexFieldsNode) Then
            oIndexFieldsNode = oDocumentNode.OwnerDocument.CreateElement("IndexFields")
            oDocumentNode.AppendChild(oIndexFieldsNode)
        End If
        Dim oIndexFieldNode As XmlNode = oDocumentNode.OwnerDocument.CreateElement("IndexField")
        oIndexFieldsNode.AppendChild(oIndexFieldNode)
        Dim oAttrField As XmlAttribute = oDocumentNode.OwnerDocument.CreateAttribute("Name")
        oAttrField.Value = sIndexFieldName
        oIndexFieldNode.Attributes.Append(oAttrField)
        Dim oAttrIndexValue As XmlAttribute = oDocumentNode.OwnerDocument.CreateAttribute("Value")
        oAttrIndexValue.Value = sValue
        oIndexFieldNode.Attributes.Append(oAttrIndexValue)
    End Sub
    ''' <summary>
    ''' Queried from the root on every call rather than cached, so it follows a document that
    ''' PERMSXMLBatch_Create has rebuilt.
    ''' </summary>
    Public Function DocumentsNode() As XmlNode
        Return moXMLDoc.SelectSingleNode("PERMSBatchExport/Batch/Documents")
    End Function
    ''' <summary>
    ''' Writes the current tree to the given path through XmlDocument.Save, which overwrites an
    ''' existing file.
    ''' </summary>
    Public Sub Save(ByVal sFileName As String)
        moXMLDoc.Save(sFileName)
    End Sub
End Class
