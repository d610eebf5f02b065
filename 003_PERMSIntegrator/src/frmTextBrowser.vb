''' <summary>
''' Displays a text file in a rich text box with a fixed-width font. The caller must set URL before
''' the form loads, because the Load handler passes that value straight to LoadFile as a plain-text
''' file path.
''' </summary>
Public Class frmTextBrowser

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private oURL As String

    Public Property URL() As String
        Get
            Try
                Return oURL
            Catch ex As Exception
                If ex.Source.Substring(0, 1) <> "*" Then _
                     ex.Source = "*" & TypeName(Me) & ".URL [Get]"
                Throw ex
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                oURL = Value
            Catch ex As Exception
                If ex.Source.Substring(0, 1) <> "*" Then _
                     ex.Source = "*" & TypeName(Me) & ".URL [Set]"
                Throw ex
            End Try
        End Set
    End Property

    Private Sub frmRPAMBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ' If URL is unset or the file cannot be opened, LoadFile throws and the exception
            ' leaves Load with a tagged Source; the wait cursor is not reset on that path.
            oRichText.LoadFile(oURL, RichTextBoxStreamType.PlainText)
            ' The font is set after loading, so it covers all of the loaded text.
            oRichText.Font = New Font("Courier New", 10) 'Declare the Font
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then _
                 ex.Source = "*" & TypeName(Me) & ".frmRPAMBrowser_Load"
            Throw ex
        End Try
    End Sub

End Class
