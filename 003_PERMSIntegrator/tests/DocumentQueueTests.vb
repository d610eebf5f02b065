Imports System.Reflection

''' <summary>
''' The document queue (Documents > Document Queue): documents queued with the order data set on them
''' in frmSoldier_Data, found by each criterion, changed and deleted.
''' </summary>
Public Class DocumentQueueTests

    ''' <summary>
    ''' Answers the file dialog with sFile, then frmSoldier_Data as a user does: picks the soldier,
    ''' chooses the document type from the list when it is listed (typing it when not), clicks into the
    ''' type's box and sets the effective date. The document name the dialog shows is returned.
    ''' </summary>
    Private Shared Function Answer(ByVal oForm As Form, ByVal sFile As String, ByVal sSoldier As String, ByVal sDocType As String, ByVal dtEffective As Date) As String
        ' The file dialog is found by its type name; the last control whose exact type is ComboBox
        ' takes the file path before Open, and Nothing is returned because this form has no
        ' document name.
        If oForm.GetType().Name = "DialogForm" Then
            oForm.Controls.OfType(Of ComboBox).Last(Function(o) o.GetType() Is GetType(ComboBox)).Text = sFile
            TestProgram.Click(oForm, "Open")
            Return Nothing
        End If
        ' Any other form is left unanswered.
        If TypeOf oForm IsNot frmSoldier_Data Then Return Nothing
        With CType(oForm, frmSoldier_Data)
            ' FindStringExact picks the soldier by exact text.
            .cmbSoldier.SelectedIndex = .cmbSoldier.FindStringExact(sSoldier)
            .cmbDocType.Focus()
            ' A type the list lacks (FindStringExact gives -1) is typed as text instead; the
            ' Awards document relies on this, and the type then appears in PERMS_DocumentTypes.
            If .cmbDocType.FindStringExact(sDocType) >= 0 Then .cmbDocType.SelectedIndex = .cmbDocType.FindStringExact(sDocType) Else .cmbDocType.Text = sDocType
            .cmbDocType.Select(0, 0)
            .dpEffectiveDate.Value = dtEffective
            .btnContinue.Focus()
            .btnContinue.PerformClick()
            ' DocumentName is read after Continue and becomes the caller's result.
            Return .DocumentName
        End With
    End Function

    ''' <summary>
    ''' A screen with two documents queued through Add: DOE JOHN's order1.pdf (Orders, listed) and ROE
    ''' JANE's award1.tif (Awards, a new type).
    ''' </summary>
    Private Shared Function QueueTwoDocuments(ByVal oServer As ScratchServer) As frmDocumentQueue
        Dim sMelnoDor As String = sCN().Replace("PERMSIntegrator", "MelnoDorServices")
        Dim ofrmQueue As New frmDocumentQueue

        ' Both soldiers are added with IsActive 1.
        ExecSQL(sMelnoDor, "INSERT INTO Personnel (PersonnelID, SSN, Name, IsActive) VALUES (NEWID(), '123456789', 'DOE JOHN', 1)")
        ExecSQL(sMelnoDor, "INSERT INTO Personnel (PersonnelID, SSN, Name, IsActive) VALUES (NEWID(), '987654321', 'ROE JANE', 1)")
        ' Only "Orders" is registered beforehand, so "Awards" takes the typed-text path of Answer.
        Insert_PERMS_Doc_Type(sCN(), "Orders")
        ofrmQueue.Show()
        ofrmQueue.oFileDialog.InitialDirectory = oServer.Folder
        For Each oCase In {New With {.File = "order1.pdf", .Soldier = "DOE JOHN", .DocType = "Orders", .Effective = #3/1/2011#},
                           New With {.File = "award1.tif", .Soldier = "ROE JANE", .DocType = "Awards", .Effective = #4/15/2011#}}
            Dim sFile As String = Path.Combine(oServer.Folder, oCase.File)
            Dim sShown As String = Nothing
            File.WriteAllText(sFile, "document")
            ' Each Add must show exactly the file dialog and then frmSoldier_Data; If keeps the
            ' name from frmSoldier_Data, because the dialog's answer returns Nothing.
            Assert.Equal({"DialogForm", "frmSoldier_Data"}, TestProgram.Answering(Sub() ofrmQueue.cmdAdd.PerformClick(),
                                                                                  Sub(oForm) sShown = If(Answer(oForm, sFile, oCase.Soldier, oCase.DocType, oCase.Effective), sShown)))
            Assert.Equal(oCase.File, sShown)
        Next
        Return ofrmQueue
    End Function

    Private Shared Function Rows(ByVal oServer As ScratchServer) As List(Of String)
        ' One string is built per queue row, ordered by name: substr keeps the date part of
        ' EffectiveDate, and replace strips the folder prefix, leaving the file name.
        Return oServer.Values("PERMSIntegrator", "SELECT Name || ' ' || SSN || ' ' || PERMSDocType || ' ' || substr(EffectiveDate, 1, 10) || ' ' || replace(DocumentPath, '" & oServer.Folder & "/', '') FROM Document_Queue ORDER BY Name")
    End Function

    Private Shared Function Find(ByVal ofrmQueue As frmDocumentQueue) As String()
        ' Find must show no dialog; the names are read before Clear resets the criteria for the
        ' next search.
        Assert.Empty(TestProgram.Answering(Sub() ofrmQueue.cmdFind.PerformClick()))
        Dim sNames As String() = CType(ofrmQueue.grdQueue.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(o) o("Name").ToString).ToArray()
        ofrmQueue.cmdClear.PerformClick()
        Return sNames
    End Function

    <Fact>
    Public Sub AddedDocuments_AreStoredWithTheDialogsData_AndFoundByEachCriterion()
        Using oServer As New ScratchServer
            Dim ofrmQueue As frmDocumentQueue = QueueTwoDocuments(oServer)

            Assert.Equal({"DOE JOHN 123456789 Orders 2011-03-01 order1.pdf", "ROE JANE 987654321 Awards 2011-04-15 award1.tif"}, Rows(oServer))
            Assert.Equal({"Awards", "Orders"}, oServer.Values("PERMSIntegrator", "SELECT DocType FROM PERMS_DocumentTypes ORDER BY DocType"))
            Assert.Equal(2, ofrmQueue.grdQueue.Rows.Count)

            ' Each criterion is tried alone, since Find clears the form after each search.
            ofrmQueue.txtSoldierName.Text = "doe"
            Assert.Equal({"DOE JOHN"}, Find(ofrmQueue))
            ofrmQueue.txtSoldierSSN.Text = "987-65-4321"
            Assert.Equal({"ROE JANE"}, Find(ofrmQueue))
            ofrmQueue.txtDocType.Text = "order"
            Assert.Equal({"DOE JOHN"}, Find(ofrmQueue))
            ' A start of 4/1/2011 keeps only the 4/15 document.
            ofrmQueue.dtStartEffective.Value = #4/1/2011#
            ofrmQueue.dtStartEffective.Checked = True
            Assert.Equal({"ROE JANE"}, Find(ofrmQueue))
            ' An end of 3/1/2011 still keeps the 3/1 document, so the end bound includes its own
            ' day.
            ofrmQueue.dtEndEffective.Value = #3/1/2011#
            ofrmQueue.dtEndEffective.Checked = True
            Assert.Equal({"DOE JOHN"}, Find(ofrmQueue))
            ofrmQueue.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickChangesADocumentsData_AndDeleteRemovesTheSelected()
        Using oServer As New ScratchServer
            Dim ofrmQueue As frmDocumentQueue = QueueTwoDocuments(oServer)
            Dim oGrid As Infragistics.Win.UltraWinGrid.UltraGrid = ofrmQueue.grdQueue
            ' The first visible column gives a cell on row 0 whose rectangle places the cursor
            ' inside it.
            Dim iColumn As Integer = oGrid.Columns.Cast(Of DataGridViewColumn).First(Function(o) o.Visible).Index
            Dim oCell As Drawing.Rectangle = oGrid.GetCellDisplayRectangle(iColumn, 0, False)
            Dim sShown As String = ""

            oGrid.CurrentCell = oGrid.Rows(0).Cells(iColumn)
            Cursor.Position = oGrid.PointToScreen(New Drawing.Point(oCell.X + 5, oCell.Y + 5))
            ' OnDoubleClick is protected, so it is invoked through reflection after the current
            ' cell and cursor are set on row 0.
            Assert.Equal({"frmSoldier_Data"}, TestProgram.Answering(Sub() GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oGrid, {EventArgs.Empty}),
                                                                    Sub(oForm)
                                                                        With CType(oForm, frmSoldier_Data)
                                                                            ' The dialog's pre-filled values are captured before
                                                                            ' the type and date are changed to Awards and
                                                                            ' 3/2/2011.
                                                                            sShown = .DocumentName & " " & .Soldier & " " & .cmbDocType.Text & " " & .dpEffectiveDate.Value.ToString("yyyy-MM-dd")
                                                                            .cmbDocType.SelectedIndex = .cmbDocType.FindStringExact("Awards")
                                                                            .dpEffectiveDate.Value = #3/2/2011#
                                                                            .btnContinue.PerformClick()
                                                                        End With
                                                                    End Sub))
            Assert.Equal("order1.pdf DOE JOHN Orders 2011-03-01", sShown)
            ' The changed row keeps its soldier, SSN and file but takes the new type and date.
            Assert.Equal({"DOE JOHN 123456789 Awards 2011-03-02 order1.pdf", "ROE JANE 987654321 Awards 2011-04-15 award1.tif"}, Rows(oServer))

            ' Only the second row is selected; Delete removes it without a dialog, from the
            ' database and from the grid.
            oGrid.ClearSelection()
            oGrid.Rows(1).Selected = True
            Assert.Empty(TestProgram.Answering(Sub() ofrmQueue.cmdDelete.PerformClick()))
            Assert.Equal({"DOE JOHN 123456789 Awards 2011-03-02 order1.pdf"}, Rows(oServer))
            Assert.Equal(1, oGrid.Rows.Count)
            ofrmQueue.Close()
        End Using
    End Sub

End Class
