Namespace My

    ''' <summary>
    ''' Started with a folder as its argument, the program imports that folder's AFCOS orders
    ''' unattended and ends without opening the main window. Either start first makes the working
    ''' folders, which the AFCOS import and the log file write into.
    ''' </summary>
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            twGlobal.MyDocumentsExportTempFolder()
            If e.CommandLine.Count > 0 Then
                Dim oAFCOSOrdersSynch As New twAFCOSOrdersSynch
                oAFCOSOrdersSynch.ImportAFCOSOrdersToDatabaseShow(e.CommandLine(0))
                twLog.CloseLogFile()
                e.Cancel = True
            End If
        End Sub

    End Class

End Namespace
