Public Class frmSSNList

    ''' <summary>
    ''' This survives Close so the caller can read it and Load can show it again.
    ''' </summary>
    Public sArray() As String

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Try
            If Me.txtList.Text = "" Then
                sArray = Nothing
            Else
                ' Splitting on vbCr alone leaves each line feed at the start of the next entry, so
                ' "123456789", vbCrLf, "987654321" gives "123456789" and a 10-character line feed
                ' + "987654321".
                ' Lines typed or pasted under Mono end in LF alone: they are made CR LF first.
                sArray = Me.txtList.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).Split(vbCr)
                Dim i As Integer
                For i = 0 To sArray.Length - 1
                    If sArray(i).Length > 9 Then
                        ' This drops that leading line feed.
                        sArray(i) = sArray(i).Substring(1)
                    ElseIf sArray(i).Length < 9 Then
                        ' Short entries become Nothing slots, and the array keeps its length.
                        sArray(i) = Nothing
                    End If
                Next
            End If

            Me.Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".btnFind_Click"
            HandleEx(ex, Erl)
        End Try


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            If Me.txtList.Text = "" Then
                sArray = Nothing
            Else
                Me.txtList.Text = ""
            End If
            Me.Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".btnClose_Click"
            HandleEx(ex, Erl)
        End Try

    End Sub

    Private Sub frmSSNList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtList.Text = ""
        If sArray IsNot Nothing Then
            For Each s As String In sArray
                Me.txtList.Text += s & vbCrLf
            Next
        End If

    End Sub


End Class
