Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Lists the AFCOS order files of a folder with the index data read from each order. AFCOS saves
''' its orders as HTML whatever the extension; an order reads "ORDERS nnn-nnn  &lt;date published&gt;"
''' and names the soldier on one line as "&lt;NAME&gt; nnn-nn-nnnn &lt;RANK&gt; ...". The document type
''' and the effective date come from the AFCOS formats (table AFCOSType, File->Configuration->AFCOS).
''' </summary>
Public Class twMOB

    Private Shared ReadOnly moOrder As New Regex("ORDERS\s+(\d{3}-\d{3,6})\s+(\d{1,2}\s+[A-Za-z]+\s+\d{4})?", RegexOptions.IgnoreCase)
    Private Shared ReadOnly moSoldier As New Regex("^[ \t]*([^\r\n]*?)[ \t,]*(\d{3}-\d{2}-\d{4})[ \t,]+([A-Z0-9]+)", RegexOptions.Multiline)

    ''' <summary>
    ''' Builds &lt;Directory&gt;&lt;File&gt; with FileName (full path), ORIFileName, SSN, Name, Rank,
    ''' AdditionalKey (order number), DocType and EffectiveDate (yyyyMMdd) for each file matching
    ''' sFileSpec. With bSkipImported, files whose name is already among the imported orders are
    ''' left out. The document is empty when no file is listed.
    ''' </summary>
    Public Function GetDirFilesAFCOS(ByVal sPath As String, ByVal sFileSpec As String, ByVal bSkipImported As Boolean) As Xml.XmlDocument
        Try
            Dim oDoc As New Xml.XmlDocument
            Dim oDirectory As Xml.XmlNode = oDoc.CreateElement("Directory")
            Dim oAFCOSOrders As New twAFCOSOrders
            Dim dtFormats As DataTable = DataSQL(sCN(), "SELECT * FROM AFCOSType", CommandType.Text).Tables(0)

            For Each sFile As String In System.IO.Directory.GetFiles(sPath, sFileSpec)
                If bSkipImported AndAlso oAFCOSOrders.FileNameExist(Path.GetFileName(sFile)) Then Continue For

                Dim sText As String = OrderText(sFile)
                Dim oOrder As Match = moOrder.Match(sText)
                Dim oSoldier As Match = moSoldier.Match(sText)
                Dim sDocType As String = ""
                Dim sEffectiveDate As String = oOrder.Groups(2).Value

                For Each oFormat As DataRow In dtFormats.Rows
                    If Regex.IsMatch(sText, oFormat("SearchText").ToString, RegexOptions.IgnoreCase) AndAlso _
                       Regex.IsMatch(sText, oFormat("SubSearchText").ToString, RegexOptions.IgnoreCase) Then
                        sDocType = oFormat("DocType").ToString
                        If oFormat("EffectiveDateSearchText").ToString > "" Then
                            sEffectiveDate = EffectiveDateText(sText, oFormat("EffectiveDateSearchText").ToString, Val(oFormat("EffectiveDateMaxLength").ToString))
                        End If
                        Exit For
                    End If
                Next
                If IsDate(sEffectiveDate) Then sEffectiveDate = FormatMilitaryDate(CDate(sEffectiveDate))

                Dim oFile As Xml.XmlNode = oDoc.CreateElement("File")
                AddElement(oFile, "FileName", sFile)
                AddElement(oFile, "ORIFileName", Path.GetFileName(sFile))
                AddElement(oFile, "SSN", oSoldier.Groups(2).Value)
                AddElement(oFile, "Name", oSoldier.Groups(1).Value.Trim)
                AddElement(oFile, "Rank", oSoldier.Groups(3).Value)
                AddElement(oFile, "AdditionalKey", oOrder.Groups(1).Value)
                AddElement(oFile, "DocType", sDocType)
                AddElement(oFile, "EffectiveDate", sEffectiveDate)
                oDirectory.AppendChild(oFile)
            Next

            If oDirectory.HasChildNodes Then oDoc.AppendChild(oDirectory)
            Return oDoc

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".GetDirFilesAFCOS"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes the files of a working folder.
    ''' </summary>
    Public Sub CleanDir(ByVal sPath As String)
        Try
            If Not System.IO.Directory.Exists(sPath) Then Exit Sub
            For Each sFile As String In System.IO.Directory.GetFiles(sPath)
                File.Delete(sFile)
            Next
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".CleanDir"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The text of an order, read as the import reads it.
    ''' </summary>
    Private Function OrderText(ByVal sFile As String) As String
        Dim oHtml As New HtmlAgilityPack.HtmlDocument
        Dim sText As String = ""

        oHtml.LoadHtml(File.ReadAllText(sFile))
        For Each oNode As HtmlAgilityPack.HtmlNode In oHtml.DocumentNode.ChildNodes
            sText &= oNode.InnerText
        Next
        Return sText.Replace("&nbsp;", " ")
    End Function

    ''' <summary>
    ''' The text after the first match of sSearch, at most iMaxLength characters (all of the line
    ''' when 0), e.g. search "EFFECTIVE DATE:" with max length 11 on "EFFECTIVE DATE: 01 MAR 2011."
    ''' gives "01 MAR 2011".
    ''' </summary>
    Private Function EffectiveDateText(ByVal sText As String, ByVal sSearch As String, ByVal iMaxLength As Integer) As String
        Dim oMatch As Match = Regex.Match(sText, sSearch, RegexOptions.IgnoreCase)
        If Not oMatch.Success Then Return ""

        Dim sDate As String = sText.Substring(oMatch.Index + oMatch.Length).TrimStart()
        If sDate.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}) >= 0 Then sDate = sDate.Substring(0, sDate.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}))
        If iMaxLength > 0 AndAlso sDate.Length > iMaxLength Then sDate = sDate.Substring(0, iMaxLength)
        Return sDate.Trim
    End Function

    Private Sub AddElement(ByVal oParent As Xml.XmlNode, ByVal sName As String, ByVal sValue As String)
        Dim oElement As Xml.XmlNode = oParent.OwnerDocument.CreateElement(sName)
        oElement.InnerText = sValue
        oParent.AppendChild(oElement)
    End Sub

End Class
