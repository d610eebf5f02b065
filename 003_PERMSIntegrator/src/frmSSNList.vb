''' <summary>
''' Collects a list of numbers from a text box and returns it through the public sArray field. Find
''' splits the text into lines and clears short entries before closing. Close keeps sArray unless
''' the box is empty. Load shows any earlier sArray, so a caller can set it before showing the form.
''' </summary>
Public Class frmSSNList

    ''' <summary>
    ''' Nothing for an empty list; otherwise one slot per line, with short lines left as Nothing.
    ''' </summary>
    Public sArray() As String

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Try
            If Me.txtList.Text = "" Then
                sArray = Nothing
            Else
                ' A pasted list ends its lines with vbCrLf, one typed under Mono with vbLf alone.
                sArray = Me.txtList.Text.Split({vbCrLf, vbLf}, StringSplitOptions.None)
                Dim i As Integer
                For i = 0 To sArray.Length - 1
                    ' Lines under nine characters become Nothing rather than being removed, so
                    ' slot order still matches the line order. For example, text ending in a line
                    ' break yields one such empty final slot.
                    If sArray(i).Length < 9 Then
                        sArray(i) = Nothing
                    End If
                Next
            End If

            Me.Close()
        Catch ex As Exception
            ' A leading asterisk marks a source that is already tagged, so an existing tag is not
            ' overwritten.
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".btnFind_Click"
            HandleEx(ex, Erl)
        End Try


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            If Me.txtList.Text = "" Then
                sArray = Nothing
            Else
                ' Clearing the text leaves sArray as it was.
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
                ' Nothing entries also become blank lines. The text therefore ends in a line
                ' break, and each later Find adds another empty slot.
                Me.txtList.Text += s & vbCrLf
            Next
        End If

    End Sub


End Class
