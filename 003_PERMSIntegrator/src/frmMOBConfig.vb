''' <summary>
''' Form whose two buttons close it and report OK or Cancel through DialogResult to the caller; each
''' handler passes any exception to modGeneral.HandleEx.
''' </summary>
Public Class frmMOBConfig

#Region "Control Button Procedures"

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try

            Me.DialogResult = DialogResult.Cancel
            Me.Close()

        Catch ex As Exception
            ' A Source already starting with "*" is kept, so only an untagged exception is stamped
            ' with this form and handler name before being handled.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdCancel_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub


    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        Try

            Me.DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".cmdSelect_Click"
            modGeneral.HandleEx(ex, Erl)
        End Try
    End Sub

#End Region

End Class
