' Stand-in for Internet Explorer's ActiveX browser control (AxSHDocVw.AxWebBrowser), which runs only
' on Windows: a plain control that loads a page from a file or an http(s) address, shows its text
' and prints that text through ExecWB.
Imports System.ComponentModel
Imports System.IO
Imports System.Net

Namespace AxSHDocVw

    Public Class AxWebBrowser
        Inherits TextBox
        Implements ISupportInitialize

        Private moContainingControl As ContainerControl
        Private moOcxState As AxHost.State

        Public Sub New()
            Me.Multiline = True
            Me.ReadOnly = True
            Me.BackColor = Drawing.SystemColors.Window
            Me.ScrollBars = Windows.Forms.ScrollBars.Both
        End Sub

        Public Property ContainingControl() As ContainerControl
            Get
                Return moContainingControl
            End Get
            Set(ByVal Value As ContainerControl)
                moContainingControl = Value
            End Set
        End Property

        ''' <summary>
        ''' The control's saved state from the form's resources; kept, nothing in it is read.
        ''' </summary>
        Public Property OcxState() As AxHost.State
            Get
                Return moOcxState
            End Get
            Set(ByVal Value As AxHost.State)
                moOcxState = Value
            End Set
        End Property

        ''' <summary>
        ''' Pages load before Navigate returns, so the browser is never busy afterwards.
        ''' </summary>
        Public ReadOnly Property Busy() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Loads the page at sURL (http, https, file or a path; empty or about:blank clears it) and
        ''' shows its text; a page that cannot be had shows the error, as the browser does.
        ''' </summary>
        Public Sub Navigate(ByVal sURL As String)
            Dim sHTML As String
            Try
                If sURL = "" OrElse sURL.StartsWith("about:", StringComparison.OrdinalIgnoreCase) Then
                    sHTML = ""
                ElseIf sURL.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse sURL.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
                    Using oClient As New WebClient
                        sHTML = oClient.DownloadString(sURL)
                    End Using
                ElseIf sURL.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then
                    sHTML = File.ReadAllText(New Uri(sURL).LocalPath)
                Else
                    sHTML = File.ReadAllText(sURL)
                End If
            Catch ex As Exception
                sHTML = "The page cannot be displayed: " & sURL & "<br>" & WebUtility.HtmlEncode(ex.Message)
            End Try
            Me.Text = ""
            WritePage(sHTML)
        End Sub

        ''' <summary>
        ''' Adds the text of sHTML to the page shown.
        ''' </summary>
        Protected Sub WritePage(ByVal sHTML As String)
            Me.Text &= TextPages.HtmlText(sHTML)
        End Sub

        ''' <summary>
        ''' OLECMDID_PRINT prints the page's text to the default printer, after the print dialog
        ''' when asked to prompt (Cancel prints nothing).
        ''' </summary>
        Public Sub ExecWB(ByVal cmdID As SHDocVw.OLECMDID, ByVal cmdexecopt As SHDocVw.OLECMDEXECOPT)
            Dim sPrinter As String = ""
            If cmdexecopt = SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_PROMPTUSER Then
                Using oDialog As New PrintDialog
                    oDialog.UseEXDialog = True
                    If oDialog.ShowDialog(moContainingControl) <> DialogResult.OK Then Exit Sub
                    sPrinter = oDialog.PrinterSettings.PrinterName
                End Using
            End If
            TextPages.PrintText(Me.Text, sPrinter, "Untitled")
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
