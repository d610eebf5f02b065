' Supplies the export working folder path and makes sure its folder tree exists.
' MyDocumentsExportTempFolder creates the base folder, the MOB, RPAM and PQ subfolders and an
' empty PERMSIntegrator.txt wherever they are missing. It then returns the base path. On an
' IOException it shows a message box and returns "".
Imports System.IO

Public Class twGlobal


    Public Shared ReadOnly Property PERMSTempWorkingFolder() As String
        Get
            ' Off Windows there is no drive C: the folder lies in the user's documents, as the name
            ' MyDocumentsExportTempFolder tells.
            If IO.Path.DirectorySeparatorChar = "/"c Then Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\PERMS Integrator\Exports"
            Return "C:\PERMS Integrator\Exports"
        End Get
    End Property
    ''' <summary>
    ''' Every step checks before it creates, so repeated calls are harmless and only fill in missing
    ''' pieces.
    ''' </summary>
    Public Shared Function MyDocumentsExportTempFolder() As String
        Try
            If Not System.IO.Directory.Exists(PERMSTempWorkingFolder) Then
                System.IO.Directory.CreateDirectory(PERMSTempWorkingFolder)
            End If
            If Not System.IO.Directory.Exists(PERMSTempWorkingFolder & "\MOB") Then
                System.IO.Directory.CreateDirectory(PERMSTempWorkingFolder & "\MOB")
            End If
            If Not System.IO.Directory.Exists(PERMSTempWorkingFolder & "\RPAM") Then
                System.IO.Directory.CreateDirectory(PERMSTempWorkingFolder & "\RPAM")
            End If
            If Not System.IO.Directory.Exists(PERMSTempWorkingFolder & "\PQ") Then
                System.IO.Directory.CreateDirectory(PERMSTempWorkingFolder & "\PQ")
            End If
            If Not File.Exists(PERMSTempWorkingFolder & "\PERMSIntegrator.txt") Then
                ' File.Create returns an open stream, and closing it at once releases the handle
                ' so the empty file is not left locked.
                File.Create(PERMSTempWorkingFolder & "\PERMSIntegrator.txt").Close()
            End If
            If System.IO.Directory.Exists(PERMSTempWorkingFolder) Then
                Return PERMSTempWorkingFolder

            End If
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This is reached after an IOException has been shown to the user; exceptions of other
        ' types propagate to the caller instead.
        Return ""
    End Function
End Class
