' Stand-in for Microsoft Word's automation object, a host program that can't be had here. Mono's
' CreateObject("Word.Application") finds it by its ProgId in the program's folder. Only what twWord
' calls: a document opened (RTF or plain text) prints its text plainly on pages, page breaks kept, to
' the active printer.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Word

    <ProgId("Word.Application")>
    Public Class Application
        Private msActivePrinter As String = ""
        Private mbVisible As Boolean
        Private moDocuments As Documents

        Public Sub New()
            moDocuments = New Documents(Me)
        End Sub

        Public Property Visible() As Boolean
            Get
                Return mbVisible
            End Get
            Set(ByVal Value As Boolean)
                mbVisible = Value
            End Set
        End Property

        ''' <summary>
        ''' The printer documents print on; empty for the default printer.
        ''' </summary>
        Public Property ActivePrinter() As String
            Get
                Return msActivePrinter
            End Get
            Set(ByVal Value As String)
                msActivePrinter = Value
            End Set
        End Property

        Public ReadOnly Property Documents() As Documents
            Get
                Return moDocuments
            End Get
        End Property

        Public Sub Quit(Optional ByVal SaveChanges As Object = Nothing)
        End Sub
    End Class

    Public Class Documents
        Private moApplication As Application

        Friend Sub New(ByVal oApplication As Application)
            moApplication = oApplication
        End Sub

        Public Function Open(ByVal FileName As Object, Optional ByVal ConfirmConversions As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing) As Document
            Return New Document(moApplication, CStr(FileName))
        End Function
    End Class

    Public Class Document
        Private moApplication As Application
        Private msFile As String
        Private msText As String

        ''' <summary>
        ''' Reads sFile's text; an RTF's page breaks become form feeds.
        ''' </summary>
        Friend Sub New(ByVal oApplication As Application, ByVal sFile As String)
            moApplication = oApplication
            msFile = sFile
            msText = File.ReadAllText(sFile)
            If msText.StartsWith("{\rtf") Then
                Using oRtf As New RichTextBox
                    oRtf.Rtf = Regex.Replace(msText, "\\page(?![a-z])", "\par\'0c")
                    msText = oRtf.Text
                End Using
            End If
        End Sub

        Public Sub PrintOut(Optional ByVal Background As Object = Nothing)
            TextPages.PrintText(msText, moApplication.ActivePrinter, Path.GetFileName(msFile))
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
        End Sub
    End Class

End Namespace
