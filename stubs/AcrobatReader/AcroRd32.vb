' Stand-in for Adobe Acrobat Reader, a host program that can't be had here: its command line
' printing, "AcroRd32 /t file printer [driver port]", which prints the PDF's text page by page to the
' printer named (driver and port are not needed to reach a printer here) and exits; and, given a
' PDF alone (as the desktop opens one, through xdg-open), a window showing its pages' text.
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor

Module AcroRd32

    Function Main(ByVal args As String()) As Integer
        Try
            If args.Length = 1 AndAlso args(0).ToLower <> "/t" Then
                ShowPages(args(0))
                Return 0
            End If
            If args.Length < 3 OrElse args(0).ToLower <> "/t" Then
                Console.Error.WriteLine("usage: AcroRd32 file | AcroRd32 /t file printer [driver port]")
                Return 2
            End If
            TextPages.PrintText(String.Join(vbFormFeed, PageTexts(args(1))), args(2), IO.Path.GetFileName(args(1)))
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' The text of each page of the PDF, as PdfPig reads it in content order.
    ''' </summary>
    Private Function PageTexts(ByVal sFile As String) As List(Of String)
        Dim oPages As New List(Of String)
        Using oDoc As PdfDocument = PdfDocument.Open(sFile)
            For Each oPage As Content.Page In oDoc.GetPages()
                oPages.Add(ContentOrderTextExtractor.GetText(oPage))
            Next
        End Using
        Return oPages
    End Function

    ''' <summary>
    ''' Shows the PDF's pages' text in a window, one after the other with a line naming each page,
    ''' until the window is closed.
    ''' </summary>
    Private Sub ShowPages(ByVal sFile As String)
        Dim oPages As List(Of String) = PageTexts(sFile)
        Dim oText As New Text.StringBuilder
        Dim oForm As New Form With {.Text = IO.Path.GetFileName(sFile) & " - Adobe Reader", .ClientSize = New Drawing.Size(720, 860)}

        For iPage As Integer = 0 To oPages.Count - 1
            oText.Append("---------- Page " & (iPage + 1) & " of " & oPages.Count & " ----------" & vbCrLf)
            oText.Append(oPages(iPage).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf) & vbCrLf & vbCrLf)
        Next
        oForm.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False,
                                             .Dock = DockStyle.Fill, .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 10),
                                             .Text = oText.ToString})
        Application.Run(oForm)
    End Sub

End Module
