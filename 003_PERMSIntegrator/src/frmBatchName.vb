''' <summary>
''' Shows the shared batch name sBatchName in the box when the form loads. Save stores the text back
''' and returns DialogResult.OK only if it is not blank and contains none of &amp;, &lt;, &gt;,
''' apostrophe, double quote or comma. A blank name shows an error and sets DialogResult.None.
''' </summary>
Public Class frmBatchName

    Protected Sub Load_Page(sender As Object, e As EventArgs) Handles MyBase.Load

        txtBatchName.Text = sBatchName

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        If txtBatchName.Text.Trim() <> "" Then
            ' A name made only of spaces fails the required check.
            If txtBatchName.Text.Contains("&") Or txtBatchName.Text.Contains("<") Or txtBatchName.Text.Contains(">") Or txtBatchName.Text.Contains("'") Or txtBatchName.Text.Contains("""") Or txtBatchName.Text.Contains(",") Then
                MessageBox.Show("The Export Batch Name contains any of the following illegal characters ['&', '<', '>', ',' , '''] ", "Critical Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Stores the text untrimmed; only the blank check trims.
                sBatchName = txtBatchName.Text
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Else
            MessageBox.Show("Export Batch Name is required!", "Critical Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = Windows.Forms.DialogResult.None
        End If

    End Sub
End Class
