' Displays a file in a rich-text box. The caller sets URL to a file path before the form loads,
' and the Load handler reads that file into oRichText while showing a wait cursor.
Option Strict Off
Option Explicit On

Public Class frmRPAMBrowser

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private oURL As String
    Public Property URL() As String
        Get
            Try
                URL = oURL
            Catch ex As Exception
                ' A leading asterisk marks Source as already tagged, so only the innermost handler
                ' records its type and member, and outer handlers rethrow the exception unchanged.
                If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & Me.GetType().Name & ".URL [Get]"
                Throw ex
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                oURL = Value
            Catch ex As Exception
                If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & Me.GetType().Name & ".URL [Set]"
                Throw ex
            End Try
        End Set
    End Property

    Private Sub frmRPAMBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Cursor = Cursors.WaitCursor
            oRichText.LoadFile(oURL)
            Cursor = Cursors.Arrow
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & Me.GetType().Name & ".frmRPAMBrowser_Load"
            Throw ex
        End Try

    End Sub

End Class
