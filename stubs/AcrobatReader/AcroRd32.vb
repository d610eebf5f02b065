' Stand-in for Adobe Acrobat Reader, a host program that can't be had here: only its command line
' printing, "AcroRd32 /t file printer [driver port]", which prints the PDF's text page by page to the
' printer named (driver and port are not needed to reach a printer here) and exits.
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor

Module AcroRd32

    Function Main(ByVal args As String()) As Integer
        Try
            If args.Length < 3 OrElse args(0).ToLower <> "/t" Then
                Console.Error.WriteLine("usage: AcroRd32 /t file printer [driver port]")
                Return 2
            End If
            Dim oPages As New List(Of String)
            Using oDoc As PdfDocument = PdfDocument.Open(args(1))
                For Each oPage As Content.Page In oDoc.GetPages()
                    oPages.Add(ContentOrderTextExtractor.GetText(oPage))
                Next
            End Using
            TextPages.PrintText(String.Join(vbFormFeed, oPages), args(2), IO.Path.GetFileName(args(1)))
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

End Module
