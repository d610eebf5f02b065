''' <summary>
''' Shows progress while a twSQLInstaller updates the database. UpdateDatabase runs the scripts only
''' when RequiresUpdate says they are needed and returns True otherwise, and the installer's errors
''' and progress are shown to the user.
''' </summary>
Public Class frmRunSQLScripts
    Private WithEvents moSQLInstaller As twSQLInstaller

    Function UpdateDatabase(ByRef oSQLInstaller As twSQLInstaller) As Boolean
        Me.Show()

        moSQLInstaller = oSQLInstaller

        If moSQLInstaller.RequiresUpdate() Then
            Return moSQLInstaller.RunScripts()
        End If
        Return True
    End Function

    Private Sub moSQLInstaller_ErrorMessage(sMessage As String) Handles moSQLInstaller.ErrorMessage
        MsgBox(sMessage, MsgBoxStyle.Critical, "Error updating database!")
    End Sub

    Private Sub moSQLInstaller_Progress(lCurrent As Long, lTotal As Long, sMessage As String) Handles moSQLInstaller.Progress
        ' Maximum is set before Value so that Value stays within the bar's range.
        Me.pbScriptProgress.Maximum = lTotal
        Me.pbScriptProgress.Value = lCurrent

        Me.lblMessage.Text = sMessage

        Application.DoEvents()
    End Sub
End Class
