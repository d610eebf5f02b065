' Stand-in for Aspose.Pdf (a paid PDF library no registry here serves): the text absorber that
' takes the text of the pages it visits.

Namespace Aspose.Pdf.Text

    Public Class TextAbsorber
        Private msText As String = ""

        ''' <summary>
        ''' The text of the pages visited, one after the other.
        ''' </summary>
        Public ReadOnly Property Text As String
            Get
                Return msText
            End Get
        End Property

        Friend Sub Visit(ByVal oPage As Page)
            If msText <> "" Then msText &= Environment.NewLine
            msText &= oPage.PageText
        End Sub
    End Class

End Namespace
