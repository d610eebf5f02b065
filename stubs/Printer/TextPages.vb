' Part of the stand-ins for the host programs that print (Internet Explorer, Word, Acrobat Reader),
' compiled into each of them: draws a document's text plainly on pages and prints them through
' System.Drawing.Printing.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Net
Imports System.Text.RegularExpressions

Friend Module TextPages

    ''' <summary>
    ''' Prints sText on as many pages as it fills, to sPrinter (the default printer when empty); a form
    ''' feed starts a new page.
    ''' </summary>
    Friend Sub PrintText(ByVal sText As String, ByVal sPrinter As String, ByVal sDocumentName As String)
        Dim oDoc As New PrintDocument
        Dim oFont As New Font(FontFamily.GenericMonospace, 10)
        Dim sLeft As String = sText.Replace(vbCrLf, vbLf)

        If sPrinter <> "" Then oDoc.PrinterSettings.PrinterName = sPrinter
        oDoc.DocumentName = sDocumentName
        AddHandler oDoc.PrintPage,
            Sub(sender As Object, e As PrintPageEventArgs)
                Dim iChars, iLines As Integer
                Dim iFeed As Integer = sLeft.IndexOf(vbFormFeed)
                Dim sPage As String = If(iFeed < 0, sLeft, sLeft.Substring(0, iFeed))
                e.Graphics.MeasureString(sPage, oFont, e.MarginBounds.Size, StringFormat.GenericTypographic, iChars, iLines)
                e.Graphics.DrawString(sPage.Substring(0, iChars), oFont, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)
                If iChars = sPage.Length AndAlso iFeed >= 0 Then iChars += 1
                sLeft = sLeft.Substring(iChars)
                e.HasMorePages = sLeft.Trim.Length > 0
            End Sub
        oDoc.Print()
    End Sub

    ''' <summary>
    ''' The text a reader sees of an HTML page: scripts, styles and tags dropped, block ends as
    ''' line breaks, entities decoded.
    ''' </summary>
    Friend Function HtmlText(ByVal sHTML As String) As String
        Dim s As String = Regex.Replace(sHTML, "<(script|style|head)\b.*?</\1\s*>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "\s+", " ")
        s = Regex.Replace(s, "<(br|/p|/div|/tr|/li|/h\d|/table)\b[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "</t[dh]\s*>", vbTab, RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<[^>]*>", "")
        s = Regex.Replace(s, "\r\n ", vbCrLf)
        Return WebUtility.HtmlDecode(s)
    End Function

End Module
