Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The program's shared state and helpers: error handling, grid look, batch names, ranks, and the
''' export printer (each job names the file the printer writes next).
''' </summary>
Module modGeneral

    Public gfrmMain As frmMain
    ''' <summary>
    ''' Set when the program closes; the export loops stop at their next document.
    ''' </summary>
    Public gTerminateApp As Boolean = False

    Public sBatchName As String = ""
    Public RankList As String = ""
    Public SelectedRank As String = "All"

    Public ReadOnly CONTRAST_FORECOLOR As Color = SystemColors.HighlightText
    Public ReadOnly CONTRAST_BACKCOLOR As Color = SystemColors.Highlight
    Public ReadOnly NORMAL_BACKCOLOR As Color = Color.White

    Public ReadOnly EnlistedRanks() As String = {"PVT", "PV2", "PFC", "SPC", "CPL", "SGT", "SSG", "SFC", "MSG", "1SG", "SGM", "CSM"}
    Public ReadOnly OfficerRanks() As String = {"WO1", "CW2", "CW3", "CW4", "CW5", "2LT", "1LT", "CPT", "MAJ", "LTC", "COL", "BG", "MG", "LTG", "GEN"}

    Private msPrintFile As String = ""
    Private mdPrintJobStart As Date

    ''' <summary>
    ''' Logs the error and shows it to the user.
    ''' </summary>
    Public Sub HandleEx(ByVal ex As Exception, ByVal iLine As Integer)
        NewErrorLog(ex)
        Dim oFrmError As New frmError
        oFrmError.ShowError(ex)
    End Sub

    Public Sub FormatGrid(ByVal oGrd As UltraGrid)
        Try
            With oGrd.DisplayLayout.Override
                .RowSelectors = Infragistics.Win.DefaultableBoolean.False
                .SelectedRowAppearance.ForeColor = CONTRAST_FORECOLOR
                .SelectedRowAppearance.BackColor = CONTRAST_BACKCOLOR
                .AllowUpdate = Infragistics.Win.DefaultableBoolean.True
                .CellClickAction = CellClickAction.RowSelect
                .HeaderClickAction = HeaderClickAction.SortMulti
                oGrd.DisplayLayout.AutoFitColumns = True
                oGrd.DisplayLayout.Appearance.BackColor = NORMAL_BACKCOLOR
                oGrd.FlatMode = True
            End With
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modGeneral.FormatGrid"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The default name of a new export batch, e.g. "PI RPAM - 0314251031425099PM"; frmBatchName
    ''' offers it for change. sName, when given, follows the kind.
    ''' </summary>
    Public Function BatchName(ByVal sKind As String, ByVal sName As String) As String
        If sName > "" Then sKind &= " " & sName
        Return "PI " & sKind & " - " & Now.ToString("MMddyyhhmmssfftt")
    End Function

    ''' <summary>
    ''' Dates in the index data: yyyyMMdd.
    ''' </summary>
    Public Function FormatMilitaryDate(ByVal dDate As Date) As String
        Return dDate.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Dates written into SQL text: yyyy-MM-ddTHH:mm:ss, which SQL Server reads alike in every language.
    ''' </summary>
    Public Function FormatSqlDate(ByVal dDate As Date) As String
        Return dDate.ToString("yyyy-MM-dd'T'HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' True when export_log holds the document already: same type, soldier, effective day and key.
    ''' </summary>
    Public Function DocumentHasBeenExported(ByVal sDocType As String, ByVal sSoldierName As String, ByVal sEffectiveDate As String, ByVal sAdditionalKey As String) As Boolean
        Try
            Dim oCnn As OleDbConnection = CNN(sCN())
            Try
                Dim oCmd As New OleDbCommand("SELECT COUNT(*) FROM export_log WHERE Doc_Type = ? AND Soldier_Name = ? AND convert(nvarchar(8),Effective_Date,112) = ? AND ISNULL(AdditionalKey,'') = ?", oCnn)
                oCmd.Parameters.AddWithValue("@Doc_Type", sDocType)
                oCmd.Parameters.AddWithValue("@Soldier_Name", sSoldierName)
                oCmd.Parameters.AddWithValue("@Effective_Date", CDate(sEffectiveDate).ToString("yyyyMMdd"))
                oCmd.Parameters.AddWithValue("@AdditionalKey", sAdditionalKey)
                Return CInt(oCmd.ExecuteScalar()) > 0
            Finally
                oCnn.Close()
            End Try
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modGeneral.DocumentHasBeenExported"
            Throw ex
        End Try
    End Function

#Region "Export printer"

    ''' <summary>
    ''' The printer the exports print to (configured under File->Configuration->System).
    ''' </summary>
    Public Function GetExportPrinter() As String
        Return GetValue(enConfigKey.EXPORT_PRINTER, False)
    End Function

    ''' <summary>
    ''' Names the file the export printer writes for its next job: a bare name lies in the working
    ''' folder. The printer reads it from the value OutputFile of
    ''' HKEY_CURRENT_USER\Software\PERMSIntegrator\ExportPrinter.
    ''' </summary>
    Public Sub PrintJobStarting(ByVal sFile As String)
        Try
            If Not sFile.Contains("\") And Not sFile.Contains("/") Then sFile = PERMSTempWorkingFolder & "\" & sFile
            msPrintFile = sFile
            mdPrintJobStart = Now
            Using oKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\PERMSIntegrator\ExportPrinter")
                oKey.SetValue("OutputFile", IO.Path.GetFullPath(sFile))
            End Using
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modGeneral.PrintJobStarting"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Waits until the export printer has written the file PrintJobStarting named; after 60
    ''' seconds it gives up with an error.
    ''' </summary>
    Public Sub WaitForPrintJobToComplete()
        Dim dLimit As Date = Now.AddSeconds(60)

        Do Until IO.File.Exists(msPrintFile) AndAlso IO.File.GetLastWriteTime(msPrintFile) >= mdPrintJobStart
            If Now > dLimit Then
                Throw New Exception("The export printer did not write '" & msPrintFile & "' within 60 seconds.")
            End If
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>
    ''' Makes sName the default printer (the CUPS default of this user); an empty name is left alone.
    ''' </summary>
    Public Sub SetWindwsDefaultPrinter(ByVal sName As String)
        Try
            If sName = "" Then Exit Sub
            Using oProcess As Process = Process.Start(New ProcessStartInfo("lpoptions", "-d """ & sName & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                oProcess.StandardOutput.ReadToEnd()
                oProcess.WaitForExit()
            End Using
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modGeneral.SetWindwsDefaultPrinter"
            Throw ex
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Opens a file or an address (mailto:) with the desktop's program for it, as the shell does on
    ''' Windows. Off Windows Mono 6.8's shell start finds xdg-open but never runs it, so the name is
    ''' handed to xdg-open here.
    ''' </summary>
    Public Sub ShellOpen(ByVal sName As String)
        If IO.Path.DirectorySeparatorChar = "/"c Then
            Process.Start(New ProcessStartInfo("xdg-open", """" & sName & """") With {.UseShellExecute = False})
        Else
            Process.Start(sName)
        End If
    End Sub

End Module
