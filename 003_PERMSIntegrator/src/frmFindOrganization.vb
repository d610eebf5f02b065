''' <summary>
''' Lets the user search organizations by name and pick one. cmdFind_Click runs SearchOrganizations,
''' which keeps the result table in oDTOrganization and lists each row in lbOrganizations. After the
''' form closes, callers read a column of the chosen row through SelectedValue. Cancel clears the
''' selection first, so SelectedValue then returns Nothing. Errors get their Source tagged once with
''' "*" and the method name, then are rethrown or passed to HandleEx.
''' </summary>
Public Class frmFindOrganization

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private oDTOrganization As DataTable


    Private Sub SearchOrganizations()
        Dim sPre As String
        Dim lb As System.Windows.Forms.ListBox
        Dim oEntity As twMILPOOrderRCAS8
        Dim oEntity35 As twMILPOOrder
        Dim oDR As DataRow

        Try
            sPre = ""

            ' The config value is compared case-insensitively. The RCAS8 source filters by both
            ' name and UIC, while the other source filters by name only.
            If GetValue(enConfigKey.RCAS8, False).ToUpper = "TRUE" Then
                oEntity = New twMILPOOrderRCAS8
                oDTOrganization = oEntity.GetOrganizations(txtOrgName.Text, txtUIC.Text)
            Else
                oEntity35 = New twMILPOOrder
                oDTOrganization = oEntity35.GetOrganizations(txtOrgName.Text)
            End If

            lb = lbOrganizations
            lb.Items.Clear()

            For Each oDR In oDTOrganization.Rows
                sPre = ""

                ' The prefix is added only when the UPC column holds a non-empty value. For
                ' example, UPC "A1" with name "Ops" shows as "[A1] Ops".
                If Not oDR.Item("orgstrUPC") Is Nothing AndAlso Not IsDBNull(oDR.Item("orgstrUPC")) AndAlso oDR.Item("orgstrUPC") > "" Then
                    sPre = "[" & oDR.Item("orgstrUPC") & "] "
                End If

                lb.Items.Add(sPre & oDR.Item("orgstrUName"))
            Next

            lb = Nothing
        Catch ex As Exception
            ' A leading "*" means an inner method has already tagged the exception, so outer
            ' callers keep the innermost method name.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".SearchOrganizations"
            Throw ex
        End Try
    End Sub

    Public Function SelectedValue(ByVal sFieldName As String) As String
        Try
            With lbOrganizations
                If .SelectedIndex >= 0 Then
                    ' The list index matches the row index because items were added in row order.
                    ' With no selection, the function returns Nothing.
                    SelectedValue = oDTOrganization.Rows(.SelectedIndex).Item(sFieldName)
                End If
            End With
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".SelectedValue"
            Throw ex
        End Try
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            ' Clearing the selection makes SelectedValue return Nothing, so the caller can tell
            ' the search was cancelled.
            lbOrganizations.SelectedIndex = -1
            Me.Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdCancel_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            SearchOrganizations()
            With lbOrganizations
                If .Items.Count > 0 Then
                    .Focus()
                    ' The first match is preselected, so Select works without a click.
                    .SelectedIndex = 0
                End If
            End With
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdFind_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        Try
            Me.Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSelect_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub lbOrganizations_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbOrganizations.DoubleClick
        Try
            cmdSelect_Click(sender, e)
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSelect_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

End Class
