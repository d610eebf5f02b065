''' <summary>
''' Modal choice dialog for an export step: OK reads the continue, skip or cancel radio buttons into
''' Action and closes the form. Prompt is the inverse of the do-not-show checkbox, and Reset clears
''' both before the form is reused.
''' </summary>
Public Class frmExportDialog

    Public Enum eProcess
        Export_Continue
        Export_Skip
        Export_Cancel
    End Enum

    Public Property Prompt() As Boolean
        Get
            ' Prompt reads True while the checkbox is unchecked, and setting it to True unchecks
            ' the box.
            Return Not chkDoNotShow.Checked
        End Get
        Set(ByVal value As Boolean)
            chkDoNotShow.Checked = Not value
        End Set
    End Property

    Private msAction As String
    Public Property Action() As String
        Get
            Return msAction
        End Get
        Set(ByVal value As String)
            msAction = value
        End Set
    End Property

    Public Sub Reset()
        chkDoNotShow.Checked = False
        Action = Nothing
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If rdoContinue.Checked Then
            Action = eProcess.Export_Continue
        ElseIf rdoSkip.Checked Then
            Action = eProcess.Export_Skip
        Else
            Action = eProcess.Export_Cancel
        End If

        Me.Close()

    End Sub
End Class
