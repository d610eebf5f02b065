Imports System
Imports System.Text
Imports System.IO
Imports System.Xml
Imports System.Data
Imports System.Data.OleDb

Public Class twSQLInstaller

    ' Purpose: To facilitate the running of SQL update scripts against the 
    '          database according to special parameters
    ' To use: Create a new instance of the class, passing in the path to the
    '         SQL scripts, the XML file describing which scripts belong with which
    '         installation version, and an OleDbConnection object to the DB.
    '         Call RunScripts to do updates.
   Private msPathToSQLFiles As String
   Private msDBUpdatesXMLFile As String
   Private moConnection As OleDbConnection
   Private moDBUpdates As XmlDocument
   Private mbDatabaseExists As Boolean = True

   Public Sub New(ByVal sPathToSQLFiles As String, _
                  ByVal sDBUpdatesXMLFile As String, _
                  ByRef oConnection As OleDbConnection)
      msPathToSQLFiles = RTrim(sPathToSQLFiles)
      msDBUpdatesXMLFile = RTrim(sDBUpdatesXMLFile)
      moConnection = oConnection

      ' Check if path actually exists:
      If Not System.IO.Directory.Exists(msPathToSQLFiles) Then
         Throw New Exception("Directory [" & msPathToSQLFiles & "] does not exist!")
      End If

      ' Add "\" to PathToSQL if it isn't already there.
      If Right(Trim(msPathToSQLFiles), 1) <> "\" Then
         msPathToSQLFiles &= "\"
      End If

      ' Make msDBUpdatesXMLFile into a full file specification
      msDBUpdatesXMLFile = msPathToSQLFiles & msDBUpdatesXMLFile

      ' Load the XML containing DBUpdates script info:
      Try
         moDBUpdates = New XmlDocument()
         moDBUpdates.Load(msDBUpdatesXMLFile)
      Catch ex As Exception
         Throw New Exception("Error loading DBUpdates XML file [" & sDBUpdatesXMLFile & "]!" & vbCrLf & ex.Message)
      End Try

      ' Open the connection
      If Not (moConnection.State = ConnectionState.Open) Then
         Try
            moConnection.Open()
         Catch ex As Exception
            If (ex.Message.IndexOf("Cannot open database") > -1) Then
               ' This means the database doesn't exist -- this is OK.
               mbDatabaseExists = False
            Else
               Throw New Exception("Error opening connection [" & moConnection.ConnectionString & "]!" & vbCrLf & ex.Message)
            End If
         End Try
      End If
   End Sub

   Public Function DBExists() As Boolean
      Return mbDatabaseExists
   End Function

   Public Sub CreateDatabase(ByVal sDBName As String)
      Dim sSQL As New System.Text.StringBuilder
      sSQL.Append("IF Not Exists(SELECT 1 FROM master.dbo.sysdatabases WHERE (name = '")
      sSQL.Append(Replace(sDBName, "'", "''"))
      sSQL.Append("'))BEGIN ")
      sSQL.Append("CREATE DATABASE [" & Replace(sDBName, "]", "]]") & "] ")
      sSQL.Append("END")

      Dim oCommand As New OleDbCommand(sSQL.ToString, moConnection)
      oCommand.CommandTimeout = 600
      Try
         oCommand.ExecuteNonQuery()
      Catch ex As Exception
         Throw New Exception("Error creating database [" & sSQL.ToString & "]!" & vbCrLf & vbCrLf & ex.Message)
      End Try
   End Sub

   Public Function CurrentDBLevel() As Long
      ' Purpose: To look at the highest level in the DBLevel table and report it
      If Not mbDatabaseExists Then
         Return -1
      End If

      Dim oCommand As New OleDbCommand("select * from DBLevel order by LevelID desc", moConnection)
      Dim dTable As New OleDbDataAdapter(oCommand)
      Dim dSet As New DataSet
      Dim lDBLevel As Long = -1
      Try
         dTable.Fill(dSet)
         lDBLevel = dSet.Tables(0).Rows(0)("LevelID")
      Catch ex As Exception
         ' Assume there is no DBLevel table, lDBLevel = -1, as above
      End Try
      Return lDBLevel
   End Function

   Public Function DBUpdatesLevel() As Long
      ' Purpose: To look at the XML file describing available DBUpdate levels
      '          and determine the highest possible level.
      Dim xmlElem As XmlNode
      ' Fill a list of SQLScript tags (located at any depth)
      Dim oList As XmlNodeList = moDBUpdates.SelectNodes("//SQLScript")
      ' Iterate through the list
      Dim lDBLevel As Long = -1
      Dim lThisNode As Long
      For Each xmlElem In oList
         ' if this node has a DBLevel attribute:
         If Not IsNothing(xmlElem.SelectSingleNode("@DBLevel")) Then
            lThisNode = CType(xmlElem.SelectSingleNode("@DBLevel").Value, Long)
            If lThisNode > lDBLevel Then
               lDBLevel = lThisNode
            End If
         End If
      Next
      Return lDBLevel
   End Function

   Public Function RequiresUpdate() As Boolean
      ' Indicates whether the current DB Level is less than the available updates level
      Return (CurrentDBLevel() < DBUpdatesLevel())
   End Function

   Public Function RunScripts() As Boolean
      ' Purpose: runs the Update scripts found in the DBUpdates XML file if the DBlevel in the XML file
      '          is higher than the current DBLevel
      'Iterate through the possible scripts to run
      Dim lCurLevel As Long = CurrentDBLevel()   ' database level before running scripts
      Try
         Dim xmlElem As XmlNode
         Dim lThisLevel As Long
         Dim oList As XmlNodeList = moDBUpdates.SelectNodes("//SQLScript")
         For Each xmlElem In oList
            If Not IsNothing(xmlElem.SelectSingleNode("@DBLevel")) Then
               lThisLevel = CType(xmlElem.SelectSingleNode("@DBLevel").Value, Long)
               If (lThisLevel > lCurLevel) Then
                  If Not RunScript(xmlElem.SelectSingleNode("@Name").Value, xmlElem.FirstChild.InnerText) Then
                     Return False
                  End If
               End If
            End If
         Next xmlElem
         Return True
      Catch ex As Exception
         RaiseEvent ErrorMessage(ex.Message)
         Return False
      End Try
   End Function

   Public Event Progress(ByVal lCurrent As Long, ByVal lTotal As Long, ByVal sMessage As String)
   Public Event ErrorMessage(ByVal sMessage As String)
   Private Function RunScript(ByVal sScript As String, ByVal sMessage As String) As Boolean
      Dim sScriptFP As String     ' full path to script location
      Dim SQLCommand As OleDbCommand
      Dim lFileLen As Long
      Dim lCharCount As Long
      ' Open Script (SQL) File
      sScriptFP = msPathToSQLFiles & sScript
      Dim oTextReaderSQL As TextReader
      Try
         oTextReaderSQL = Microsoft.VisualBasic.FileIO.FileSystem.OpenTextFileReader(sScriptFP)
      Catch ex As Exception
         Throw New Exception("Error opening file [" & sScriptFP & "]!" & vbCrLf & ex.Message)
      End Try
      lFileLen = Microsoft.VisualBasic.FileIO.FileSystem.GetFileInfo(sScriptFP).Length
      RaiseEvent Progress(0, lFileLen, sMessage)
      lCharCount = 0

      ' begin the transaction so that a failed script doesn't partially modify 
      '   the database schema
      Dim oTrans As OleDbTransaction = moConnection.BeginTransaction
      Try
         Dim lbSQL As New System.Text.StringBuilder
         ' Read lines from script file
         Dim sLine As String = oTextReaderSQL.ReadLine()
         ' Look for "GO" Lines and create commands to execute
         While Not sLine Is Nothing
            lCharCount += sLine.Length + Len(vbCrLf)
            If sLine.Trim.ToLower <> "go" Then
               ' append line to SQL in progress
               lbSQL.Append(sLine & vbCrLf)
            Else
               ' Go command found so execute SQL in progress
               SQLCommand = New OleDbCommand(lbSQL.ToString(), moConnection, oTrans)
               SQLCommand.CommandTimeout = 600
               RaiseEvent Progress(Math.Min(lCharCount, lFileLen), lFileLen, sMessage)
               Try
                  SQLCommand.ExecuteNonQuery()
               Catch ex As Exception
                  Throw New Exception("Error executing SQL in " & sScript & "!" & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "SQL: " & vbCrLf & lbSQL.ToString())
               End Try
               lbSQL = New System.Text.StringBuilder
            End If
            sLine = oTextReaderSQL.ReadLine()
         End While
         ' Execute any SQL remaining after the last "GO" line
         If lbSQL.ToString().Trim().Length > 0 Then
            SQLCommand = New OleDbCommand(lbSQL.ToString(), moConnection, oTrans)
            SQLCommand.CommandTimeout = 600
            RaiseEvent Progress(Math.Min(lCharCount, lFileLen), lFileLen, sMessage)
            Try
               SQLCommand.ExecuteNonQuery()
            Catch ex As Exception
               Throw New Exception("Error executing SQL in " & sScript & "!" & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "SQL: " & vbCrLf & lbSQL.ToString())
            End Try
         End If
      Catch ex As Exception
         oTrans.Rollback()
         If (ex.Message.IndexOf("Error executing SQL") = -1) Then
            Throw New Exception("Unexpected, non-SQL error: " & ex.Message)
         Else
            Throw ex
         End If
      Finally
         oTextReaderSQL.Close()
      End Try
      Try
         oTrans.Commit()
      Catch ex As Exception
         oTrans.Rollback()
         Throw ex
      End Try

      Return True

   End Function


End Class
