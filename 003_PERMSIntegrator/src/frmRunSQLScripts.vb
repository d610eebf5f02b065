' Shows a progress window while a twSQLInstaller runs its scripts. UpdateDatabase shows the form
' and stores the installer in the WithEvents field, which hooks up the ErrorMessage and Progress
' handlers before any script runs. It then runs the scripts only when the installer reports that
' an update is needed.
Option Strict Off
Option Explicit On

Imports PERMS.TW

Public Class frmRunSQLScripts

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private WithEvents moSQLInstaller As twSQLInstaller
    Public Function UpdateDatabase(ByRef oSQLInstaller As twSQLInstaller)

        Show()
        moSQLInstaller = oSQLInstaller
        If moSQLInstaller.RequiresUpdate Then
            moSQLInstaller.RunScripts()
        End If

    End Function

    Private Sub moSQLInstaller_ErrorMessage(ByVal sMessage As String) Handles moSQLInstaller.ErrorMessage

        MsgBox(sMessage, MsgBoxStyle.Critical, "Error updating database!")

    End Sub

    Private Sub moSQLInstaller_Progress(ByVal lCurrent As Long, ByVal lTotal As Long, ByVal sMessage As String) Handles moSQLInstaller.Progress

        ' Maximum is set before Value, so a current count above the old maximum is not rejected.
        ' Option Strict Off lets the Long arguments narrow implicitly.
        pbScriptProgress.Maximum = lTotal
        pbScriptProgress.Value = lCurrent
        lblMessage.Text = sMessage

    End Sub

End Class
