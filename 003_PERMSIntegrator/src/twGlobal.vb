Imports System.IO

Public Class twGlobal


    Public Shared ReadOnly Property PERMSTempWorkingFolder() As String
        Get
            Return "C:\PERMS Integrator\Exports"
        End Get
    End Property
    ''' <summary>
    ''' Each folder and the marker file are created only if missing, so repeated calls leave
    ''' existing content alone.
    ''' </summary>
    Public Shared Function MyDocumentsExportTempFolder() As String
        Try
            If Not Directory.Exists(PERMSTempWorkingFolder) Then
                Directory.CreateDirectory(PERMSTempWorkingFolder)
            End If
            If Not Directory.Exists(PERMSTempWorkingFolder & "\MOB") Then
                Directory.CreateDirectory(PERMSTempWorkingFolder & "\MOB")
            End If
            If Not Directory.Exists(PERMSTempWorkingFolder & "\RPAM") Then
                Directory.CreateDirectory(PERMSTempWorkingFolder & "\RPAM")
            End If
            If Not Directory.Exists(PERMSTempWorkingFolder & "\PQ") Then
                Directory.CreateDirectory(PERMSTempWorkingFolder & "\PQ")
            End If
            If Not File.Exists(PERMSTempWorkingFolder & "\PERMSIntegrator.txt") Then
                File.Create(PERMSTempWorkingFolder & "\PERMSIntegrator.txt")
            End If
            If Directory.Exists(PERMSTempWorkingFolder) Then
                Return PERMSTempWorkingFolder

            End If
        Catch ex As IO.IOException
            ' After an IOException is shown to the user, the function returns an empty string, so
            ' callers must check for it.
            MessageBox.Show(ex.Message, "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ""
    End Function
End Class
