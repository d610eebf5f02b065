''' <summary>
''' Sets DialogResult to OK for Skip or Cancel for Cancel, which closes the modal dialog; with
''' neither checked, nothing happens.
''' </summary>
Public Class frmInvalidDate

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If rbtnSkip.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        If rbtnCancel.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If


    End Sub

   
End Class
