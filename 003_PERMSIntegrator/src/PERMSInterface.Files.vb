Partial Public Class PERMSInterface

    ''' <summary>
    ''' Saves each XML batch as BatchName.xml in the working folder, records it in the batch
    ''' history, and copies it and the batch's image files to the PERMS folder. The working copies
    ''' stay for UpdateExportLog, which reads the images, until DeleteWorkingFiles.
    ''' </summary>
    Private Sub MoveFilesToPERMS()
        Dim oExportLogTable As New twExportLog

        Try
            For Each oXMLBatch As PERMSXMLBatch In _XMLBatches.Values
                Dim sXMLFile As String = oXMLBatch.BatchName & ".xml"
                oXMLBatch.Save(_WorkingFolder & sXMLFile)
                oExportLogTable.ExportBatch_Insert(sXMLFile, IO.File.ReadAllText(_WorkingFolder & sXMLFile))
                IO.File.Copy(_WorkingFolder & sXMLFile, _PERMSFolder & sXMLFile, True)
            Next
            For Each sFile As String In _FileNames
                IO.File.Copy(_WorkingFolder & sFile, _PERMSFolder & sFile, True)
            Next

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*PERMSInterface.MoveFilesToPERMS"
            End If
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the batch files and images of this export from the working folder.
    ''' </summary>
    Private Sub DeleteWorkingFiles()
        Try
            For Each oXMLBatch As PERMSXMLBatch In _XMLBatches.Values
                IO.File.Delete(_WorkingFolder & oXMLBatch.BatchName & ".xml")
            Next
            For Each sFile As String In _FileNames
                IO.File.Delete(_WorkingFolder & sFile)
            Next

        Catch ex As Exception
            If Not ex.Source.Substring(0, 1) = "*" Then
                ex.Source = "*PERMSInterface.DeleteWorkingFiles"
            End If
            Throw (ex)
        End Try
    End Sub

End Class
