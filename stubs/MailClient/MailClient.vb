' Stand-in for the desktop's mail client, a host program this machine lacks: started with a mailto
' address ("mailto:to[?subject=…&body=…]", as xdg-open hands it on), it shows the new message the
' address opens, its To, Subject and Body, in a window until the window is closed. It sends nothing:
' no mail server can be reached here.
Module MailClient

    Function Main(ByVal args As String()) As Integer
        If args.Length <> 1 OrElse Not args(0).ToLower.StartsWith("mailto:") Then
            Console.Error.WriteLine("usage: MailClient mailto:address[?subject=text&body=text]")
            Return 2
        End If

        Dim sAddress As String = args(0).Substring("mailto:".Length)
        Dim sTo As String = sAddress.Split("?"c)(0)
        Dim sSubject As String = ""
        Dim sBody As String = ""

        ' The header fields after "?", each name=value with its value %-escaped.
        If sAddress.Contains("?") Then
            For Each sField As String In sAddress.Substring(sAddress.IndexOf("?") + 1).Split("&"c)
                Dim sValue As String = Uri.UnescapeDataString(sField.Substring(sField.IndexOf("=") + 1))
                Select Case sField.Split("="c)(0).ToLower
                    Case "subject" : sSubject = sValue
                    Case "body" : sBody = sValue
                End Select
            Next
        End If

        Dim oForm As New Form With {.Text = "New Message", .ClientSize = New Drawing.Size(560, 380)}
        oForm.Controls.Add(New Label With {.Text = "To:", .Location = New Drawing.Point(8, 12), .AutoSize = True})
        oForm.Controls.Add(New TextBox With {.Name = "txtTo", .Text = Uri.UnescapeDataString(sTo), .ReadOnly = True, .Location = New Drawing.Point(72, 8), .Width = 480, .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right})
        oForm.Controls.Add(New Label With {.Text = "Subject:", .Location = New Drawing.Point(8, 40), .AutoSize = True})
        oForm.Controls.Add(New TextBox With {.Name = "txtSubject", .Text = sSubject, .ReadOnly = True, .Location = New Drawing.Point(72, 36), .Width = 480, .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right})
        oForm.Controls.Add(New TextBox With {.Name = "txtBody", .Text = sBody.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf), .ReadOnly = True, .Multiline = True, .ScrollBars = ScrollBars.Vertical,
                                             .Location = New Drawing.Point(8, 68), .Size = New Drawing.Size(544, 304), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right})
        Application.Run(oForm)
        Return 0
    End Function

End Module
