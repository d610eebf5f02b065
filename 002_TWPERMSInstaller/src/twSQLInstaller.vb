Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem

Public Class twSQLInstaller
    ' *******************************************************************************************************
    ' Execute both custom and canned SQL scripts.
    ' Progress event is designed to support a progress bar or similar display.
    ' There does not seem to be a good way to identify what version of MS SQL is running.  Internal table
    '   sysobjects has a crdate field (create date of the row).  From some test runs, this date does
    '   correspond to the version of MS SQL.  User should ascertain their version via Query Analyzer and
    '   represent the progression of user-defined table creation in reverse... first script run after
    '   major sql update created on date x... between date x and y, run script q1... between y and now,
    '   run scripts q2,q1... and so on.
    ' *******************************************************************************************************
    Private msPathToSQLFiles As String          ' Full path to the SQL files directory
    Private msDBUpdatesXMLFile As String        ' Full path and filename of the XML file defining DB updates
    Private moConnection As OleDbConnection     ' Database connection object
    Private moDBUpdates As Xml.XmlDocument
    Private mbDatabaseExists As Boolean = True

    Public Sub New(ByVal sPathToSQLFiles As String, _
                ByVal sDBUpdatesXMLFile As String, _
                ByRef oConnection As OleDbConnection)
        Dim x As Exception

        ' Trim trailing spaces from the paths.
        msPathToSQLFiles = RTrim(sPathToSQLFiles)
        msDBUpdatesXMLFile = RTrim(sDBUpdatesXMLFile)

        moConnection = oConnection

        ' Check path and file.
        If (Not IO.Directory.Exists(msPathToSQLFiles)) Then
            Throw New Exception("Directory [" & msPathToSQLFiles & "] does not exist!")
        End If

        ' Make sure path terminates with \
        If Right(Trim(msPathToSQLFiles), 1) <> "\" Then msPathToSQLFiles = msPathToSQLFiles + "\"
        msDBUpdatesXMLFile = msPathToSQLFiles + msDBUpdatesXMLFile

        ' Load XML doc.
        Try
            moDBUpdates = New Xml.XmlDocument
            moDBUpdates.Load(msDBUpdatesXMLFile)
        Catch x
            Throw New Exception("Error loading DBUpdates XML file [" & sDBUpdatesXMLFile & "]!" & vbNewLine + x.Message)
        End Try

        ' Check connection and ensure is open.
        If moConnection.State <> ConnectionState.Open Then
            Try
                moConnection.Open()
            Catch ex As Exception
                If ex.Message.IndexOf("Cannot open database") > -1 Then
                    ' This is OK, it just means we have to create the database.
                    mbDatabaseExists = False
                Else
                    Throw New Exception(("Error opening connection [" & moConnection.ConnectionString + "]!" & vbNewLine) + ex.Message)
                End If
            End Try
        End If

    End Sub

    Public Function DBExists() As Boolean

        Return mbDatabaseExists

    End Function

    Public Sub CreateDatabase(ByVal sDBName As String)

        Dim sSQL As String
        Dim oCreateDB As OleDbCommand
        Dim x As Exception

        sSQL = "Create database [" & Replace(sDBName, "]", "]]") & "]"
        oCreateDB = New OleDbCommand(sSQL, moConnection)
        ' Allows up to ten minutes to run.
        oCreateDB.CommandTimeout = 600
        Try
            oCreateDB.ExecuteNonQuery()
        Catch x
            Throw New Exception("Error creating database [" & sSQL & "]!" & vbNewLine + vbNewLine + x.Message)
        End Try

    End Sub

    Public Function CurrentDBLevel() As Long

        If mbDatabaseExists = False Then Return -1

        Dim oComm As New OleDb.OleDbCommand("select * from DBLevel order by LevelID desc", moConnection)
        Dim oAdapter As New System.Data.OleDb.OleDbDataAdapter(oComm)
        Dim oDataSet As New DataSet
        Dim lLevel As Long = -1
        Dim x As Exception

        Try
            oAdapter.Fill(oDataSet)
            lLevel = oDataSet.Tables(0).Rows(0).Item("LevelID")
        Catch x
            ' Quash silently.
        End Try

        Return lLevel

    End Function


    Public Function DBUpdatesLevel() As Long

        Dim xNode As Xml.XmlNode
        Dim lCurrent As Long = -1

        For Each xNode In moDBUpdates.SelectNodes("//SQLScript")
            If Not IsNothing(xNode.SelectSingleNode("@DBLevel")) Then
                Dim lSQLScriptLevel As Long = CLng(xNode.SelectSingleNode("@DBLevel").Value)
                If lSQLScriptLevel > lCurrent Then lCurrent = lSQLScriptLevel
            End If
        Next

        Return lCurrent

    End Function


    Public Function RequiresUpdate() As Boolean

        Return (CurrentDBLevel() < DBUpdatesLevel())

    End Function


    Public Function RunScripts() As Boolean

        Dim lFileLevel As Long = CurrentDBLevel()
        Dim xNode As Xml.XmlNode
        Try
            For Each xNode In moDBUpdates.SelectNodes("//SQLScript")
                If Not IsNothing(xNode.SelectSingleNode("@DBLevel")) Then
                    Dim lSQLScriptLevel As Long = CLng(xNode.SelectSingleNode("@DBLevel").Value)
                    If lSQLScriptLevel > lFileLevel Then
                        If Not RunScript(xNode.SelectSingleNode("@Name").Value, xNode.FirstChild.InnerText) Then
                            Return False
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            RaiseEvent ErrorMessage(ex.Message)
            Return False
        End Try

    End Function

    ' *******************************************************************************************************
    ' Execute the SQL in an SQL file.  Uses "go" as a separator.
    ' *******************************************************************************************************
    Private Function RunScript(ByVal sScript As String, ByVal sMessage As String) As Boolean

        Dim sSQLFile As String = msPathToSQLFiles & sScript
        Dim rdSQL As TextReader
        Dim x As Exception
        Dim lFileSize As Long
        Dim lCumSize As Long
        Dim oTrans As OleDbTransaction

        ' Read the file using VB streaming.
        Try
            rdSQL = OpenTextFileReader(sSQLFile)
        Catch x
            Throw New Exception("Error opening file [" & sSQLFile & "]!" & vbNewLine + x.Message)
        End Try

        lFileSize = GetFileInfo(sSQLFile).Length
        RaiseEvent Progress(0, lFileSize, sMessage)
        lCumSize = 0

        ' Loop over the lines in the file, executing as we find a line with "go".
        ' (Basically using "go" as a record separator.
        oTrans = moConnection.BeginTransaction()
        Try
            Dim oComm As OleDbCommand
            Dim sSQL As New Text.StringBuilder
            Dim sLine As String
            sLine = rdSQL.ReadLine()
            Do While Not sLine Is Nothing
                ' Keep track of how much of the file we've processed, maintaining
                ' an accurate size.  This supports a progress bar or similar.
                lCumSize = lCumSize + sLine.Length + Len(vbNewLine)
                If sLine.Trim.ToLower <> "go" Then
                    sSQL.Append(sLine + vbNewLine)
                Else
                    oComm = New OleDbCommand(sSQL.ToString, moConnection, oTrans)
                    ' Ten minutes?!?!  Got a big database?
                    oComm.CommandTimeout = 600
                    RaiseEvent Progress(Math.Min(lCumSize, lFileSize), lFileSize, sMessage)
                    Try
                        oComm.ExecuteNonQuery()
                    Catch ex2 As Exception
                        Throw New Exception("Error executing SQL in " & sScript & "!" & vbNewLine & vbNewLine & ex2.Message & vbNewLine & vbNewLine & "SQL: " & vbNewLine & sSQL.ToString())
                    End Try
                    sSQL = New Text.StringBuilder
                End If
                sLine = rdSQL.ReadLine()
            Loop
            If sSQL.ToString.Trim.Length > 0 Then
                oComm = New OleDbCommand(sSQL.ToString, moConnection, oTrans)
                oComm.CommandTimeout = 600
                Try
                    oComm.ExecuteNonQuery()
                Catch ex2 As Exception
                    Throw New Exception("Error executing SQL in " & sScript & "!" & vbNewLine & vbNewLine & ex2.Message & vbNewLine & vbNewLine & "SQL: " & vbNewLine & sSQL.ToString())
                End Try
            End If
        Catch ex As Exception
            'Failure, requires rollback.
            oTrans.Rollback()
            If ex.Message.IndexOf("Error executing SQL") = -1 Then
                Throw New Exception("Unexpected, non-SQL error: " & ex.Message)
            Else
                Throw ex
            End If
        Finally
            rdSQL.Close()
        End Try

        Try
            oTrans.Commit()
        Catch exT As Exception
            oTrans.Rollback()
            Throw exT
        End Try

        Return True

    End Function


    Public Event Progress(ByVal lCurrent As Long, ByVal lTotal As Long, ByVal sMessage As String)
    Public Event ErrorMessage(ByVal sMessage As String)

End Class
