Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

' The tests share the program's config file and its windows: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program as the tests run it: started from the test output folder, which holds its config and
''' data files as the program's folder does. The test host runs from elsewhere, so its command line is
''' pointed at PERMSIntegrator.exe here (Application.StartupPath reads it).
''' </summary>
Public Class TestProgram

    <DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(ByVal argc As Integer, <MarshalAs(UnmanagedType.LPArray, ArraySubType:=UnmanagedType.LPStr)> ByVal argv As String()) As Integer
    End Function

    Public Shared ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)

    Public Shared Sub Use()
        If Application.StartupPath <> Folder Then mono_runtime_set_main_args(1, {Path.Combine(Folder, "PERMSIntegrator.exe")})
        ' The working folders, as the program's start makes them.
        twGlobal.MyDocumentsExportTempFolder()
    End Sub

    ''' <summary>
    ''' Runs oAction while a timer answers each modal window it opens: oAnswer gets the window and
    ''' answers it (closing it when it does nothing). The titles of the windows seen are returned,
    ''' an error window's with its text.
    ''' </summary>
    Public Shared Function Answering(ByVal oAction As Action, Optional ByVal oAnswer As Action(Of Form) = Nothing) As List(Of String)
        Dim colSeen As New List(Of String)
        Dim oTimer As New Timer With {.Interval = 250}

        AddHandler oTimer.Tick,
            Sub()
                For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If oForm.Modal AndAlso oForm.Visible AndAlso Not colSeen.Contains(oForm.GetHashCode & "") Then
                        colSeen.Add(oForm.GetHashCode & "")
                        colSeen.Add(If(TypeOf oForm Is frmError, "frmError: " & CType(oForm, frmError).txtError.Text, oForm.GetType().Name))
                        If oAnswer IsNot Nothing Then oAnswer(oForm)
                        If oForm.Visible Then oForm.Close()
                    End If
                Next
            End Sub
        oTimer.Start()
        Try
            oAction()
            Application.DoEvents()
        Finally
            oTimer.Stop()
        End Try
        Return colSeen.Where(Function(s) Not IsNumeric(s)).ToList()
    End Function

    ''' <summary>
    ''' Clicks the button of a window (a message box among them) that shows sText.
    ''' </summary>
    Public Shared Sub Click(ByVal oForm As Form, ByVal sText As String)
        For Each oButton As Button In AllControls(oForm).OfType(Of Button)()
            If oButton.Text.Replace("&", "") = sText Then oButton.PerformClick() : Exit Sub
        Next
    End Sub

    Private Shared Iterator Function AllControls(ByVal oParent As Control) As IEnumerable(Of Control)
        For Each oControl As Control In oParent.Controls
            Yield oControl
            For Each oChild As Control In AllControls(oControl)
                Yield oChild
            Next
        Next
    End Function

End Class

''' <summary>
''' A scratch SQL Server folder (the stand-in's server) that the program's config points at while a
''' test runs, as its RCAS server too: with the outside systems' databases (schema PER among them)
''' and, unless asked not to, PERMSIntegrator made by the program's update scripts. Dispose puts the
''' config file back.
''' </summary>
Public Class ScratchServer
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "permsintegrator-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Server As String = Path.Combine(Folder, "SQLServer")
    Private ReadOnly msConfig As String = Path.Combine(TestProgram.Folder, modConfig.CONFIG_FILE)
    Private ReadOnly msConfigText As String

    Public Sub New(Optional ByVal bPERMSIntegrator As Boolean = True)
        TestProgram.Use()
        ' Each test is a new run of the program: no earlier test's closed main window stops its exports.
        gTerminateApp = False
        msConfigText = File.ReadAllText(msConfig)
        System.IO.Directory.CreateDirectory(Server)
        SetValue(enConfigKey.SQL_SERVER, Server)
        SetValue(enConfigKey.SQL_INTEGRATED, "SSPI")
        SetValue(enConfigKey.ORACLE_SERVER, Server)
        For Each sUpdates As String In System.IO.Directory.GetFiles(Path.Combine(TestProgram.Folder, "Servers"), "*.DBUpdates.xml")
            CreateDatabase(Path.GetFileName(sUpdates).Split("."c)(0), Path.GetDirectoryName(sUpdates), Path.GetFileName(sUpdates))
        Next
        If bPERMSIntegrator Then CreateDatabase("PERMSIntegrator", Path.Combine(TestProgram.Folder, "SQL"), "DBUpdates.xml")
    End Sub

    Private Sub CreateDatabase(ByVal sName As String, ByVal sSQLFolder As String, ByVal sUpdates As String)
        Dim sCN As String = "Provider=MSOLEDBSQL;Data Source=" & Server & ";Initial Catalog="

        ExecSQL(sCN & "master", "CREATE DATABASE [" & sName & "]")
        Assert.True(New twSQLInstaller(sSQLFolder, sUpdates, CNN(sCN & sName)).RunScripts())
    End Sub

    ''' <summary>
    ''' The first column of every row the query gives on a database's file, read with SQLite itself.
    ''' </summary>
    Public Function Values(ByVal sCatalog As String, ByVal sSQL As String) As List(Of String)
        Dim oValues As New List(Of String)

        Using oConnection As New SqliteConnection("Data Source=" & Path.Combine(Server, sCatalog & ".db"))
            oConnection.Open()
            Using oReader As SqliteDataReader = New SqliteCommand(sSQL, oConnection).ExecuteReader()
                Do While oReader.Read()
                    oValues.Add(oReader.GetValue(0).ToString())
                Loop
            End Using
        End Using
        Return oValues
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        File.WriteAllText(msConfig, msConfigText)
        System.IO.Directory.Delete(Folder, True)
    End Sub

End Class
