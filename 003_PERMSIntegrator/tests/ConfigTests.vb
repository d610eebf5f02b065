''' <summary>
''' Where the settings live (modConfig): the config file beside the program, its passwords
''' encrypted, and the XML import folder in the database as well.
''' </summary>
Public Class ConfigTests

    ''' <summary>
    ''' The trailing True on the second import-folder write sends it to the database, so the config
    ''' file keeps "/file/folder" while the database holds "/database/folder", and each read below
    ''' names which store it wants.
    ''' </summary>
    <Fact>
    Public Sub SettingsLiveInTheConfigFile_AndTheImportFolderAlsoInTheDatabase()
        Using oServer As New ScratchServer
            Dim oConfig As New Xml.XmlDocument

            SetValue(enConfigKey.SQL_PASSWORD, "s3cret")
            SetValue(enConfigKey.TIFFDB, "True")
            SetValue(enConfigKey.XML_IMPORT_DIRECTORY, "/file/folder")
            SetValue(enConfigKey.XML_IMPORT_DIRECTORY, "/database/folder", True)

            oConfig.Load(Path.Combine(TestProgram.Folder, "PERMSIntegrator.config"))
            ' The raw value in the config file must differ from the plain text, yet GetValue and
            ' twConfigHelper with its True flag both return "s3cret", so the password is stored in
            ' a form that reads back whole.
            Dim sStored As String = oConfig.SelectSingleNode("/configuration/appSettings/add[@key='SQLPassword']/@value").Value
            Assert.NotEqual("s3cret", sStored)
            Assert.Equal("s3cret", GetValue(enConfigKey.SQL_PASSWORD))
            Assert.Equal("s3cret", New twConfigHelper("PERMSIntegrator.config").GetAppSetting("SQLPassword", True))
            Assert.Equal("True", GetValue(enConfigKey.TIFFDB, False))
            Assert.Equal("/file/folder", GetConfigFileValue(enConfigKey.XML_IMPORT_DIRECTORY))
            Assert.Equal("/database/folder", GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True))
            Assert.Equal({"/database/folder"}, oServer.Values("PERMSIntegrator", "SELECT Value FROM EnvironmentSettings WHERE Name = 'XMLImportDirectory'"))
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseConnectionSignsInWithWindowsOrTheSQLLogin()
        Using oServer As New ScratchServer
            ' With no login settings the connection string uses Windows sign-in (SSPI).
            Assert.Equal("Provider=MSOLEDBSQL;data source=" & oServer.Server & ";initial catalog=PERMSIntegrator;Integrated Security=SSPI;", sCN())

            ' Once SQL_INTEGRATED is "False", the string carries the stored login and password in
            ' place of SSPI.
            SetValue(enConfigKey.SQL_INTEGRATED, "False")
            SetValue(enConfigKey.SQL_LOGIN, "permsapp")
            SetValue(enConfigKey.SQL_PASSWORD, "pw")
            Assert.Equal("Provider=MSOLEDBSQL;data source=" & oServer.Server & ";initial catalog=PERMSIntegrator;persist security info=False;user id=permsapp;password=pw", sCN())
            ' A query through the login-based string must still reach the same database and its
            ' EnvironmentSettings table.
            Assert.Equal(1, ExecSqlScalar(sCN(), "SELECT COUNT(*) FROM EnvironmentSettings"))
        End Using
    End Sub

End Class
