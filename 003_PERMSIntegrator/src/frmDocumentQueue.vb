Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The document queue: documents (PDF or TIFF files) waiting with the order data frmSoldier_Data
''' sets on them (soldier, SSN, PERMS document type, effective date). Find lists the queue by
''' twProcessQueueSearch's criteria; Add queues a file, a double-click changes a document's data and
''' Delete removes the selected documents.
''' </summary>
Public Class frmDocumentQueue

    ''' <summary>
    ''' The criteria of the last Find; Nothing lists the whole queue.
    ''' </summary>
    Private msWhereClause As String

    Private Sub frmDocumentQueue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadGrid()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".frmDocumentQueue_Load"
            HandleEx(ex, Erl())
        End Try
    End Sub

    Private Sub LoadGrid()
        Dim sSQL As String = "SELECT DocumentQueueID, Name, SSN, PERMSDocType, EffectiveDate, DocumentPath FROM Document_Queue DC"

        If Len(msWhereClause) > 0 Then sSQL = sSQL & " WHERE (" & msWhereClause & ")"
        grdQueue.DataSource = DataSQL(sCN(), sSQL & " ORDER BY EffectiveDate, Name", CommandType.Text).Tables(0)
        With grdQueue.DisplayLayout.Bands(0)
            .Columns("DocumentQueueID").Hidden = True
            .Columns("Name").Header.Caption = "Soldier"
            .Columns("PERMSDocType").Header.Caption = "PERMS Doc Type"
            .Columns("EffectiveDate").Header.Caption = "Effective Date"
            .Columns("DocumentPath").Header.Caption = "File"
        End With
    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim oSearch As New twProcessQueueSearch
            With oSearch
                .AddName(txtSoldierName.Text)
                .AddSSN(txtSoldierSSN.Text)
                .AddDocumentType(txtDocType.Text)
                .AddDateEffectivetRange(CheckDate(dtStartEffective), CheckDate(dtEndEffective))
                msWhereClause = .WhereClause
            End With
            LoadGrid()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdFind_Click"
            HandleEx(ex, Erl())
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        txtSoldierName.Text = ""
        txtSoldierSSN.Text = ""
        txtDocType.Text = ""
        dtStartEffective.Checked = False
        dtEndEffective.Checked = False
    End Sub

    Private Function CheckDate(ByVal dtPick As System.Windows.Forms.DateTimePicker) As String
        If dtPick.Checked Then Return dtPick.Value.ToShortDateString
        Return ""
    End Function

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            If oFileDialog.ShowDialog(Me) = DialogResult.OK Then EditDocument(Guid.NewGuid, oFileDialog.FileName, Nothing)
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdAdd_Click"
            HandleEx(ex, Erl())
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmSoldier_Data on the document, with the data of its row when it is queued already,
    ''' and stores the data Continue gives.
    ''' </summary>
    Private Sub EditDocument(ByVal gDocumentQueueID As Guid, ByVal sPath As String, ByVal oRow As UltraGridRow)
        Dim ofrmSoldier_Data As New frmSoldier_Data

        With ofrmSoldier_Data
            .Get_DocumentTypes()
            .DocumentName = IO.Path.GetFileName(sPath)
            .PDFPath = sPath
            If oRow IsNot Nothing Then
                .cmbDocType.SelectedIndex = .cmbDocType.FindStringExact(oRow.Cells("PERMSDocType").Value.ToString)
                .dpEffectiveDate.Value = oRow.Cells("EffectiveDate").Value
                ' The soldiers are listed when the dialog loads.
                AddHandler .Load, Sub() .cmbSoldier.SelectedIndex = .cmbSoldier.FindStringExact(oRow.Cells("Name").Value.ToString)
            End If
            If .ShowDialog(Me) = DialogResult.OK Then
                Save_Document_Queue(sCN(), gDocumentQueueID, .Soldier, .SSN, .DocumentType, CDate(.EffectiveDate), sPath)
                LoadGrid()
            End If
        End With
    End Sub

    Private Sub grdQueue_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdQueue.DoubleClick
        Try
            Dim clsObj As Infragistics.Win.UIElement = grdQueue.DisplayLayout.UIElement.ElementFromPoint(grdQueue.PointToClient(Control.MousePosition))

            ' Only a double-click on the active data row opens it, not one on a header.
            If Not IsNothing(grdQueue.ActiveRow) AndAlso Not IsNothing(clsObj) Then
                If Not IsNothing(clsObj.GetAncestor(GetType(RowUIElement))) Then
                    With grdQueue.ActiveRow
                        EditDocument(New Guid(.Cells("DocumentQueueID").Value.ToString), .Cells("DocumentPath").Value.ToString, grdQueue.ActiveRow)
                    End With
                End If
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".grdQueue_DoubleClick"
            HandleEx(ex, Erl())
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            For Each oRow As UltraGridRow In grdQueue.Selected.Rows
                Delete_Document_Queue(sCN(), New Guid(oRow.Cells("DocumentQueueID").Value.ToString))
            Next
            LoadGrid()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdDelete_Click"
            HandleEx(ex, Erl())
        End Try
    End Sub

End Class
