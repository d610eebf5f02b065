' Stand-in for the WebBrowser control of System.Windows.Forms where no Internet Explorer runs (Mono:
' the control has no engine there, its Document stays Nothing and ActiveXInstance throws). Compiled into
' 003 in its place; it is the Internet Explorer stand-in AxSHDocVw.AxWebBrowser, which shows the page's
' text and prints it through ExecWB, with the members frmBrowser uses besides.
Namespace Global.System.Windows.Forms

    Public Class WebBrowser
        Inherits AxSHDocVw.AxWebBrowser

        Private moDocument As Page

        Public Sub New()
            moDocument = New Page(Me)
        End Sub

        ''' <summary>
        ''' Pages load before Navigate returns.
        ''' </summary>
        Public ReadOnly Property ReadyState() As WebBrowserReadyState
            Get
                Return WebBrowserReadyState.Complete
            End Get
        End Property

        Public ReadOnly Property Document() As Page
            Get
                Return moDocument
            End Get
        End Property

        ''' <summary>
        ''' The browser object itself, which carries ExecWB.
        ''' </summary>
        Public ReadOnly Property ActiveXInstance() As Object
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' The page shown, which Write adds HTML to.
        ''' </summary>
        Public Class Page
            Private moBrowser As WebBrowser

            Friend Sub New(ByVal oBrowser As WebBrowser)
                moBrowser = oBrowser
            End Sub

            Public Sub Write(ByVal sHTML As String)
                moBrowser.WritePage(sHTML)
            End Sub
        End Class

    End Class

End Namespace
