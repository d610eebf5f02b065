' Event handlers for an ActiveReports report that fill and format controls as each section is laid
' out. The organization group header stamps the print date. The detail section rebuilds each row:
' it dashes the SSN, joins three local-data fields and turns date fields into compact numeric
' strings. The name group header shows or hides its name and SSN header controls depending on
' whether CurrentPage holds a value.
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toolbar
Imports DataDynamics.ActiveReports.Viewer
Imports System.Math
Imports System.Security.Cryptography.X509Certificates
Imports System.Runtime.InteropServices.Marshal

Partial Public Class rptCMSPQREnlisted
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Runs on every format of this group header, so the date is rewritten each time; "dd MMM yyyy"
    ''' gives e.g. "07 Mar 2015", with the month abbreviation taken from the current culture.
    ''' </summary>
    Private Sub GroupOrgstrUPC_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupOrgstrUPC.Format
        Me.txtPrintDate.Text = Now.Date.ToString("dd MMM yyyy")
    End Sub

    Private Sub Details_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Details.Format

        'DATE FORMAT TO YYYYMMDD

        Me.txtSSN.Text = ""
        ' The controls are reused from row to row, so these two are cleared first; otherwise a
        ' record with a null SSN or null local data would show the previous record's text.
        Me.txtLocalData.Text = ""

        ' Takes characters 1–3, 4–5 and the last four, so "ABCDEFGHI" becomes "ABC-DE-FGHI"; a
        ' value that is not nine characters long gives overlapping or short parts.
        If Not IsDBNull(Me.Fields("sidstrSSN_SM").Value) Then Me.txtSSN.Text = Left(Me.Fields("sidstrSSN_SM").Value, 3) _
                & "-" & Mid(Me.Fields("sidstrSSN_SM").Value, 4, 2) & "-" & Right(Me.Fields("sidstrSSN_SM").Value, 4)

        If Not IsDBNull(Me.Fields("sidstrLOCAL_DATA1").Value) Then
            ' The check against "" skips empty strings; the three parts are appended in order with
            ' no separator between them.
            If Me.Fields("sidstrLOCAL_DATA1").Value > "" Then
                Me.txtLocalData.Text = Me.Fields("sidstrLOCAL_DATA1").Value + ""

            End If
        End If

        If Not IsDBNull(Me.Fields("sidstrLOCAL_DATA2").Value) Then
            If Me.Fields("sidstrLOCAL_DATA2").Value > "" Then
                Me.txtLocalData.Text = Me.txtLocalData.Text & Me.Fields("sidstrLOCAL_DATA2").Value + ""
            End If
        End If

        If Not IsDBNull(Me.Fields("sidstrLOCAL_DATA3").Value) Then
            If Me.Fields("sidstrLOCAL_DATA3").Value > "" Then
                Me.txtLocalData.Text = Me.txtLocalData.Text & Me.Fields("sidstrLOCAL_DATA3").Value
            End If
        End If

        If Not IsDBNull(Me.Fields("siddatPEBD").Value) Then
            ' A value equal to the default date (midnight of the minimum date) counts as no date
            ' and leaves the control as it was.
            If Me.Fields("siddatPEBD").Value <> #12:00:00 AM# Then
                Dim dat As Date = Me.Fields("siddatPEBD").Value
                ' For example, 7 March 2015 prints as "20150307".
                Me.txtsiddatPEBD.Text = dat.ToString("yyyyMMdd")
            End If
        End If

        If Not IsDBNull(Me.Fields("siddatYR_MO_LAST_PHYS_EX").Value) Then
            ' Values Visual Basic already sees as dates are converted directly. A compact string
            ' such as "20150307" falls through to the exact "yyyyMMdd" parse and prints as
            ' "201503". Anything else is shown unchanged.
            If IsDate(Me.Fields("siddatYR_MO_LAST_PHYS_EX").Value) Then
                Dim dat As Date = Me.Fields("siddatYR_MO_LAST_PHYS_EX").Value
                Me.txtsiddatYR_MO_LAST_PHYS_EX.Text = dat.ToString("yyyyMM")
            Else
                Dim myDate As Date
                If DateTime.TryParseExact(Me.Fields("siddatYR_MO_LAST_PHYS_EX").Value,
                      "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture,
                      System.Globalization.DateTimeStyles.None, myDate) Then
                    Me.txtsiddatYR_MO_LAST_PHYS_EX.Text = myDate.ToString("yyyyMM")
                Else
                    Me.txtsiddatYR_MO_LAST_PHYS_EX.Text = Me.Fields("siddatYR_MO_LAST_PHYS_EX").Value
                End If
            End If
        End If

        ' Same three-step fallback as the physical-exam field, written to Field_sec_L3.
        If Not IsDBNull(Me.Fields("siddatYR_MO_APFT_ADMIN").Value) Then
            If IsDate(Me.Fields("siddatYR_MO_APFT_ADMIN").Value) Then
                Dim dat As Date = Me.Fields("siddatYR_MO_APFT_ADMIN").Value
                Me.Field_sec_L3.Text = dat.ToString("yyyyMM")
            Else
                Dim myDate As Date
                If DateTime.TryParseExact(Me.Fields("siddatYR_MO_APFT_ADMIN").Value,
                      "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture,
                      System.Globalization.DateTimeStyles.None, myDate) Then
                    Me.Field_sec_L3.Text = myDate.ToString("yyyyMM")
                Else
                    Me.Field_sec_L3.Text = Me.Fields("siddatYR_MO_APFT_ADMIN").Value
                End If
            End If
        End If

        ' Same fallback again for the previous administration date, written to Field_sec_L7.
        If Not IsDBNull(Me.Fields("siddatYR_MO_PREV_APFT_ADMIN").Value) Then
            If IsDate(Me.Fields("siddatYR_MO_PREV_APFT_ADMIN").Value) Then
                Dim dat As Date = Me.Fields("siddatYR_MO_PREV_APFT_ADMIN").Value
                Me.Field_sec_L7.Text = dat.ToString("yyyyMM")
            Else
                Dim myDate As Date
                If DateTime.TryParseExact(Me.Fields("siddatYR_MO_PREV_APFT_ADMIN").Value,
                                      "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture,
                                      System.Globalization.DateTimeStyles.None, myDate) Then
                    Me.Field_sec_L7.Text = myDate.ToString("yyyyMM")
                Else
                    Me.Field_sec_L7.Text = Me.Fields("siddatYR_MO_PREV_APFT_ADMIN").Value
                End If
            End If
        End If
    End Sub

    Private Sub GroupSidstrName_IND_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupSidstrName_IND.Format
        ' When CurrentPage compares equal to Nothing, all four name and SSN header controls are
        ' hidden together; otherwise all four are shown, so they always share one visibility
        ' state.
        If Me.CurrentPage.Value = Nothing Then
            Me.txtName.Visible = False
            Me.Field_group_name.Visible = False
            Me.txt_SSN_Header.Visible = False
            Me.Text_SSN_Header.Visible = False
        Else
            Me.txtName.Visible = True
            Me.Field_group_name.Visible = True
            Me.txt_SSN_Header.Visible = True
            Me.Text_SSN_Header.Visible = True
        End If
    End Sub


End Class
