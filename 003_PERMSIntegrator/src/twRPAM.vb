Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Splits exported soldier report files in RTF into one RTF file per soldier in the RPAM subfolder
''' of twGlobal.PERMSTempWorkingFolder. Each output file is described in an XML tree. The class also
''' prints files through twWord and queries report rows and export history through configured
''' connections.
''' </summary>
Public Class twRPAM
    Public Enum enRPAM_VERSION
        RCAS7 = 1
        RCAS81 = 2
        AITS1 = 3
    End Enum
    ''' <summary>
    ''' Owner document for every node made by CreateNodeElem and CreateNodeAttr. GetDirFiles
    ''' replaces it at the start of each run, so those helpers need it to be set first, and nodes
    ''' from an older run belong to the old document.
    ''' </summary>
    Public xDoc As XmlDocument
    ''' <summary>
    ''' Running sequence number shared by GetDirFiles and both parsers. It is reset per directory
    ''' run and bumped once per input file and once per soldier split. It goes into each output file
    ''' name and ID value, which keeps names distinct within a run.
    ''' </summary>
    Private count As Integer

    ''' <summary>
    ''' Returns a document whose Directory root holds one Files element per parsed input. It returns
    ''' Nothing when clearing the working folder failed or an exception was caught. When no input
    ''' produced a Files element, the document is returned without a root.
    ''' </summary>
    Public Function GetDirFiles(ByVal path As String, ByVal fileSpec As String) As System.Xml.XmlDocument
        Dim gotem As Boolean
        Try
10:         xDoc = New XmlDocument
20:
30:
40:
50:
60:
70:         count = 0
80:         Dim ff As String() = IO.Directory.GetFiles(path, fileSpec)
90:         Dim f As System.Collections.IEnumerator = ff.GetEnumerator()
100:        Dim psnode As XmlNode = Me.xDoc.CreateNode(XmlNodeType.Element, "", "Directory", "")
            Dim colNode As XmlNode
            Dim sFile As String
            ' CleanDir returns True only when deleting the old outputs raised an error, so files
            ' are parsed only after the folder was emptied; gotem is then reused for the
            ' write-access result.
            gotem = CleanDir(twGlobal.PERMSTempWorkingFolder & "\RPAM\")
            If Not gotem Then
                While f.MoveNext()
130:                sFile = CStr(f.Current)
                    ' Write access is rechecked before each file; on failure the loop stops, and
                    ' files already parsed still end up in the returned document.
                    gotem = CheckWriteAccess()
                    If gotem Then
                        ' NGB_VERSION picks the parser: 1 uses the line-based ProcessFile, 2 uses
                        ' ProcessFileRCAS8, which works from a plain-text pass plus the raw RTF;
                        ' any other value calls neither.
                        Select Case Convert.ToInt16(modConfig.GetValue(modConfig.enConfigKey.NGB_VERSION))
                            Case 1
150:                            colNode = Me.ProcessFile(sFile)
                            Case 2
                                colNode = Me.ProcessFileRCAS8(sFile)
                        End Select
160:                    If (Not (colNode Is Nothing)) Then
170:                        psnode.AppendChild(colNode)
180:
                        End If
190:                    count = count + 1
                    Else
                        Exit While
                    End If
200:
                End While 'Loop until there are no more files in the directory
220:            If psnode.HasChildNodes Then
230:                xDoc.AppendChild(psnode)
240:
                End If
250:            GetDirFiles = xDoc
            End If
120:
        Catch ex As Exception
            ' While gotem is still False, which covers any failure before a file passes the write
            ' check, the error is shown as a write-access message; otherwise it goes to HandleEx.
            If Not gotem Then
                MsgBox("You do not have write access to the folder " & Application.StartupPath & "\Exports\RPAM\")
            Else
                ' A leading asterisk in Source marks an exception already tagged by an inner
                ' method, so only the first handler writes its method name and outer ones keep it.
                If ex.Source.Substring(0, 1) <> "*" Then
                    ex.Source = "*" & TypeName(Me) & ".GetDirFiles"
                End If
                HandleEx(ex, Erl)
            End If
        End Try
    End Function
    ''' <summary>
    ''' Tries to open or create a fixed test file in the RPAM working folder; any exception, such as
    ''' denied access or a missing folder, turns the result to False.
    ''' </summary>
    Public Function CheckWriteAccess() As Boolean
        CheckWriteAccess = True

        Dim TempFile As FileStream
        Try

            TempFile = New FileStream(twGlobal.PERMSTempWorkingFolder & "\RPAM\" & "NGB_Test.rtf", FileMode.OpenOrCreate)

        Catch ex As Exception
            CheckWriteAccess = False
        Finally
            ' The stream is Nothing when construction failed, so only a file that was actually
            ' opened is released.
            If TempFile IsNot Nothing Then
                TempFile.Dispose()
                TempFile.Close()
            End If
        End Try

    End Function
    ''' <summary>
    ''' Deletes every file directly in path, not in subfolders. The result is True only when an
    ''' exception was caught and passed to HandleEx; otherwise it stays at its default False, which
    ''' GetDirFiles treats as success.
    ''' </summary>
    Public Function CleanDir(ByVal path As String) As Boolean
        Try
            Dim ff As String() = IO.Directory.GetFiles(path)
            Dim sFileName As String
            Dim f As System.Collections.IEnumerator = ff.GetEnumerator()
            While f.MoveNext()
                sFileName = CStr(f.Current)
                File.Delete(sFileName)
            End While
        Catch ex As Exception
            CleanDir = True
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".CleanDir" & CStr(Erl)
            End If

            HandleEx(ex, Erl)
        End Try
    End Function
    ''' <summary>
    ''' Copies one RTF report into per-soldier files. Lines up to the first heading are kept as a
    ''' shared preamble. The body is then streamed into a temporary NGB_ file, which is closed and
    ''' renamed each time the key before "AYE:" changes. Returns a Files element with one File
    ''' element (SSN, Name, EffectiveDate, ID and a FileName attribute) per output, or Nothing if
    ''' the heading never appears.
    ''' </summary>
    Public Function ProcessFile(ByVal filename As String) As XmlNode
        Dim sr As StreamReader = Nothing
        Dim ss As StreamWriter = Nothing
        Try
            Dim sRTF As String
            Dim Writing As Integer
            Dim lineHasAYE As Integer
            Dim sFolder As String
            Dim sTempName As String
            Dim sName As String
            Dim psnode As XmlNode
            Dim fnode As XmlNode
            Dim name As XmlNode
            Dim edate As XmlNode
            Dim sTempNameTrimed As String
            Dim sTrimedfile As String
            Dim sPre As String
            Dim sWriting As String
            Dim sOutputFile As String
            sFolder = twGlobal.PERMSTempWorkingFolder & "\RPAM\"
            ' The first temporary name uses only count; later ones add a timestamp, and each is
            ' renamed to its final name once its soldier key is known.
            sTrimedfile = "NGB_" & count & ".rtf"

            sr = New StreamReader(New FileStream(filename, FileMode.Open))
            ss = New StreamWriter(New FileStream(sFolder & sTrimedfile, FileMode.OpenOrCreate))
            ' sPre collects the preamble so that each new per-soldier file can start with the same
            ' RTF header.
            sPre = ""
            While True
                sRTF = sr.ReadLine
                ' Reaching the end without the heading sets Writing to 1, which later deletes the
                ' temporary file and makes the method return Nothing.
                If sRTF Is Nothing Then
                    Writing = 1
                    Exit While
                End If
                ' The heading only counts when the last "{" on the line comes before it or there
                ' is none. The text before the heading, with spaces removed, finishes the
                ' preamble.
                If sRTF.IndexOf("ARMY NATIONAL GUARD") >= 0 Then
                    If sRTF.LastIndexOf("{") < sRTF.IndexOf("ARMY NATIONAL GUARD") Then
                        sPre = sPre & sRTF.Substring(0, sRTF.IndexOf("ARMY NATIONAL GUARD") - 1).Replace(" ", "")
                        ss.WriteLine(sRTF)
                        Writing = 0
                        Exit While
                    End If
                End If
                sPre = sPre & sRTF
                ss.WriteLine(sRTF)
            End While
            sWriting = ""
            ' Writing is 0 only when the heading was found, so only then is the body split into
            ' per-soldier files.
            If Writing = 0 Then
                lineHasAYE = 0
                ' psnode collects one File element per output, while fnode is the record being
                ' filled for the file currently open.
                psnode = CreateNodeElem("Files", "")
                fnode = CreateNodeElem("File", "")
                While True
                    sRTF = sr.ReadLine
                    If sRTF Is Nothing Then
                        Exit While
                    End If
                    ' A page break starts a new section. lineHasAYE is set here; once set, each
                    ' later key line is replaced by the line after it before the date check and
                    ' the copy below.
                    If sRTF.IndexOf("\page") >= 0 Then
                        lineHasAYE = 1
                        'Page Feed--we've already got the AYE nd name--new file
                        If sRTF = "\page" Then
                            sWriting = ""
                        Else
                            Dim sKeep As String
                            ' Six characters skip "\page" plus its delimiter. For "x\par\page \b
                            ' text" the kept tail is "\b text", and "x\par" goes to the current
                            ' file with a line break after "\par".
                            sKeep = sRTF.Substring(sRTF.IndexOf("\page") + 6)
                            sRTF = sRTF.Substring(0, sRTF.IndexOf("\page"))

                            ss.WriteLine(sRTF.Replace("\par", "\par" & vbCrLf))

                            sWriting = sKeep
                        End If

                        ' Reads ahead, buffering the new section in sWriting, until a line with
                        ' "AYE:" gives its key. A "Date Prepared:" line met on the way supplies
                        ' its Name and EffectiveDate nodes. At end of input the buffer is written
                        ' to the current file and the whole split ends.
                        Do
                            sRTF = sr.ReadLine
                            If sRTF Is Nothing Then
                                ss.Write(sWriting)
                                Exit While
                            End If
                            ' IndexOf greater than 0 requires text before the label, so a line
                            ' that starts with the label is ignored.
                            If sRTF.ToUpper.IndexOf("DATE PREPARED:") > 0 Then
                                sName = StripFromRTF(sRTF, 0, sRTF.ToUpper.IndexOf("DATE PREPARED") - 1)
                                ' Drops the first four characters of the text before the label,
                                ' keeping the rest as the name.
                                sName = sName.Remove(0, 4)
                                name = CreateNodeElem("Name", sName)
680:                            edate = CreateNodeElem("EffectiveDate", StripFromRTF(sRTF, sRTF.ToUpper.IndexOf("DATE PREPARED:") + 15, 10))
690:
                            End If
700:                        sWriting = sWriting & sRTF.Replace("\par", "\par" & vbCrLf)
710:                        If sRTF.IndexOf("AYE:") > 0 Then
720:                            sTempNameTrimed = StripFromRTF(sRTF, 0, sRTF.IndexOf("AYE:") - 1)
730:                            Exit Do
                            End If
750:
                        Loop

760:                    If sTempName = sTempNameTrimed Then
770:                        ss.Write("\page" & sWriting)
780:                        If fnode.SelectSingleNode("Name") Is Nothing And _
                                fnode.SelectSingleNode("EffectiveDate") Is Nothing Then
790:                            fnode.AppendChild(name)
800:                            fnode.AppendChild(edate)
810:
                            End If
820:
                        Else
830:                        ss.WriteLine("}}")
840:                        ss.Close()
850:                        sOutputFile = "NGB_" & Replace(sTempName, "-", "") & "_" & Date.Now.ToString("MMddyyyyhhmmssfff") & "_" & count & ".rtf"
860:                        File.Move(sFolder & sTrimedfile, sFolder & sOutputFile)
870:                        fnode.AppendChild(CreateNodeElem("ID", count & Replace(sTempName, "-", "").Substring(0, 4)))
880:                        fnode.Attributes.Append(CreateNodeAttr("FileName", sFolder & sOutputFile))
890:                        psnode.AppendChild(fnode)
900:                        count = count + 1
910:                        sTrimedfile = "NGB_" & Date.Now.ToString("MMddyyyyhhmmssfff") & "_" & count & ".rtf"

920:                        ss = New StreamWriter(New FileStream(sFolder & sTrimedfile, FileMode.OpenOrCreate))
930:                        ss.WriteLine(sPre)
940:                        ss.WriteLine(sWriting.Replace("\page", ""))
950:                        fnode = CreateNodeElem("File", "")
                            ' After a new file is started, the name and date read during the
                            ' look-ahead go to the new record if it has none yet.
                            If fnode.SelectSingleNode("Name") Is Nothing And _
                                fnode.SelectSingleNode("EffectiveDate") Is Nothing Then

                                fnode.AppendChild(name)
                                fnode.AppendChild(edate)
                            End If
1000:
                        End If
1010:
                    End If
1020:               If sRTF.IndexOf("AYE:") > 0 Then
1030:                   sTempName = StripFromRTF(sRTF, 0, sRTF.IndexOf("AYE:") - 1)
1040:                   If fnode.SelectSingleNode("SSN") Is Nothing Then
1050:                       fnode.AppendChild(CreateNodeElem("SSN", sTempName))
1060:
                        End If
1070:                   If lineHasAYE = 1 Then
                            'Skip any empty lines following this AYE line
1080:                       sRTF = sr.ReadLine
1090:
                        End If
1100:
                    End If
1110:               If sRTF.ToUpper.IndexOf("DATE PREPARED:") > 0 Then
1120:                   sName = StripFromRTF(sRTF, 0, sRTF.ToUpper.IndexOf("DATE PREPARED:") - 1)
                        ' Same four-character trim as in the look-ahead; the date here is read as
                        ' ten characters from nineteen past the label start.
                        sName = sName.Substring(4)
                        fnode.AppendChild(CreateNodeElem("Name", sName))
                        fnode.AppendChild(CreateNodeElem("EffectiveDate", StripFromRTF(sRTF, sRTF.ToUpper.IndexOf("DATE PREPARED:") + 19, 10)))

                    End If

                    ' The current line is copied to the open output file after any key, name or
                    ' date nodes are taken from it.
                    ss.WriteLine(sRTF)
                End While
                ' sTempName holds the key of the last section; compared with "" it is False for
                ' Nothing and empty, so a body without a key line adds no File. ID joins count
                ' with the first four dash-free key characters: count 3 and key 111-22-3333 give
                ' "31112".
                If sTempName > "" Then
                    sOutputFile = "NGB_" & Replace(sTempName, "-", "") & "_" & Date.Now.ToString("MMddyyyyhhmmssfff") & "_" & count & ".rtf"
                    fnode.AppendChild(CreateNodeElem("ID", count & Replace(sTempName, "-", "").Substring(0, 4)))
                    fnode.Attributes.Append(CreateNodeAttr("FileName", sFolder & sOutputFile))
                    psnode.AppendChild(fnode)
                End If
            End If

            ' Closing before the rename releases the temporary file; the Finally block closes both
            ' streams again on every path.
            ss.Close()
            sr.Close()
            ' Without a heading or a key the temporary file is deleted; otherwise it is renamed to
            ' the name already stored in the last File node's FileName attribute.
            If Writing = 1 OrElse sTempName = "" Then
                File.Delete(sFolder & sTrimedfile)
            Else
                File.Move(sFolder & sTrimedfile, sFolder & sOutputFile)
            End If

            If Writing = 0 Then
                Return psnode
            Else
                Return Nothing
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".ProcessFile"
            End If

            HandleEx(ex, Erl)
        Finally
            If ss IsNot Nothing Then ss.Close()
            If sr IsNot Nothing Then sr.Close()
        End Try
    End Function

    ''' <summary>
    ''' Loads the RTF text into a RichTextBox to get its plain text and writes that as UTF-8 bytes
    ''' into ms; the stream is left at its end, so callers rewind it before reading.
    ''' </summary>
    Public Function Remove_RTF_Format(ByVal filename As String,
                                           ByRef ms As MemoryStream) As Object

        Dim rtb As RichTextBox
        rtb = New RichTextBox
        Dim sPlainText As String

        Dim sRtfFileContent As String
        sRtfFileContent = System.IO.File.ReadAllText(filename)

        rtb.Rtf = sRtfFileContent
        sPlainText = rtb.Text
        rtb.Dispose()

        Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim bytes As Byte()
        bytes = enc.GetBytes(sPlainText)

        ms.Write(bytes, 0, bytes.Length)
    End Function

    ''' <summary>
    ''' Plain-text pass that fills lRPAMSoldier with one entry per run of lines sharing the same
    ''' key, with Name and EffectiveDate taken from its first "Date Prepared:" line. The key is the
    ''' text before "AYE:" or "Output Reason:", or the line after "Date Prepared:". IDs follow
    ''' output order, so ProcessFileRCAS8 can match them with its own counter. A bad key shows a
    ''' message, sets bInvalidEntryfound and returns early with the list partly filled.
    ''' </summary>
    Public Sub Process_File_Without_RTF_Format(ByVal filename As String,
                                          ByRef lRPAMSoldier As List(Of RPAMSoldiers),
                                           ByRef bInvalidEntryfound As Boolean)

        Dim sInputLine As String = ""
        Dim sName As String
        Dim sNameTemp As String = ""
        Dim lineHasAYE As Boolean = False
        Dim sAYE As String = ""
        Dim sTempName As String = ""
        Dim soldierRecord As New SoldierRecord
        Dim oRPAMSoldier As New RPAMSoldiers
        Dim lcount As Integer = 0

        Dim ms As New IO.MemoryStream
        Call Remove_RTF_Format(filename, ms)

        ' Remove_RTF_Format leaves the stream positioned at its end; rewinding lets the reader see
        ' the text from the start.
        ms.Position = 0

        Dim sr As New StreamReader(ms)

        ' Anchored pattern: after trimming, a key must be exactly three, two and four digits
        ' separated by dashes.
        Dim reSSN As Regex = New Regex("^\d{3}-\d{2}-\d{4}$", RegexOptions.IgnoreCase Or
                                     RegexOptions.Compiled)

        Try
            While sr.Peek >= 0
                ' A line break is appended to each line, so a read line is never empty; candidate
                ' values are trimmed before the numeric checks.
                sInputLine = sr.ReadLine & vbNewLine
                ' After a "Date Prepared:" line, the next line is kept once as a candidate key,
                ' for layouts that put the key on its own line.
                If lineHasAYE And sNameTemp = "" Then
                    sNameTemp = sInputLine
                End If

                ' Finding the label here clears the candidate and arms the capture above for the
                ' following line.
                If sInputLine.IndexOf("Date Prepared:") > 0 Then
                    lineHasAYE = True
                    sNameTemp = ""

                End If

                ' Either label marks a key line. The text before the label, stripped of RTF,
                ' becomes the new key only when it differs from the current key and is numeric
                ' once dashes are removed.
                If sInputLine.IndexOf("AYE:") > 0 Or sInputLine.IndexOf("Output Reason:") > 0 Then
                    If sInputLine.IndexOf("AYE:") > 0 Then
                        If StripFromRTF(sInputLine, 0, sInputLine.IndexOf("AYE:") - 1) <> sAYE Then


                            If IsNumeric(StripFromRTF(sInputLine, 0, sInputLine.IndexOf("AYE:") - 1).Replace("-", "")) Then
                                sAYE = StripFromRTF(sInputLine, 0, sInputLine.IndexOf("AYE:") - 1)

                                ' A value can pass IsNumeric and still fail here: "11122-3333" is
                                ' numeric without its dash but lacks the 3-2-4 layout, so the
                                ' method reports it and stops.
                                If Not reSSN.IsMatch(sAYE.Trim) Then

                                    MessageBox.Show("Invalid SSN for the Soldier " & sName & ". Please review the document and retry.", "Error", MessageBoxButtons.OK)
                                    bInvalidEntryfound = True
                                    Exit Sub

                                End If

                            Else
                                'Get SSN from previous line
                                If StripFromRTF(sNameTemp, 0, sInputLine.IndexOf("AYE:") - 1) = "" Then
                                    MessageBox.Show("Invalid SSN for the Soldier " & sName & ". Please review the document and retry.", "Error", MessageBoxButtons.OK)
                                    bInvalidEntryfound = True
                                    Exit Sub
                                End If
                            End If
                        End If

                    ElseIf sInputLine.IndexOf("Output Reason:") > 0 Then

                        If StripFromRTF(sInputLine, 0, sInputLine.IndexOf("Output Reason:") - 1) <> sAYE Then
                            If IsNumeric(StripFromRTF(sInputLine, 0, sInputLine.IndexOf("Output Reason:") - 1).Replace("-", "")) Then
                                sAYE = StripFromRTF(sInputLine, 0, sInputLine.IndexOf("Output Reason:") - 1)

                                If Not reSSN.IsMatch(sAYE.Trim) Then

                                    MessageBox.Show("Invalid SSN for the Soldier " & sName & ". Please review the document and retry.", "Error", MessageBoxButtons.OK)
                                    bInvalidEntryfound = True
                                    Exit Sub

                                End If

                            Else
                                'Get SSN from previous line
                                If StripFromRTF(sNameTemp, 0, sInputLine.IndexOf("Output Reason:") - 1) = "" Then
                                    MessageBox.Show("Invalid SSN for the Soldier " & sName & ". Please review the document and retry.", "Error", MessageBoxButtons.OK)
                                    bInvalidEntryfound = True
                                    Exit Sub
                                End If
                            End If
                        End If


                    End If

                    ' The candidate line after "Date Prepared:" becomes the key when it is numeric
                    ' once dashes are removed; until then lineHasAYE stays set and the check
                    ' repeats on later label lines.
                    If lineHasAYE = True Then
                        If IsNumeric(sNameTemp.Replace("-", "").Trim) Then
                            sAYE = sNameTemp.Trim
                            lineHasAYE = False
                        End If
                    End If

                    ' When the key moves away from a non-empty previous key, the finished record
                    ' is stored under that previous key, and a new record starts for the new key
                    ' with the next ID.
                    If sTempName > "" AndAlso sAYE <> sTempName Then

                        oRPAMSoldier = New RPAMSoldiers With {.ID = lcount,
                                                                .Name = soldierRecord.Name,
                                                                .SSN = sTempName,
                                                                .EffectiveDate = soldierRecord.EffectiveDate}
                        lRPAMSoldier.Add(oRPAMSoldier)
                        soldierRecord = New SoldierRecord With {.SSN = sAYE}
                        lcount = lcount + 1
                    End If
                End If

                ' sTempName keeps the key as it stood after this line, so the comparison above
                ' fires on the line where the key changes.
                sTempName = sAYE

                If sInputLine.ToUpper.IndexOf("DATE PREPARED:") > 0 Then
                    sName = ""
                    sName = StripFromRTF(sInputLine, 0, sInputLine.ToUpper.IndexOf("DATE PREPARED:") - 1)
                    sName = sName.Trim
                    ' Name and EffectiveDate are taken only from a record's first "Date Prepared:"
                    ' line; later pages for the same soldier do not overwrite them.
                    If IsNothing(soldierRecord.Name) Then
                        If sName.Trim > "" AndAlso sName.Length > 3 Then
                            ' Drops a leading three-character token followed by a space: "XYZ REST
                            ' OF NAME" becomes "REST OF NAME".
                            If sName.Substring(3, 1) = " " Then
                                sName = sName.Substring(4)
                            End If
                        End If

                        soldierRecord.Name = sName

                    End If

                    If IsNothing(soldierRecord.EffectiveDate) Then
                        Dim vEffectiveDate As String
                        ' Reads up to twenty characters after the fourteen-character label and
                        ' strips RTF from them. The value is kept only when IsDate accepts it,
                        ' stored as yyyyMMdd text.
                        vEffectiveDate = StripFromRTF(sInputLine, sInputLine.ToUpper.IndexOf("DATE PREPARED:") + 14, 20)
                        If vEffectiveDate <> "" And IsDate(vEffectiveDate) Then

                            Dim dtEffectiveDate As Date
                            dtEffectiveDate = CDate(vEffectiveDate)
                            If Not IsDBNull(dtEffectiveDate) Then
                                Dim ddte As String
                                ddte = Format(dtEffectiveDate, "yyyyMMdd")
                                soldierRecord.EffectiveDate = Format(dtEffectiveDate, "yyyyMMdd")
                            End If
                        End If

                    End If
                End If
            End While

            sr.Dispose()
            sr.Close()

            ' The final record takes the counter plus one. With earlier records numbered 0 and 1,
            ' lcount is 2 after the loop and the last entry gets ID 3, the number ProcessFileRCAS8
            ' reaches by incrementing before its final lookup.
            lcount = lcount + 1
            oRPAMSoldier = New RPAMSoldiers With {.ID = lcount,
                                                    .Name = soldierRecord.Name,
                                                    .SSN = sAYE,
                                                    .EffectiveDate = soldierRecord.EffectiveDate}

            lRPAMSoldier.Add(oRPAMSoldier)

        Catch ex As Exception

            Throw ex

        End Try


    End Sub
    ''' <summary>
    ''' Splits an RTF report into per-soldier RTF files when NGB_VERSION is 2. It first runs the
    ''' plain-text pass and returns Nothing if that pass found an invalid key. It then reads the raw
    ''' RTF line by line into a StringBuilder. On each key change it writes the buffered pages as a
    ''' standalone RTF document, adds a File element for the matching soldier entry, and carries the
    ''' trailing heading section into the next buffer.
    ''' </summary>
    Public Function ProcessFileRCAS8(ByVal filename As String) As XmlNode
        ' lfileCounter counts files written for this input and is the ID looked up in lRPAMSoldier
        ' for each one.
        Dim lfileCounter As Integer = 0
        Try
            Dim sInputLine As String
            Dim sTempName As String = ""
            Dim sNameTemp As String = ""
            Dim lineHasAYE As Boolean = False
            Dim sAYE As String = ""
            Dim sOutputFile As String
            Dim sFholder As String
            Dim secondpart As String = ""
            Dim soldierRecord As New SoldierRecord
            Dim sbRecord As New StringBuilder
            Dim ss As StreamWriter
            Dim colNode As XmlNode
            Dim fnode As XmlNode
            Dim sPrefix As String = ""
            Dim sLineFromSR As String
            Dim icountLineReplaced As Integer = 0
            Dim oRPAMSoldier As RPAMSoldiers
            Dim lInvalidEntryFound As Boolean = False


            sFholder = twGlobal.PERMSTempWorkingFolder & "\RPAM\"
            Dim lRPAMSoldier As New List(Of RPAMSoldiers)
            Call Process_File_Without_RTF_Format(filename, lRPAMSoldier, lInvalidEntryFound)

            If lInvalidEntryFound Then
                Exit Function
            End If

            Dim sconLine As String = ""

            Dim rtb As RichTextBox
            rtb = New RichTextBox
            rtb.Dispose()

            Dim sRtfFileContent As String
            sRtfFileContent = System.IO.File.ReadAllText(filename)

            ' "\pard" contains "\par", so a plain replace would split it into "\par" and "d". The
            ' three paragraph-default forms are first swapped for placeholders, longest first,
            ' because the shorter forms lie inside the longer ones. Each remaining "\par" then
            ' gets a line break after it, and the placeholders are restored with a line break
            ' after each.
            sRtfFileContent = sRtfFileContent.Replace("\par \pard", "DONOTREPLACEMELNODORONE" & vbNewLine)
            sRtfFileContent = sRtfFileContent.Replace("\pard\plain", "DONOTREPLACEMELNODORTWO" & vbNewLine)
            sRtfFileContent = sRtfFileContent.Replace("\pard", "DONOTREPLACEMELNODORTHREE" & vbNewLine)

            sRtfFileContent = sRtfFileContent.Replace("\par", "\par" & vbNewLine)
            sRtfFileContent = sRtfFileContent.Replace("DONOTREPLACEMELNODORONE", "\par \pard")
            sRtfFileContent = sRtfFileContent.Replace("DONOTREPLACEMELNODORTWO", "\pard\plain")
            sRtfFileContent = sRtfFileContent.Replace("DONOTREPLACEMELNODORTHREE", "\pard")

            Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
            Dim bytes As Byte()
            bytes = enc.GetBytes(sRtfFileContent)

            Dim ms As New IO.MemoryStream
            ms.Write(bytes, 0, bytes.Length)
            ms.Position = 0
            Dim sr As New StreamReader(ms, enc)

            While True

                sLineFromSR = sr.ReadLine


                ' Lines before the first "\sectd " form the document prefix. sPrefix joins them
                ' without breaks for reuse as the header of every output, while sbRecord keeps
                ' them with breaks plus the "\sectd " line itself.
                If sLineFromSR.IndexOf("\sectd ") >= 0 Then


                    sbRecord.Append(sLineFromSR & vbNewLine)
                    Exit While

                End If


                sPrefix = sPrefix & sLineFromSR

                sbRecord.Append(sLineFromSR & vbNewLine)

            End While

            ' Set up an xml node to contain all of the soldier's files
            colNode = CreateNodeElem("Files", "")

            ' A line that is exactly a key in 3-2-4 form marks the key as standing on its own
            ' line.
            Dim reSSN As Regex = New Regex("^\d{3}-\d{2}-\d{4}$", RegexOptions.IgnoreCase Or
                                         RegexOptions.Compiled)


            Dim RTFHeader As String = ""

            While sr.EndOfStream = False


                Try

                    ' Appending the break here keeps line breaks intact in the text buffered into
                    ' sbRecord.
                    sInputLine = sr.ReadLine & vbNewLine

                    If sInputLine = "" Then

                    Else

                        If lineHasAYE = True And sNameTemp = "" Then
                            sNameTemp = sInputLine
                        End If

                        ' A line holding only a key sets it at once through the check below. A
                        ' labelled line supplies the text before "AYE:" or "Output Reason:" when
                        ' that text differs from the current key and is numeric once dashes are
                        ' removed.
                        If reSSN.IsMatch(sInputLine.Trim) Then
                            lineHasAYE = True
                            sNameTemp = sInputLine
                        ElseIf sInputLine.IndexOf("AYE:") > 0 Or sInputLine.IndexOf("Output Reason:") > 0 Then
                            ' check if sAYE or sSSN has changed...
                            If sInputLine.IndexOf("AYE:") > 0 Then
                                If StripFromRTF(sInputLine, 0, sInputLine.IndexOf("AYE:") - 1) <> sAYE Then
                                    If IsNumeric(StripFromRTF(sInputLine, 0, sInputLine.IndexOf("AYE:") - 1).Replace("-", "")) Then
                                        sAYE = StripFromRTF(sInputLine, 0, sInputLine.IndexOf("AYE:") - 1)
                                    End If
                                End If
                            ElseIf sInputLine.IndexOf("Output Reason:") > 0 Then
                                If StripFromRTF(sInputLine, 0, sInputLine.IndexOf("Output Reason:") - 1) <> sAYE Then
                                    If IsNumeric(StripFromRTF(sInputLine, 0, sInputLine.IndexOf("Output Reason:") - 1).Replace("-", "")) Then
                                        sAYE = StripFromRTF(sInputLine, 0, sInputLine.IndexOf("Output Reason:") - 1)
                                    End If
                                End If
                            End If

                            ' Copying the key into sNameTemp lets the check below re-trim it; if
                            ' the key is empty or not numeric, lineHasAYE stays set until a
                            ' numeric candidate arrives.
                            lineHasAYE = True
                            sNameTemp = sAYE
                        End If

                        If lineHasAYE = True Then
                            If IsNumeric(sNameTemp.Replace("-", "").Trim) Then
                                sAYE = sNameTemp.Trim
                                lineHasAYE = False
                            End If
                        End If

                        ' A change away from a non-empty key closes the buffered file. The cut
                        ' point is the end of the line holding the last "PAGE" in the buffer. Text
                        ' before the first "ARMY NATIONAL GUARD" is dropped, "}}" closes the open
                        ' groups, and the RTF header is put in front.
                        If sTempName > "" AndAlso sAYE <> sTempName Then
                            ' This will write the file into disk every time a new sAYE is found

                            ' Find the position of the end of the last page
                            Dim pageBreak1 As Integer = sbRecord.ToString().LastIndexOf("PAGE")
                            ' Find the start of the next line after the end of the last page
                            pageBreak1 = sbRecord.ToString().IndexOf(vbNewLine, pageBreak1) + vbNewLine.Length

                            ' Get the first part of the partially completed File
                            secondpart = sbRecord.ToString().Substring(0, pageBreak1)
                            ' Add in the closing bracket for the last TEXTBOXX
                            secondpart &= vbNewLine & "}}" & vbNewLine

                            ' pageBreak11 is the start of the line containing the last heading;
                            ' everything from there, kept in pageBreak21, seeds the next buffer so
                            ' that section opens the next file.
                            Dim pageBreak11 As Integer = sbRecord.ToString().LastIndexOf("ARMY NATIONAL GUARD")

                            pageBreak11 = sbRecord.ToString.LastIndexOf(vbNewLine, pageBreak11) + vbNewLine.Length

                            Dim pageBreak21 As String = sbRecord.ToString.Substring(pageBreak11)

                            ' Trimming to the first heading removes the buffered prefix, which the
                            ' header built below supplies again.
                            secondpart = secondpart.Remove(0, secondpart.ToString.IndexOf("ARMY NATIONAL GUARD"))

                            'Create the header of the RTF file
                            If sPrefix.Trim = "{\rtf1 \deff0{\fonttbl {\f0\froman\fcharset0\fprq2{\*\panose 02020603050405020304}Times New Roman;}{\f6\fmodern\fcharset0\fprq1{\*\panose 00000000000000000000}Courier;}}\margl1008\margr1008\margt1438\margb500 \pard\plain \sl150\slmult0 \widctlpar\adjustright\fs20\cgrid {\f0" Then
                                ' When the prefix matches one exact known header string, the
                                ' section settings follow it on new lines; any other prefix gets
                                ' paragraph and section settings appended inline.
                                RTFHeader = sPrefix & vbNewLine & "\sectd \marglsxn1008\margrsxn1008\margtsxn1440\margbsxn500\linex0\sectdefaultcl" & vbNewLine & "\qc "
                            Else
                                RTFHeader = sPrefix & " \sl150\slmult0 \widctlpar\adjustright\fs20\cgrid {\f0 \sectd \marglsxn1008\margrsxn1008\margtsxn1440\margbsxn500\linex0\sectdefaultcl  \qc "
                            End If

                            ' Prepend the header to the file content
                            secondpart = secondpart.Insert(0, RTFHeader)

                            ' Create the filename for the next file we shall make
                            sOutputFile = "NGB_" & Replace(sTempName, "-", "") & "_" & Date.Now.ToString("MMddyyyyhhmmssfff") & "_" & count & ".rtf"

                            ' Write the 2nd part of the file
                            Using l_oFileStream As New FileStream(sFholder & sOutputFile, FileMode.OpenOrCreate)
                                Using oWriter As New StreamWriter(l_oFileStream)
                                    oWriter.WriteLine(secondpart)
                                    oWriter.Dispose()
                                End Using
                            End Using

                            ' The plain-text entry whose ID equals lfileCounter describes this
                            ' file; both sides count from 0 in output order, and when there is no
                            ' match the file is written but gets no File element.
                            oRPAMSoldier = lRPAMSoldier.Find(Function(oRecord As RPAMSoldiers)
                                                                 Return oRecord.ID = lfileCounter
                                                             End Function)
                            If Not (oRPAMSoldier Is Nothing) Then
                                fnode = CreateNodeElem("File", "")
                                fnode.AppendChild(CreateNodeElem("SSN", oRPAMSoldier.SSN))

                                fnode.AppendChild(CreateNodeElem("Name", oRPAMSoldier.Name))
                                fnode.AppendChild(CreateNodeElem("EffectiveDate", oRPAMSoldier.EffectiveDate))

                                ' ID joins count with the first four dash-free key characters, or
                                ' with the whole key when it is shorter: count 5 and "111-22-3333"
                                ' give "51112".
                                If Not (oRPAMSoldier.SSN Is Nothing) AndAlso Replace(oRPAMSoldier.SSN, "-", "").Length > 3 Then
                                    fnode.AppendChild(CreateNodeElem("ID", count & Replace(oRPAMSoldier.SSN, "-", "").Substring(0, 4)))
                                Else
                                    fnode.AppendChild(CreateNodeElem("ID", count & Replace(oRPAMSoldier.SSN, "-", "")))
                                End If

                                fnode.Attributes.Append(CreateNodeAttr("FileName", sFholder & sOutputFile))

                                colNode.AppendChild(fnode)

                            End If


                            secondpart = ""

                            ' Increment the count
                            count = count + 1
                            ' count keeps names and IDs distinct across the whole directory run,
                            ' while lfileCounter keeps the match with the plain-text list for this
                            ' input.
                            lfileCounter = lfileCounter + 1
                            ' Set up a new StringBuilder to build a new partial file

                            sbRecord = New StringBuilder
                            ' The new buffer starts with the prefix and the carried heading
                            ' section; the current line is appended after sTempName is updated.
                            sbRecord.Append(sPrefix)
                            sbRecord.Append(pageBreak21)
                            pageBreak21 = ""
                            ' Set up the new soldierRecord
                            soldierRecord = New SoldierRecord With {.SSN = sAYE}


                        End If

                    End If

                    sTempName = sAYE

                    sbRecord.Append(sInputLine)


                    If sInputLine.IndexOf("\pard") = 0 Then

                        If Not sInputLine.EndsWith("\par") Then
                            If sInputLine.EndsWith("\tx9180") Then
                                sbRecord.Append(" ")
                            End If
                        End If
                    End If


                Catch ex As Exception

                    ' A failure on one line is shown with the file counter, and the loop moves on
                    ' to the next line instead of abandoning the split.
                    Dim sErr As String = ""
                    sErr = ex.Message

                    If Not ex.InnerException Is Nothing Then
                        sErr &= " InnerException:" & ex.InnerException.Message
                    End If

                    Windows.Forms.MessageBox.Show("An error has ocurred when processing the file #" & lfileCounter.ToString & " " & sErr)


                End Try

            End While

            ' Whatever remains in the buffer after the last key change becomes the final file. It
            ' is built like the others except that no page cut is made and the name uses the
            ' current key.
            secondpart &= sbRecord.ToString()

            secondpart &= "}}"

            secondpart = secondpart.Remove(0, secondpart.ToString.IndexOf("ARMY NATIONAL GUARD"))

            'Create the header of the RTF file
            RTFHeader = ""
            If sPrefix.Trim = "{\rtf1 \deff0{\fonttbl {\f0\froman\fcharset0\fprq2{\*\panose 02020603050405020304}Times New Roman;}{\f6\fmodern\fcharset0\fprq1{\*\panose 00000000000000000000}Courier;}}\margl1008\margr1008\margt1438\margb500 \pard\plain \sl150\slmult0 \widctlpar\adjustright\fs20\cgrid {\f0" Then
                RTFHeader = sPrefix & vbNewLine & "\sectd \marglsxn1008\margrsxn1008\margtsxn1440\margbsxn500\linex0\sectdefaultcl" & vbNewLine & "\qc "
            Else
                RTFHeader = sPrefix & " \sl150\slmult0 \widctlpar\adjustright\fs20\cgrid {\f0 \sectd \marglsxn1008\margrsxn1008\margtsxn1440\margbsxn500\linex0\sectdefaultcl  \qc "
            End If

            secondpart = secondpart.Insert(0, RTFHeader)

            ' Create the filename for the next file we shall make
            sOutputFile = "NGB_" & Replace(sAYE, "-", "") & "_" & Date.Now.ToString("MMddyyyyhhmmssfff") & "_" & count & ".rtf"

            ' Write the 2nd part of the file
            ss = New StreamWriter(New FileStream(sFholder & sOutputFile, FileMode.OpenOrCreate))
            ss.WriteLine(secondpart)
            ss.Flush()
            ss.Close()


            ' Incremented before the lookup to reach the plain-text list's last ID: after matching
            ' 0 and 1 in the loop, the counter becomes 3.
            lfileCounter = lfileCounter + 1

            oRPAMSoldier = lRPAMSoldier.Find(Function(oRecord As RPAMSoldiers)
                                                 Return oRecord.ID = lfileCounter
                                             End Function)
            If Not (oRPAMSoldier Is Nothing) Then
                fnode = CreateNodeElem("File", "")
                fnode.AppendChild(CreateNodeElem("SSN", oRPAMSoldier.SSN))

                fnode.AppendChild(CreateNodeElem("Name", oRPAMSoldier.Name))
                fnode.AppendChild(CreateNodeElem("EffectiveDate", oRPAMSoldier.EffectiveDate))

                If Not (oRPAMSoldier.SSN Is Nothing) AndAlso Replace(oRPAMSoldier.SSN, "-", "").Length > 3 Then
                    fnode.AppendChild(CreateNodeElem("ID", count & Replace(oRPAMSoldier.SSN, "-", "").Substring(0, 4)))
                Else
                    fnode.AppendChild(CreateNodeElem("ID", count & Replace(oRPAMSoldier.SSN, "-", "")))
                End If

                fnode.Attributes.Append(CreateNodeAttr("FileName", sFholder & sOutputFile))

                colNode.AppendChild(fnode)

            End If


            sr.Dispose()
            sr.Close()

            If Not IsNothing(colNode) Then
                Return colNode
            End If

        Catch ex As Exception

            ' Errors outside the per-line handler end the split: the user sees the message, and a
            ' wrapping exception naming the input file goes to HandleEx.
            Dim sErr As String = ""
            sErr = ex.Message

            If Not ex.InnerException Is Nothing Then
                sErr &= " InnerException:" & ex.InnerException.Message
            End If

            Windows.Forms.MessageBox.Show("An error has ocurred when processing the file #" & lfileCounter.ToString & " " & sErr)

            Dim lex = New Exception("An error occurred while parsing through the RPAM file, " & filename & ".  Make sure that only 23A files are in this folder!" & vbNewLine & ex.Message, ex)

            If ex.Source.Substring(0, 1) <> "*" Then
                lex.Source = "*" & TypeName(Me) & ".ProcessFileRCAS8"
            End If

            HandleEx(lex, Erl)
        End Try
    End Function
    ''' <summary>
    ''' Builds a namespace-free element owned by xDoc with value as its text, so xDoc must be set
    ''' before any call.
    ''' </summary>
    Public Function CreateNodeElem(name As String, value As String) As XmlNode
        Try
            Dim psnode As XmlNode = Me.xDoc.CreateNode(XmlNodeType.Element, "", name, "")
            psnode.InnerText = value
            Return psnode
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".CreateNodeElem"
            End If
            HandleEx(ex, Erl)
        End Try
    End Function
    ''' <summary>
    ''' Builds a namespace-free attribute owned by xDoc, which callers add to an element's
    ''' Attributes collection.
    ''' </summary>
    Public Function CreateNodeAttr(name As String, value As String) As XmlNode
        Try
            Dim psnode As XmlNode = Me.xDoc.CreateNode(XmlNodeType.Attribute, "", name, "")
            psnode.Value = value
            Return psnode
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".CreateNodeAttr"
            End If
            HandleEx(ex, Erl)
        End Try
    End Function
    ''' <summary>
    ''' Prints an existing file through the supplied twWord instance to the printer from
    ''' GetExportPrinter, between calls to modGeneral.PrintJobStarting with outfile and
    ''' WaitForPrintJobToComplete; a missing file only shows a message.
    ''' </summary>
    Public Sub PrintToTIFF(ByVal filename As String, outfile As String, ByRef oWordApp As twWord)

        If System.IO.File.Exists(filename) Then

            Try
                Dim oPrinterSettings As Printing.PageSettings

                oPrinterSettings = New Printing.PageSettings
                modGeneral.PrintJobStarting(outfile)
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                oWordApp.PrintADocument(filename, GetExportPrinter)
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                modGeneral.WaitForPrintJobToComplete()

            Catch ex As Exception
                If ex.Source.Substring(0, 1) <> "*" Then
                    ex.Source = "*" & TypeName(Me) & ".PrintToTIFF" & CStr(Erl)
                End If
                HandleEx(ex, Erl)
            Finally

            End Try

        Else
            MessageBox.Show("File " & filename & " does not exist.")
        End If

    End Sub
    ''' <summary>
    ''' Cuts a piece of an RTF line and reduces it to text. Each control word from a backslash to
    ''' the next space is replaced by that space, then braces, "\par", "\tab" and outer blanks are
    ''' removed. For "{\b 111-22-3333}" the scan gives "{ 111-22-3333}" and the result is
    ''' "111-22-3333". A length of -1, or one past the end, takes the rest of the line.
    ''' </summary>
    Public Function StripFromRTF(ByRef sLineIn As String, lStartPos As Long,
                        Optional lLength As Long = -1) As String
        Try
            Dim sNarrative As String
            Dim sReturn As String
            Dim lPos As Integer = 0
            If lLength = -1 Or sLineIn.Length - lStartPos < lLength Then
                sReturn = sLineIn.Substring(CInt(lStartPos))
            Else
                sReturn = sLineIn.Substring(CInt(lStartPos), CInt(lLength))
            End If
            Do While lPos < sReturn.Length()
                If CStr(sReturn.Chars(lPos)) = "\" Then
                    Do While lPos < sReturn.Length() AndAlso sReturn.Chars(lPos) <> " "
                        lPos = lPos + 1
                    Loop
                End If
                If lPos < sReturn.Length() Then
                    sNarrative &= CStr(sReturn.Chars(lPos))
                End If
                lPos = lPos + 1
            Loop
            ' When the scan keeps nothing, as for "\b" alone with no space after it, sNarrative
            ' stays Nothing and the raw cut goes through the replacements instead.
            If sNarrative <> Nothing Then
                sReturn = sNarrative.Replace("{", "")
            End If
            sReturn = sReturn.Replace("}", "")
            sReturn = sReturn.Replace("\par", "")
            sReturn = sReturn.Replace("\tab", "")
            sReturn = sReturn.Trim
            Return sReturn
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".StripFromRTF" & CStr(Erl)
            End If
            HandleEx(ex, Erl)
        End Try
    End Function
    ''' <summary>
    ''' Builds an OLE DB connection string from configuration. "DirectToRCAS" gives a string for the
    ''' configured Oracle provider and server, and "LinkedServer" gives a SQL Server string on the
    ''' PERMSIntegrator catalog. Any other setting gives an empty string.
    ''' </summary>
    Private Function RPAMConnection() As String
        Try
            Dim l_sCN As String = ""

            If modConfig.GetValue(modConfig.enConfigKey.ORACLECNNTYPE) = "DirectToRCAS" Then
                l_sCN = "Provider=" & modConfig.GetValue(modConfig.enConfigKey.ORACLE_PROVIDER) & ";Data Source=" & modConfig.GetValue(modConfig.enConfigKey.ORACLE_SERVER) & ";"
                l_sCN &= "User Id=" & modConfig.GetValue(modConfig.enConfigKey.ORACLE_LOGIN) & ";Password=" & modConfig.GetValue(modConfig.enConfigKey.ORACLE_PASSWORD) & ";"
                l_sCN &= "OLEDB.NET=true"
            End If
            If modConfig.GetValue(modConfig.enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                l_sCN = "Provider=MSOLEDBSQL;data source=" & modConfig.GetValue(modConfig.enConfigKey.SQL_SERVER) & ";initial catalog=PERMSIntegrator;persist security info=False;user id=" & modConfig.GetValue(modConfig.enConfigKey.SQL_LOGIN) & ";password=" & modConfig.GetValue(modConfig.enConfigKey.SQL_PASSWORD)
            End If

            Return l_sCN
        Catch ex As Exception
            ' Tagged and rethrown, so callers of the query methods see connection-building
            ' failures.
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".RPAMConnection"
            End If
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the Content column of the first matching report row, or "" when there is no row or
    ''' the value is DBNull. Both dates are compared as MM/DD/YY text, so only the day matters.
    ''' </summary>
    Public Function Get_Report_Content(ByVal sREPORT_RUN_DT As Date,
                                        ByVal sSOLDIEROID As String,
                                        ByVal sLAST_CLOSE_AYEDT As Date) As String
        Dim sSQL As String = ""
        Dim oSQLCatalog As New twSQLCatalog
        Dim dtReportContent As DataTable = Nothing

        sSQL = oSQLCatalog.GetSQLStatement("SelectReportContent")

        sSQL &= " AND to_char(SR.REPORT_RUN_DT,'MM/DD/YY')  = '" & sREPORT_RUN_DT.ToString("MM/dd/yy").Trim & "'"
        ' Doubling single quotes keeps the soldier ID inside its SQL literal.
        sSQL &= " AND SR.SOLDIER_ID  = '" & Replace(sSOLDIEROID, "'", "''") & "'"
        sSQL &= " AND to_char(SR.ANNIVERSARY_YEAR_END_DT,'MM/DD/YY')  = '" & sLAST_CLOSE_AYEDT.ToString("MM/dd/yy").Trim & "'"

        If modConfig.GetValue(modConfig.enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
            ' For a linked server the whole statement runs through OPENQUERY on RCASDBOR, and its
            ' quotes are doubled again because the statement itself becomes a string literal in
            ' the outer query.
            sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & sSQL.Replace("'", "''") & "')"
        End If

        dtReportContent = modData.DataSQL(RPAMConnection, sSQL, CommandType.Text).Tables(0)

        If (Not dtReportContent Is Nothing) AndAlso dtReportContent.Rows.Count > 0 Then
            If Not IsDBNull(dtReportContent.Rows(0)("Content")) Then
                Return CStr(dtReportContent.Rows(0)("Content"))

            End If

        End If

        Return ""


    End Function

    ''' <summary>
    ''' Returns the statement GetFiles runs, before any linked-server wrapping. It is the catalog
    ''' query chosen by EFFECTIVEDATEFORRPAMNGB23, then the optional filter in parentheses, then an
    ''' ordering by UPC and newest report run date.
    ''' </summary>
    Public Function Get_SQL_Command(Optional ByVal sWhereClause As String = "") As String

        Dim oSQLCatalog As New twSQLCatalog
        Dim sSQL As String = ""

        Select Case modConfig.GetValue(modConfig.enConfigKey.EFFECTIVEDATEFORRPAMNGB23)
            Case "REPORT_RUN_DT"

                sSQL = oSQLCatalog.GetSQLStatement("SelectRPAMDtReportRunDt")

            Case "LAST_CLOSE_AYEDT"

                sSQL = oSQLCatalog.GetSQLStatement("SelectRPAMDtAYEDt")

        End Select


        If Len(sWhereClause) > 0 Then
            sSQL &= "and (" & sWhereClause & ")"
        End If

        sSQL &= " order by O.UPC,SR.REPORT_RUN_DT desc"

        Return sSQL

    End Function
    ''' <summary>
    ''' Lists report rows from the configured query and adds ExportDate and ExportTime text columns.
    ''' These are filled from the newest export_log entry whose soldier name and effective date
    ''' match the row; rows without a match leave them null.
    ''' </summary>
    Public Function GetFiles(Optional ByVal sWhereClause As String = "") As DataTable
        Try
            Dim l_sSQL As String = ""
            Dim oSQLCatalog As New twSQLCatalog
            Dim LastRPAMeffectiveDate As DateTime = Nothing
            Dim ssn As String = ""
            Dim dcEffectiveDate As DataColumn
            Dim dcExportDate As DataColumn
            Dim dt As DataTable
            Dim dtExportLog As DataTable
            Dim i As Integer
            Dim sExportLogSQLWhere As String
            Dim dExportDate As DateTime
            Dim dEffectivedate As DateTime
            Dim sDocType As String
            Dim sSoldierName As String


            Select Case modConfig.GetValue(modConfig.enConfigKey.EFFECTIVEDATEFORRPAMNGB23)
                Case "REPORT_RUN_DT"

                    l_sSQL = oSQLCatalog.GetSQLStatement("SelectRPAMDtReportRunDt")

                Case "LAST_CLOSE_AYEDT"

                    l_sSQL = oSQLCatalog.GetSQLStatement("SelectRPAMDtAYEDt")

            End Select


            If Len(sWhereClause) > 0 Then
                l_sSQL &= "and (" & sWhereClause & ")"
            End If

            l_sSQL &= " order by O.UPC,SR.REPORT_RUN_DT desc"


            If modConfig.GetValue(modConfig.enConfigKey.ORACLECNNTYPE) = "LinkedServer" Then
                l_sSQL = "SELECT * FROM OPENQUERY(RCASDBOR,'" & l_sSQL.Replace("'", "''") & "')"
            End If

            dt = modData.DataSQL(RPAMConnection, l_sSQL, CommandType.Text).Tables(0)

            ' dcEffectiveDate creates the ExportDate column and dcExportDate the ExportTime
            ' column, both typed as strings.
            dcEffectiveDate = New DataColumn("ExportDate", System.Type.GetType("System.String"))
            dcExportDate = New DataColumn("ExportTime", System.Type.GetType("System.String"))

            dt.Columns.Add(dcEffectiveDate)
            dt.Columns.Add(dcExportDate)

            sDocType = modConfig.GetValue(modConfig.enConfigKey.NGB23_DOC_TYPE)

            ' CONVERT style 112 gives yyyyMMdd text, the same form each report row's date is
            ' turned into below, so the two compare as strings. The whole log for the document
            ' type is loaded once and filtered in memory per row.
            l_sSQL = "SELECT Export_Date,Doc_Type,convert(nvarchar(8),Effective_Date,112) As Effective_Date,Soldier_Name FROM export_log Where Doc_Type = '" & Replace(sDocType, "'", "''") & "'"

            dtExportLog = modData.DataSQL(sCN, l_sSQL, CommandType.Text).Tables(0)

            For i = 0 To dt.Rows.Count - 1
                dExportDate = Nothing
                dEffectivedate = Nothing
                sSoldierName = ""
                sExportLogSQLWhere = ""
                sSoldierName = ""

                ' EffectiveDate must hold a date; a DBNull there makes the cast throw, and the
                ' whole call fails with the tagged exception.
                dEffectivedate = CType(dt.Rows(i)("EffectiveDate"), DateTime)
                sExportLogSQLWhere = dEffectivedate.ToString("yyyyMMdd")
                ' Names are compared with dashes removed and trimmed, so a match needs
                ' Soldier_Name stored in exactly that form.
                sSoldierName = dt.Rows(i)("Soldier").ToString.Replace("-", "").Trim

                ' Sorting by Export_Date descending makes FirstOrDefault pick the latest export.
                ' Column 0 of that row is Export_Date, which is split into yyyy-MM-dd and HH:mm:ss
                ' text.
                Dim foundRow As DataRow = dtExportLog.Select("Soldier_Name = '" + sSoldierName.Replace("'", "''") + "' AND Effective_Date = '" + sExportLogSQLWhere + "'", "Export_Date DESC").FirstOrDefault
                If foundRow IsNot Nothing Then
                    dt.Rows(i)("ExportDate") = Format(DateTime.Parse(foundRow(0)), "yyyy-MM-dd")
                    dt.Rows(i)("ExportTime") = Format(DateTime.Parse(foundRow(0)), "HH:mm:ss")
                End If

            Next i

            Return dt

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".GetFiles"
            End If

            Throw ex
        End Try

    End Function
End Class
