''' <summary>
''' Shows text in a modal dialog: either an exception chain formatted as message, source, target
''' site and stack trace with nested inner exceptions, or a plain message, log or command text with
''' the report controls hidden. Each Show method fills txtError and then calls ShowDialog, so the
''' caller is blocked until the form closes. On its first activation the form moves the caret to the
''' end of the text and scrolls there.
''' </summary>
Public Class frmError
    Public Sub ShowError(ByRef oEx As Exception)

        ShowError(GenerateMessageText(oEX))
    End Sub
    Private Function GenerateMessageText(ByRef oEX As Exception) As String
        Dim sMessage As String

        sMessage = oEX.Message & vbCrLf & vbCrLf
        sMessage &= "Source: " & oEX.Source & vbCrLf & vbCrLf
        sMessage &= "TargetSite: " & oEX.TargetSite.Name & vbCrLf & vbCrLf
        sMessage &= "StackTrace: " & oEX.StackTrace & vbCrLf & vbCrLf

        If Not IsNothing(oEX.InnerException) Then
            sMessage &= "--------- Inner Exception ---------" & vbCrLf & vbCrLf
            ' The recursion appends each inner exception below a separator, so a chain of three
            ' exceptions yields three blocks, outermost first.
            sMessage &= GenerateMessageText(oEX.InnerException)
        End If

        GenerateMessageText = sMessage

    End Function

    Public Sub ShowError(ByVal sMessage As String)
        txtError.Text = sMessage
        ShowDialog()
    End Sub
    Public Sub ShowLog(ByVal sMessage As String)
        lblReportError.Visible = False
        linkNGSupport.Visible = False
        txtError.ScrollBars = ScrollBars.Both
        ' AppendText adds to whatever txtError already holds, while ShowError and ShowCommand
        ' replace the text.
        txtError.AppendText(sMessage & vbCrLf)
        ShowDialog()
    End Sub
    Public Sub ShowCommand(ByVal sMessage As String)
        Me.Text = "Oracle Command"
        lblReportError.Visible = False
        linkNGSupport.Visible = False

        txtError.Text = sMessage
        ShowDialog()
    End Sub
    Private Sub linkNGSupport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkNGSupport.LinkClicked
        ShellOpen("mailto:" & linkNGSupport.Text)
    End Sub
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Clipboard.SetText(txtError.Text)
    End Sub
    Private Sub txtError_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtError.TextChanged

    End Sub
    ''' <summary>
    ''' Keeps the scroll-to-end in Activated from running again when the dialog regains focus later.
    ''' </summary>
    Private _firstTime As Boolean = True
    Private Sub frmError_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        If _firstTime = True Then
            txtError.Focus()
            txtError.SelectionStart = txtError.Text.Length
            txtError.ScrollToCaret()
            txtError.Refresh()
            _firstTime = False
        End If
    End Sub
End Class
