' Stand-in for Aspose.Pdf (a paid PDF library no registry here serves): a document of text pages.
' From HTML (read by HtmlAgilityPack) it lays the text out in Courier 10pt on Letter pages,
' starting a new page where the HTML asks for a page break; it saves a plain PDF 1.4 and reads
' back the PDFs it saved.
Imports System.Text
Imports System.Text.RegularExpressions
Imports HtmlAgilityPack

Namespace Aspose.Pdf

    ''' <summary>
    ''' Options for loading HTML; the stand-in has none to set.
    ''' </summary>
    Public Class HtmlLoadOptions
    End Class

    ''' <summary>
    ''' A PDF document: its pages of text lines.
    ''' </summary>
    Public Class Document
        ' Letter paper in points; Courier 10pt has 6pt wide characters.
        Friend Const PAGE_WIDTH As Integer = 612
        Friend Const PAGE_HEIGHT As Integer = 792
        Friend Const MARGIN As Integer = 54
        Friend Const FONT_SIZE As Integer = 10
        Friend Const LEADING As Integer = 12
        Friend Const LINE_CHARS As Integer = (PAGE_WIDTH - 2 * MARGIN) \ 6
        Friend Const PAGE_LINES As Integer = (PAGE_HEIGHT - 2 * MARGIN) \ LEADING

        Private moPages As New PageCollection

        ''' <summary>
        ''' Reads a PDF that this library saved.
        ''' </summary>
        Public Sub New(ByVal oStream As Stream)
            moPages.AddRange(PdfFile.Read(ReadAll(oStream)))
        End Sub

        ''' <summary>
        ''' Lays the text of an HTML document out on pages.
        ''' </summary>
        Public Sub New(ByVal oStream As Stream, ByVal oOptions As HtmlLoadOptions)
            Dim oHtml As New HtmlDocument
            Dim bytHtml As Byte() = ReadAll(oStream)
            ' Read in the charset the page declares (Word saves windows-1252), else UTF-8.
            Dim oEncoding As Encoding = oHtml.DetectEncodingHtml(New String(bytHtml.Select(Function(b) ChrW(b)).ToArray))

            oHtml.Load(New MemoryStream(bytHtml), If(oEncoding, Encoding.UTF8), True)
            moPages.AddRange(New HtmlLayout().LayOut(oHtml))
        End Sub

        Public ReadOnly Property Pages As PageCollection
            Get
                Return moPages
            End Get
        End Property

        ''' <summary>
        ''' Writes the document as a PDF file.
        ''' </summary>
        Public Sub Save(ByVal sFileName As String)
            File.WriteAllBytes(sFileName, PdfFile.Write(moPages))
        End Sub

        Private Shared Function ReadAll(ByVal oStream As Stream) As Byte()
            Using oMemory As New MemoryStream
                oStream.CopyTo(oMemory)
                Return oMemory.ToArray
            End Using
        End Function
    End Class

    ''' <summary>
    ''' The pages, numbered from 1.
    ''' </summary>
    Public Class PageCollection
        Implements IEnumerable(Of Page)

        Private moPages As New List(Of Page)

        Friend Sub AddRange(ByVal oPages As IEnumerable(Of Page))
            moPages.AddRange(oPages)
        End Sub

        Friend ReadOnly Property Count As Integer
            Get
                Return moPages.Count
            End Get
        End Property

        ''' <summary>
        ''' Deletes the pages at the given numbers (from 1), all counted before any is deleted.
        ''' </summary>
        Public Sub Delete(ByVal iPageNumbers As Integer())
            For Each iNumber As Integer In iPageNumbers.Distinct.OrderByDescending(Function(i) i)
                If iNumber < 1 OrElse iNumber > moPages.Count Then Throw New IndexOutOfRangeException("There is no page " & iNumber & ".")
                moPages.RemoveAt(iNumber - 1)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Page) Implements IEnumerable(Of Page).GetEnumerator
            Return moPages.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return moPages.GetEnumerator
        End Function
    End Class

    ''' <summary>
    ''' A page: its text lines by line number from the top. Each line shown is one item of
    ''' Contents; the stand-in makes no annotations or images.
    ''' </summary>
    Public Class Page
        Friend ReadOnly Lines As New SortedDictionary(Of Integer, String)

        Public ReadOnly Property Contents As New ItemCount(Function() Lines.Count)
        Public ReadOnly Property Annotations As New ItemCount(Function() 0)
        Public ReadOnly Property Resources As New Resources

        ''' <summary>
        ''' Hands the page to an absorber, which takes its text.
        ''' </summary>
        Public Sub Accept(ByVal oAbsorber As Global.Aspose.Pdf.Text.TextAbsorber)
            oAbsorber.Visit(Me)
        End Sub

        ''' <summary>
        ''' The page's text, line by line, blank lines between kept.
        ''' </summary>
        Friend ReadOnly Property PageText As String
            Get
                Dim oText As New StringBuilder
                Dim iLine As Integer = 0
                For Each oLine As KeyValuePair(Of Integer, String) In Lines
                    Do While iLine < oLine.Key
                        oText.AppendLine()
                        iLine += 1
                    Loop
                    oText.Append(oLine.Value)
                Next
                Return oText.ToString
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The count of a page's items of one kind.
    ''' </summary>
    Public Class ItemCount
        Private ReadOnly moCount As Func(Of Integer)

        Friend Sub New(ByVal oCount As Func(Of Integer))
            moCount = oCount
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return moCount()
            End Get
        End Property
    End Class

    Public Class Resources
        Public ReadOnly Property Images As New ItemCount(Function() 0)
    End Class

#Region " HTML to pages "
    ''' <summary>
    ''' Lays an HTML document's text out: blocks start lines, table cells are set apart by two
    ''' spaces, long lines wrap at words, and a page-break-before/after: always style starts a
    ''' new page.
    ''' </summary>
    Friend Class HtmlLayout
        Private Shared ReadOnly msBlocks As String() = {"p", "div", "h1", "h2", "h3", "h4", "h5", "h6", "li", "tr", "table",
            "ul", "ol", "dl", "dt", "dd", "blockquote", "pre", "hr", "center", "address", "body", "form", "caption"}
        Private moPages As New List(Of Page)
        Private moText As New StringBuilder
        Private miLine As Integer
        Private miPre As Integer

        Friend Function LayOut(ByVal oHtml As HtmlDocument) As List(Of Page)
            moPages.Add(New Page)
            Walk(oHtml.DocumentNode)
            EndLine(False)
            Return moPages
        End Function

        Private Sub Walk(ByVal oNode As HtmlNode)
            Dim sName As String = oNode.Name.ToLower
            Dim sStyle As String = Regex.Replace(oNode.GetAttributeValue("style", "").ToLower, "\s", "")
            Dim bBlock As Boolean = msBlocks.Contains(sName)

            Select Case oNode.NodeType
                Case HtmlNodeType.Comment
                    Exit Sub
                Case HtmlNodeType.Text
                    Dim sText As String = HtmlEntity.DeEntitize(oNode.InnerText)
                    If miPre > 0 Then
                        Dim sParts As String() = sText.Replace(vbCrLf, vbLf).Split(vbLf)
                        For i As Integer = 0 To sParts.Length - 1
                            If i > 0 Then EndLine(True)
                            moText.Append(sParts(i))
                        Next
                    Else
                        moText.Append(Regex.Replace(sText, "\s+", " "))
                    End If
                    Exit Sub
            End Select
            If sName = "head" OrElse sName = "script" OrElse sName = "style" OrElse sName = "title" Then Exit Sub

            If sStyle.Contains("page-break-before:always") Then NewPage()
            If sName = "td" OrElse sName = "th" Then
                If moText.ToString.Trim.Length > 0 Then moText.Append("  ")
            End If
            If bBlock Then EndLine(False)
            If sName = "pre" Then miPre += 1
            For Each oChild As HtmlNode In oNode.ChildNodes
                Walk(oChild)
            Next
            ' An empty paragraph or a line break stays as a line of its own.
            If bBlock OrElse sName = "br" Then EndLine(sName = "p" OrElse sName = "br")
            If sName = "pre" Then miPre -= 1
            If sStyle.Contains("page-break-after:always") Then NewPage()
        End Sub

        ''' <summary>
        ''' Ends the text gathered so far, wrapped into lines; with no text, a blank line when
        ''' bKeepEmpty.
        ''' </summary>
        Private Sub EndLine(ByVal bKeepEmpty As Boolean)
            Dim sText As String = moText.ToString.TrimEnd
            Dim iBreak As Integer

            moText.Clear()
            If miPre = 0 Then sText = sText.TrimStart
            If sText.Trim.Length = 0 Then
                If bKeepEmpty Then AddLine("")
                Exit Sub
            End If
            Do While sText.Length > Document.LINE_CHARS
                iBreak = sText.LastIndexOf(" "c, Document.LINE_CHARS)
                If iBreak <= 0 Then iBreak = Document.LINE_CHARS
                AddLine(sText.Substring(0, iBreak))
                sText = sText.Substring(iBreak).TrimStart
            Loop
            AddLine(sText)
        End Sub

        Private Sub AddLine(ByVal sLine As String)
            If miLine >= Document.PAGE_LINES Then StartPage()
            If sLine.Trim.Length > 0 Then moPages(moPages.Count - 1).Lines(miLine) = sLine
            miLine += 1
        End Sub

        ''' <summary>
        ''' A page break: what is gathered ends, and the next text goes on a new page.
        ''' </summary>
        Private Sub NewPage()
            EndLine(False)
            StartPage()
        End Sub

        Private Sub StartPage()
            moPages.Add(New Page)
            miLine = 0
        End Sub
    End Class
#End Region

#Region " PDF file "
    ''' <summary>
    ''' Writes pages as PDF 1.4 (one Courier font, one content stream a page, a text object a
    ''' line) and reads such files back.
    ''' </summary>
    Friend Class PdfFile
        ' The characters of WinAnsiEncoding's codes &H80 to &H9F (a space where it has none).
        Private Shared ReadOnly WIN_ANSI As String = New String(New Integer() {&H20AC, &H20, &H201A, &H192, &H201E, &H2026, &H2020, &H2021, &H2C6, &H2030, &H160, &H2039, &H152, &H20, &H17D, &H20,
            &H20, &H2018, &H2019, &H201C, &H201D, &H2022, &H2013, &H2014, &H2DC, &H2122, &H161, &H203A, &H153, &H20, &H17E, &H178}.Select(Function(i) ChrW(i)).ToArray)

        Friend Shared Function Write(ByVal oPages As PageCollection) As Byte()
            Dim oPdf As New StringBuilder
            Dim oOffsets As New List(Of Integer)
            Dim oKids As New StringBuilder
            Dim iObject As Integer = 4

            For i As Integer = 0 To oPages.Count - 1
                oKids.Append(4 + 2 * i & " 0 R ")
            Next
            oPdf.Append("%PDF-1.4" & vbLf & "%" & ChrW(226) & ChrW(227) & ChrW(207) & ChrW(211) & vbLf)
            AddObject(oPdf, oOffsets, "<< /Type /Catalog /Pages 2 0 R >>")
            AddObject(oPdf, oOffsets, "<< /Type /Pages /Kids [" & oKids.ToString.TrimEnd & "] /Count " & oPages.Count & " >>")
            AddObject(oPdf, oOffsets, "<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>")
            For Each oPage As Page In oPages
                Dim oContent As New StringBuilder
                For Each oLine As KeyValuePair(Of Integer, String) In oPage.Lines
                    oContent.Append("BT /F1 " & Document.FONT_SIZE & " Tf " & Document.MARGIN & " " &
                        (Document.PAGE_HEIGHT - Document.MARGIN - Document.FONT_SIZE - oLine.Key * Document.LEADING) &
                        " Td (" & PdfString(oLine.Value) & ") Tj ET" & vbLf)
                Next
                AddObject(oPdf, oOffsets, "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & Document.PAGE_WIDTH & " " & Document.PAGE_HEIGHT &
                    "] /Resources << /Font << /F1 3 0 R >> >> /Contents " & iObject + 1 & " 0 R >>")
                AddObject(oPdf, oOffsets, "<< /Length " & oContent.Length & " >>" & vbLf & "stream" & vbLf & oContent.ToString & "endstream")
                iObject += 2
            Next

            Dim iXref As Integer = oPdf.Length
            oPdf.Append("xref" & vbLf & "0 " & oOffsets.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
            For Each iOffset As Integer In oOffsets
                oPdf.Append(iOffset.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            oPdf.Append("trailer" & vbLf & "<< /Size " & oOffsets.Count + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & iXref & vbLf & "%%EOF" & vbLf)
            Return oPdf.ToString.Select(Function(c) CByte(AscW(c))).ToArray
        End Function

        Private Shared Sub AddObject(ByVal oPdf As StringBuilder, ByVal oOffsets As List(Of Integer), ByVal sBody As String)
            oOffsets.Add(oPdf.Length)
            oPdf.Append(oOffsets.Count & " 0 obj" & vbLf & sBody & vbLf & "endobj" & vbLf)
        End Sub

        ''' <summary>
        ''' A PDF literal string's inside, in WinAnsi: \, ( and ) escaped, characters outside
        ''' the encoding as "?".
        ''' </summary>
        Private Shared Function PdfString(ByVal sText As String) As String
            Dim oText As New StringBuilder

            For Each c As Char In sText
                Select Case c
                    Case "\"c, "("c, ")"c : oText.Append("\" & c)
                    Case ChrW(32) To ChrW(126), ChrW(160) To ChrW(255) : oText.Append(c)
                    Case Else
                        If WIN_ANSI.IndexOf(c) >= 0 Then
                            oText.Append(ChrW(&H80 + WIN_ANSI.IndexOf(c)))
                        Else
                            oText.Append("?"c)
                        End If
                End Select
            Next
            Return oText.ToString
        End Function

        ''' <summary>
        ''' The pages of a PDF written by Write, in the order of the page tree.
        ''' </summary>
        Friend Shared Function Read(ByVal bytPdf As Byte()) As List(Of Page)
            Dim sPdf As String = New String(bytPdf.Select(Function(b) ChrW(b)).ToArray)
            Dim oObjects As New Dictionary(Of Integer, String)
            Dim oPages As New List(Of Page)
            Dim oMatch As Match

            If Not sPdf.StartsWith("%PDF-") Then Throw New InvalidDataException("The stream is not a PDF document.")
            For Each oObject As Match In Regex.Matches(sPdf, "(\d+)\s+0\s+obj\b(.*?)\bendobj", RegexOptions.Singleline)
                oObjects(CInt(oObject.Groups(1).Value)) = oObject.Groups(2).Value
            Next
            oMatch = Regex.Match(sPdf, "/Root\s+(\d+)\s+0\s+R")
            If Not oMatch.Success OrElse Not oObjects.ContainsKey(CInt(oMatch.Groups(1).Value)) Then Throw New InvalidDataException("The PDF has no document catalog.")
            oMatch = Regex.Match(oObjects(CInt(oMatch.Groups(1).Value)), "/Pages\s+(\d+)\s+0\s+R")
            oMatch = Regex.Match(oObjects(CInt(oMatch.Groups(1).Value)), "/Kids\s*\[([^\]]*)\]")
            For Each oKid As Match In Regex.Matches(oMatch.Groups(1).Value, "(\d+)\s+0\s+R")
                Dim oPage As New Page
                Dim sContents As String = Regex.Match(oObjects(CInt(oKid.Groups(1).Value)), "/Contents\s+(\d+)\s+0\s+R").Groups(1).Value
                Dim sStream As String = Regex.Match(oObjects(CInt(sContents)), "stream\r?\n(.*)endstream", RegexOptions.Singleline).Groups(1).Value
                For Each oLine As Match In Regex.Matches(sStream, "([\d.]+)\s+([\d.]+)\s+Td\s*\(((?:\\.|[^\\)])*)\)\s*Tj")
                    Dim iLine As Integer = CInt((Document.PAGE_HEIGHT - Document.MARGIN - Document.FONT_SIZE - Val(oLine.Groups(2).Value)) / Document.LEADING)
                    Dim sLine As String = Regex.Replace(oLine.Groups(3).Value, "\\(.)", "$1")
                    For i As Integer = 0 To WIN_ANSI.Length - 1
                        If WIN_ANSI(i) <> " "c Then sLine = sLine.Replace(ChrW(&H80 + i), WIN_ANSI(i))
                    Next
                    oPage.Lines(iLine) = sLine
                Next
                oPages.Add(oPage)
            Next
            Return oPages
        End Function
    End Class
#End Region

End Namespace
