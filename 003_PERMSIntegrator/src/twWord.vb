''' <summary>
''' Prints documents (RTF reports) through Word automation.
''' </summary>
Public Class twWord

    ''' <summary>
    ''' Opens sFile read-only in a hidden Word, prints it on sPrinter and waits until Word has
    ''' spooled the job, then closes Word.
    ''' </summary>
    Public Sub PrintADocument(ByVal sFile As String, ByVal sPrinter As String)
        Dim oWordApp As Object = Nothing
        Dim oDoc As Object

        Try
            oWordApp = CreateObject("Word.Application")
            oWordApp.Visible = False
            oWordApp.ActivePrinter = sPrinter

            oDoc = oWordApp.Documents.Open(FileName:=sFile, ConfirmConversions:=False, ReadOnly:=True)
            oDoc.PrintOut(Background:=False)
            oDoc.Close(SaveChanges:=False)

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".PrintADocument"
            Throw ex
        Finally
            If oWordApp IsNot Nothing Then oWordApp.Quit(SaveChanges:=False)
        End Try
    End Sub

End Class
