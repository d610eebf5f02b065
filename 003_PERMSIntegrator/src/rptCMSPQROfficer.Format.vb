' Fills report sections with text as ActiveReports formats them. The organization group header
' stamps today's date. The detail section turns each record's raw fields into display text. The
' name group header shows or hides its labels. Details_Format skips DBNull and empty fields, and
' the MPC field decides which source columns fill the ASI and skill-identifier boxes: "W" picks
' the *_WO columns, other values split the *_OFF columns. Date fields are written as yyyyMMdd or
' yyyyMM text, and three of them are also accepted as compact eight-digit strings.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Partial Public Class rptCMSPQROfficer
    Inherits DataDynamics.ActiveReports.ActiveReport




    Private Sub GroupOrgstrUPC_Format(sender As Object, e As EventArgs) Handles GroupOrgstrUPC.Format
        ' Runs each time this group header formats, so the printed date is the render day as
        ' two-digit day, abbreviated month name and four-digit year.
        txtPrintDate.Text = (Now.Date).ToString("dd MMM yyyy")
    End Sub

    Private Sub Details_Format(sender As Object, e As EventArgs) Handles Details.Format
        ' Cleared first because the detail section formats once per record and a text box keeps
        ' its last text, so a null SSN or local data would otherwise show the previous record's
        ' values.
        txtSSN.Text = ""
        txtLocalData.Text = ""

        If IsDBNull(Fields("sidstrSSN_SM").Value) <> True Then
            ' Comparing a string with "" using > is true for any non-empty string, so this check
            ' means not empty.
            If Fields("sidstrSSN_SM").Value > "" Then
                ' Splits the value into 3-2-4 groups, so "123456789" prints as "123-45-6789". Left
                ' takes characters 1-3, Mid takes 4-5 and Right takes the last four.
                txtSSN.Text = Left(Fields("sidstrSSN_SM").Value, 3) + "-" + Mid(Fields("sidstrSSN_SM").Value, 4, 2) + "-" + Right(Fields("sidstrSSN_SM").Value, 4)
            End If
        End If
        If IsDBNull(Fields("sidstrLOCAL_DATA1").Value) <> True Then
            If Fields("sidstrLOCAL_DATA1").Value > "" Then
                ' The three local data parts are joined in order 1, 2, 3 with no separator, and a
                ' missing part is skipped, so parts 2 and 3 still print when part 1 is empty.
                txtLocalData.Text = Fields("sidstrLOCAL_DATA1").Value + ""
            End If
        End If
        If IsDBNull(Fields("sidstrLOCAL_DATA2").Value) <> True Then
            If Fields("sidstrLOCAL_DATA2").Value > "" Then
                txtLocalData.Text &= Fields("sidstrLOCAL_DATA2").Value + ""
            End If
        End If
        If IsDBNull(Fields("sidstrLOCAL_DATA3").Value) <> True Then
            If Fields("sidstrLOCAL_DATA3").Value > "" Then
                txtLocalData.Text &= Fields("sidstrLOCAL_DATA3").Value
            End If
        End If
        If IsDBNull(Fields("sidstrAPT_WVR_COND").Value) <> True Then
            If Fields("sidstrAPT_WVR_COND").Value > "" Then
                ' Cuts the condition field into four two-character pieces starting at positions 1,
                ' 3, 5 and 7, so "AABBCCDD" gives AA, BB, CC, DD. Mid returns "" past the end, so
                ' a four-character value leaves boxes 3 and 4 blank.
                txtART_WVR1.Text = Mid(Fields("sidstrAPT_WVR_COND").Value, 1, 2)
                txtART_WVR2.Text = Mid(Fields("sidstrAPT_WVR_COND").Value, 3, 2)
                txtART_WVR3.Text = Mid(Fields("sidstrAPT_WVR_COND").Value, 5, 2)
                txtART_WVR4.Text = Mid(Fields("sidstrAPT_WVR_COND").Value, 7, 2)
            End If
        End If

        If IsDBNull(Fields("sidstrMPC").Value) <> True Then
            ' When MPC is "W", the whole PMOS_ASI_WO value is used. Any other non-empty MPC uses
            ' the last two characters of PMOSD_ASI_OFF. A null or empty MPC leaves txtASI_PSSI
            ' unchanged.
            If Fields("sidstrMPC").Value > "" AndAlso Fields("sidstrMPC").Value = "W" Then
                If IsDBNull(Fields("sidstrPMOS_ASI_WO").Value) <> True Then
                    If Fields("sidstrPMOS_ASI_WO").Value > "" Then
                        txtASI_PSSI.Text = Fields("sidstrPMOS_ASI_WO").Value
                    End If
                End If
            End If
            If Fields("sidstrMPC").Value > "" AndAlso Fields("sidstrMPC").Value <> "W" Then
                If IsDBNull(Fields("sidstrPMOSD_ASI_OFF").Value) <> True Then
                    If Fields("sidstrPMOSD_ASI_OFF").Value > "" Then
                        ' Same column as the txtPSSI split further down: for "ABCDE", this box
                        ' gets "DE" and txtPSSI gets "ABC".
                        txtASI_PSSI.Text = Microsoft.VisualBasic.Right(Fields("sidstrPMOSD_ASI_OFF").Value.ToString, 2)
                    End If
                End If
            End If
        End If

        If IsDBNull(Fields("sidstrSMOSD_ASI_WO").Value) <> True Then
            If Fields("sidstrSMOSD_ASI_WO").Value > "" Then
                ' Unlike the primary and additional boxes, this one does not depend on MPC. It
                ' takes the last two characters here, and txtSSSI takes the first three.
                txtASI_SSSI.Text = Microsoft.VisualBasic.Right(Fields("sidstrSMOSD_ASI_WO").Value.ToString, 2)
            End If
        End If

        If IsDBNull(Fields("sidstrMPC").Value) <> True Then
            ' Here an empty MPC fails the test and falls to the Else branch, so it reads
            ' AMOSD_ASI_OFF instead of being skipped. The W branch copies AMOSD_ASI_WO even when
            ' it is empty.
            If Fields("sidstrMPC").Value > "" AndAlso Fields("sidstrMPC").Value = "W" Then
                If IsDBNull(Fields("sidstrAMOSD_ASI_WO").Value) <> True Then
                    txtASI_ASSI.Text = Fields("sidstrAMOSD_ASI_WO").Value
                End If
            Else
                If IsDBNull(Fields("sidstrAMOSD_ASI_OFF").Value) <> True Then
                    If Fields("sidstrAMOSD_ASI_OFF").Value > "" Then
                        txtASI_ASSI.Text = Microsoft.VisualBasic.Right(Fields("sidstrAMOSD_ASI_OFF").Value.ToString, 2)
                    End If
                End If
            End If
        End If

        If IsDBNull(Fields("sidstrMPC").Value) <> True Then
            If Fields("sidstrMPC").Value > "" AndAlso Fields("sidstrMPC").Value = "W" Then
                If IsDBNull(Fields("sidstrPMOSD_WO").Value) <> True Then
                    txtPSSI.Text = Fields("sidstrPMOSD_WO").Value
                End If
            Else
                If IsDBNull(Fields("sidstrPMOSD_ASI_OFF").Value) <> True Then
                    ' Left with a length of 3 returns the whole string when the string is shorter,
                    ' so a two-character value prints unchanged.
                    txtPSSI.Text = Microsoft.VisualBasic.Left(Fields("sidstrPMOSD_ASI_OFF").Value.ToString, 3)
                End If
            End If
        End If

        If IsDBNull(Fields("sidstrSMOSD_ASI_WO").Value) <> True Then
            txtSSSI.Text = Microsoft.VisualBasic.Left(Fields("sidstrSMOSD_ASI_WO").Value.ToString, 3)
        End If

        If IsDBNull(Fields("sidstrMPC").Value) <> True Then
            ' This block has no empty-string check, so only an exact "W" takes the WO column.
            ' Every other non-null MPC, including "", uses the first three characters of
            ' AMOSD_ASI_OFF.
            If Fields("sidstrMPC").Value = "W" Then
                If IsDBNull(Fields("sidstrAMOSD_WO").Value) <> True Then
                    txtASSI.Text = Fields("sidstrAMOSD_WO").Value
                End If
            Else
                If IsDBNull(Fields("sidstrAMOSD_ASI_OFF").Value) <> True Then
                    txtASSI.Text = Microsoft.VisualBasic.Left(Fields("sidstrAMOSD_ASI_OFF").Value.ToString, 3)
                End If
            End If
        End If

        If IsDBNull(Fields("siddatPEBD").Value) <> True Then
            ' Date.MinValue counts as no date and leaves the box untouched. A real date prints as
            ' an eight-digit yyyyMMdd string.
            If Fields("siddatPEBD").Value <> Date.MinValue Then
                txtsiddatPEBD.Text = CDate(Fields("siddatPEBD").Value).ToString("yyyyMMdd")

            End If
        End If
        If IsDBNull(Fields("siddatDATE_TNG_STAT").Value) <> True Then
            If Fields("siddatDATE_TNG_STAT").Value <> Date.MinValue Then
                txtsiddatDATE_TNG_STAT.Text = CDate(Fields("siddatDATE_TNG_STAT").Value).ToString("yyyyMMdd")

            End If
        End If

        If IsDBNull(Fields("siddatYR_MO_APFT_ADMIN").Value) <> True Then
            ' IsDate accepts DateTime values and strings the current culture can parse, and both
            ' are assigned straight to a DateTime. A compact eight-digit string fails IsDate, so
            ' it goes to TryParseExact with the invariant culture. Text that neither method can
            ' parse leaves the box unchanged.
            If IsDate(Fields("siddatYR_MO_APFT_ADMIN").Value) Then
                Dim dtdatYR_MO_APFT_ADMIN As DateTime = Fields("siddatYR_MO_APFT_ADMIN").Value
                Field_sec_L3.Text = dtdatYR_MO_APFT_ADMIN.ToString("yyyyMM")
            Else
                'YR_MO_APFT_ADMIN is formatted as a pure string (yyyyMMdd), parse manually
                Dim siddatYR_MO_APFT_ADMIN As DateTime
                If Date.TryParseExact(Fields("siddatYR_MO_APFT_ADMIN").Value, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, siddatYR_MO_APFT_ADMIN) Then
                    Field_sec_L3.Text = siddatYR_MO_APFT_ADMIN.ToString("yyyyMM")
                End If
            End If
        End If

        If IsDBNull(Fields("siddatYR_MO_PREV_APFT_ADMIN").Value) <> True Then
            ' Same two-path parsing as the field above, cut to year and month.
            If IsDate(Fields("siddatYR_MO_PREV_APFT_ADMIN").Value) Then
                Dim dtdatYR_MO_PREV_APFT_ADMIN As DateTime = Fields("siddatYR_MO_PREV_APFT_ADMIN").Value
                Field_sec_L7.Text = dtdatYR_MO_PREV_APFT_ADMIN.ToString("yyyyMM")
            Else
                'YR_MO_PREV_APFT_ADMIN is formatted as a pure string (yyyyMMdd), parse manually
                Dim siddatYR_MO_PREV_APFT_ADMIN As DateTime
                If Date.TryParseExact(Fields("siddatYR_MO_PREV_APFT_ADMIN").Value, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, siddatYR_MO_PREV_APFT_ADMIN) Then
                    Field_sec_L7.Text = siddatYR_MO_PREV_APFT_ADMIN.ToString("yyyyMM")
                End If
            End If
        End If

        If IsDBNull(Fields("siddatYR_MO_LAST_PHYS_EX").Value) <> True Then
            If IsDate(Fields("siddatYR_MO_LAST_PHYS_EX").Value) Then
                Dim dtdatYR_MO_LAST_PHYS_EX As Date = Fields("siddatYR_MO_LAST_PHYS_EX").Value
                txtsiddatYR_MO_LAST_PHYS_EX.Text = dtdatYR_MO_LAST_PHYS_EX.ToString("yyyyMM")
            Else
                'YR_MO_LAST_PHYS_EX should be formatted as a pure string (yyyyMMdd), parse manually
                Dim siddatYR_MO_LAST_PHYS_EX As DateTime
                ' Unlike the two fields above, a value that fails both checks is still printed.
                If Date.TryParseExact(Fields("siddatYR_MO_LAST_PHYS_EX").Value, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, siddatYR_MO_LAST_PHYS_EX) Then
                    txtsiddatYR_MO_LAST_PHYS_EX.Text = siddatYR_MO_LAST_PHYS_EX.ToString("yyyyMM")
                Else
                    'Value in the wrong format, printed anyway
                    txtsiddatYR_MO_LAST_PHYS_EX.Text = Fields("siddatYR_MO_LAST_PHYS_EX").Value
                End If
            End If
        End If
    End Sub


    Private Sub GroupSidstrName_IND_Format(sender As Object, e As EventArgs) Handles GroupSidstrName_IND.Format
        ' Both branches set all four controls, so the visibility chosen for one group instance is
        ' reset for the next rather than carried over.
        If CurrentPage.Value = Nothing Then
            txtName.Visible = False
            Field_group_name.Visible = False
            txt_SSN_Header.Visible = False
            Text_SSN_Header.Visible = False
        Else
            txtName.Visible = True
            Field_group_name.Visible = True
            txt_SSN_Header.Visible = True
            Text_SSN_Header.Visible = True
        End If
    End Sub

End Class
