Imports System.Data.OleDb

''' <summary>
''' The program's settings. Each one lives under appSettings in PERMSIntegrator.config beside the
''' executable, keyed by the names in ConfigKeyName; the passwords are kept encrypted there. The
''' XML import folder also lives in the database's EnvironmentSettings table (the installer writes
''' both), which GetValue reads when bFromDatabase is True.
''' </summary>
Module modConfig

    Public Const CONFIG_FILE As String = "PERMSIntegrator.config"

    Public Enum enConfigKey
        ACROBAT_READER_PATH
        AFCOS_HEADER
        DA21_DOC_TYPE
        DA21_SERVER
        EFFECTIVEDATEFORRPAMNGB23
        EXPORT_PRINTER
        EXPORT_PRINTER_DRIVER
        EXPORT_PRINTER_PORT
        KOFAX_PASSWORD
        KOFAX_USERID
        LICENSEE_STATE
        LICENSE_KEY
        LOGTOFILE
        NGB23_DOC_TYPE
        NGB_VERSION
        ORACLECNNTYPE
        ORACLE_LOGIN
        ORACLE_PASSWORD
        ORACLE_PROVIDER
        ORACLE_SERVER
        PQRENLISTED_DOCTYPE
        PQROFFICER_DOCTYPE
        RCAS8
        SPLIT_BATCHES
        SQL_INTEGRATED
        SQL_LOGIN
        SQL_PASSWORD
        SQL_SERVER
        SSL
        TIFFDB
        TIFF_BOLD
        USE_PDF_TO_SEND_DOCS
        WORD_PATH
        XML_IMPORT_DIRECTORY
    End Enum

    ''' <summary>
    ''' The appSettings key (and EnvironmentSettings name) of a setting.
    ''' </summary>
    Public Function ConfigKeyName(ByVal eKey As enConfigKey) As String
        Select Case eKey
            Case enConfigKey.ACROBAT_READER_PATH : Return "AcrobatReaderPath"
            Case enConfigKey.AFCOS_HEADER : Return "AFCOSHeader"
            Case enConfigKey.DA21_DOC_TYPE : Return "DA21DocType"
            Case enConfigKey.DA21_SERVER : Return "DA21Server"
            Case enConfigKey.EFFECTIVEDATEFORRPAMNGB23 : Return "EffectiveDateForRPAMNGB23"
            Case enConfigKey.EXPORT_PRINTER : Return "ExportPrinter"
            Case enConfigKey.EXPORT_PRINTER_DRIVER : Return "ExportPrinterDriver"
            Case enConfigKey.EXPORT_PRINTER_PORT : Return "ExportPrinterPort"
            Case enConfigKey.KOFAX_PASSWORD : Return "KofaxPassword"
            Case enConfigKey.KOFAX_USERID : Return "KofaxUserID"
            Case enConfigKey.LICENSEE_STATE : Return "LicenseeState"
            Case enConfigKey.LICENSE_KEY : Return "LicenseKey"
            Case enConfigKey.LOGTOFILE : Return "LogToFile"
            Case enConfigKey.NGB23_DOC_TYPE : Return "NGB23DocType"
            Case enConfigKey.NGB_VERSION : Return "NGBVersion"
            Case enConfigKey.ORACLECNNTYPE : Return "OracleConnectionType"
            Case enConfigKey.ORACLE_LOGIN : Return "OracleLogin"
            Case enConfigKey.ORACLE_PASSWORD : Return "OraclePassword"
            Case enConfigKey.ORACLE_PROVIDER : Return "OracleProvider"
            Case enConfigKey.ORACLE_SERVER : Return "OracleServer"
            Case enConfigKey.PQRENLISTED_DOCTYPE : Return "PQREnlistedDocType"
            Case enConfigKey.PQROFFICER_DOCTYPE : Return "PQROfficerDocType"
            Case enConfigKey.RCAS8 : Return "RCAS8"
            Case enConfigKey.SPLIT_BATCHES : Return "SplitBatches"
            Case enConfigKey.SQL_INTEGRATED : Return "SQLIntegrated"
            Case enConfigKey.SQL_LOGIN : Return "SQLLogin"
            Case enConfigKey.SQL_PASSWORD : Return "SQLPassword"
            Case enConfigKey.SQL_SERVER : Return "SQLServer"
            Case enConfigKey.SSL : Return "SSL"
            Case enConfigKey.TIFFDB : Return "TIFFDB"
            Case enConfigKey.TIFF_BOLD : Return "TIFFBold"
            Case enConfigKey.USE_PDF_TO_SEND_DOCS : Return "UsePDFToSendDocs"
            Case enConfigKey.WORD_PATH : Return "WordPath"
            Case Else : Return "XMLImportDirectory"
        End Select
    End Function

    Private Function IsEncrypted(ByVal eKey As enConfigKey) As Boolean
        Return eKey = enConfigKey.SQL_PASSWORD Or eKey = enConfigKey.ORACLE_PASSWORD Or eKey = enConfigKey.KOFAX_PASSWORD
    End Function

    ''' <summary>
    ''' Reads a setting: from the config file, or with bFromDatabase from the EnvironmentSettings
    ''' row of that name (empty when the row holds no value).
    ''' </summary>
    Public Function GetValue(ByVal eKey As enConfigKey, Optional ByVal bFromDatabase As Boolean = False) As String
        Try
            If Not bFromDatabase Then Return GetConfigFileValue(eKey)

            Dim oCnn As OleDbConnection = CNN(sCN())
            Try
                Dim oCmd As New OleDbCommand("SELECT Value FROM EnvironmentSettings WHERE Name = ?", oCnn)
                oCmd.Parameters.AddWithValue("@Name", ConfigKeyName(eKey))
                Dim oValue As Object = oCmd.ExecuteScalar()
                If oValue Is Nothing OrElse IsDBNull(oValue) Then Return ""
                Return CStr(oValue)
            Finally
                oCnn.Close()
            End Try

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modConfig.GetValue"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads a setting from PERMSIntegrator.config; a missing key reads as "".
    ''' </summary>
    Public Function GetConfigFileValue(ByVal eKey As enConfigKey) As String
        Try
            Dim oConfig As New twConfigHelper(CONFIG_FILE)
            Return oConfig.GetAppSetting(ConfigKeyName(eKey), IsEncrypted(eKey))

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modConfig.GetConfigFileValue"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Stores a setting: in the config file, or with bToDatabase in its EnvironmentSettings row.
    ''' </summary>
    Public Sub SetValue(ByVal eKey As enConfigKey, ByVal sValue As String, Optional ByVal bToDatabase As Boolean = False)
        Try
            If Not bToDatabase Then
                Dim oConfig As New twConfigHelper(CONFIG_FILE)
                oConfig.SetAppSetting(ConfigKeyName(eKey), sValue, IsEncrypted(eKey))
                Exit Sub
            End If

            Dim oCnn As OleDbConnection = CNN(sCN())
            Try
                Dim oCmd As New OleDbCommand("UPDATE EnvironmentSettings SET Value = ? WHERE Name = ?", oCnn)
                oCmd.Parameters.AddWithValue("@Value", sValue)
                oCmd.Parameters.AddWithValue("@Name", ConfigKeyName(eKey))
                oCmd.ExecuteNonQuery()
            Finally
                oCnn.Close()
            End Try

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modConfig.SetValue"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The OLE DB connection string of the PERMSIntegrator database, built from the SQL settings of
    ''' the config file: Windows sign-in unless SQL_INTEGRATED is "False".
    ''' </summary>
    Public Function sCN() As String
        Try
            Dim sConnection As String

            sConnection = "Provider=MSOLEDBSQL;data source=" & GetConfigFileValue(enConfigKey.SQL_SERVER) & ";initial catalog=PERMSIntegrator;"
            If GetConfigFileValue(enConfigKey.SQL_INTEGRATED) = "False" Then
                sConnection &= "persist security info=False;user id=" & GetConfigFileValue(enConfigKey.SQL_LOGIN) & _
                               ";password=" & GetConfigFileValue(enConfigKey.SQL_PASSWORD)
            Else
                sConnection &= "Integrated Security=SSPI;"
            End If
            Return sConnection

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*modConfig.sCN"
            Throw ex
        End Try
    End Function

End Module
