Partial Public Class rptCMSPQREnlisted
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "ActiveReports Designer generated code"
    Private Sub InitializeComponentPart4()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptCMSPQREnlisted))
		Me.Field117.OutputFormat = resources.GetString("Field117.OutputFormat")
		Me.Field117.Style = "font-family: Times New Roman; font-size: 9pt; text-align: right"
		Me.Field117.Text = "siddatDATE_SCTY_CLNC"
		Me.Field117.Top = 12.09028!
		Me.Field117.Width = 0.7347222!
		Me.Field118.CanGrow = false
		Me.Field118.DataField = "siddatDATE_SBP_ELEC_STAT"
		Me.Field118.Height = 0.1875!
		Me.Field118.Left = 6.015278!
		Me.Field118.Name = "Field118"
		Me.Field118.OutputFormat = resources.GetString("Field118.OutputFormat")
		Me.Field118.Style = "font-family: Times New Roman; font-size: 9pt"
		Me.Field118.Text = "siddatDATE_SBP_ELEC_STAT"
		Me.Field118.Top = 13.79167!
		Me.Field118.Width = 0.5833333!
		Me.Field119.CanGrow = false
		Me.Field119.DataField = "siddatDATE_IPAY_NBR_TWO"
		Me.Field119.Height = 0.15!
		Me.Field119.Left = 6.015278!
		Me.Field119.Name = "Field119"
		Me.Field119.Style = "font-family: Times New Roman; font-size: 9pt"
		Me.Field119.Text = "siddatDATE_IPAY_NBR_TWO"
		Me.Field119.Top = 4.478055!
		Me.Field119.Width = 0.46875!
		Me.Field121.CanGrow = false
		Me.Field121.DataField = "siddatDATE_END_EVAL_PERIOD"
		Me.Field121.Height = 0.15!
		Me.Field121.Left = 6.015278!
		Me.Field121.Name = "Field121"
		Me.Field121.OutputFormat = resources.GetString("Field121.OutputFormat")
		Me.Field121.Style = "font-family: Times New Roman; font-size: 9pt"
		Me.Field121.Text = "siddatDATE_END_EVAL_PERIOD"
		Me.Field121.Top = 8.024305!
		Me.Field121.Width = 0.6097221!
		Me.Field122.CanGrow = false
		Me.Field122.DataField = "siddatDATE_TNG_STAT"
		Me.Field122.Height = 0.15!
		Me.Field122.Left = 2.566667!
		Me.Field122.Name = "Field122"
		Me.Field122.OutputFormat = resources.GetString("Field122.OutputFormat")
		Me.Field122.Style = "font-family: Times New Roman; font-size: 9pt"
		Me.Field122.Text = "siddatDATE_TNG_STAT"
		Me.Field122.Top = 6.0625!
		Me.Field122.Width = 0.8703332!
		Me.Label.Height = 0.1597224!
		Me.Label.HyperLink = Nothing
		Me.Label.Left = 0.1409722!
		Me.Label.Name = "Label"
		Me.Label.Style = "font-weight: bold"
		Me.Label.Text = "SECTION L - ARMY PHYSICAL FITNESS DATA"
		Me.Label.Top = 14.65278!
		Me.Label.Width = 2.3125!
		Me.Label1.Height = 0.2!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0.1409722!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "font-weight: bold"
		Me.Label1.Text = "1. APFT RESULT:"
		Me.Label1.Top = 14.90278!
		Me.Label1.Width = 1.75!
		Me.Label2.Height = 0.2!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 0.1409722!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = "font-weight: bold"
		Me.Label2.Text = "2. APFT SCORE:"
		Me.Label2.Top = 15.09028!
		Me.Label2.Width = 1.75!
		Me.Label3.Height = 0.2!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 0.1409722!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "font-weight: bold"
		Me.Label3.Text = "3. YR/MO TEST:"
		Me.Label3.Top = 15.27778!
		Me.Label3.Width = 1.75!
		Me.Label4.Height = 0.2!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 0.1409722!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "font-weight: bold"
		Me.Label4.Text = "4. RSNINELIG APFT:"
		Me.Label4.Top = 15.46528!
		Me.Label4.Width = 1.75!
		Me.Label5.Height = 0.2!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 0.1409722!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "font-weight: bold"
		Me.Label5.Text = "5. PREV APFT RESULT:"
		Me.Label5.Top = 15.65278!
		Me.Label5.Width = 1.75!
		Me.Label6.Height = 0.2!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 0.1409722!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "font-weight: bold"
		Me.Label6.Text = "6. PREV APFT SCORE:"
		Me.Label6.Top = 15.84028!
		Me.Label6.Width = 1.75!
		Me.Label7.Height = 0.2!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 0.1409722!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = "font-weight: bold"
		Me.Label7.Text = "7. PREV YR/MO TEST:"
		Me.Label7.Top = 16.02778!
		Me.Label7.Width = 1.75!
		Me.Label8.Height = 0.2!
		Me.Label8.HyperLink = Nothing
		Me.Label8.Left = 4.0!
		Me.Label8.Name = "Label8"
		Me.Label8.Style = "font-weight: bold"
		Me.Label8.Text = "SECTION M - BAQ DATA"
		Me.Label8.Top = 14.65278!
		Me.Label8.Width = 2.25!
		Me.Label9.Height = 0.2!
		Me.Label9.HyperLink = Nothing
		Me.Label9.Left = 4.0!
		Me.Label9.Name = "Label9"
		Me.Label9.Style = "font-weight: bold"
		Me.Label9.Text = "1. BAQ DEP TYPE:"
		Me.Label9.Top = 14.90278!
		Me.Label9.Width = 1.9375!
		Me.Label10.Height = 0.2!
		Me.Label10.HyperLink = Nothing
		Me.Label10.Left = 4.0!
		Me.Label10.Name = "Label10"
		Me.Label10.Style = "font-weight: bold"
		Me.Label10.Text = "2. DOB PRIM DEP:"
		Me.Label10.Top = 15.09028!
		Me.Label10.Width = 2.0!
		Me.Label11.Height = 0.2!
		Me.Label11.HyperLink = Nothing
		Me.Label11.Left = 4.0!
		Me.Label11.Name = "Label11"
		Me.Label11.Style = "font-weight: bold"
		Me.Label11.Text = "3. BAQ EFF DATE:"
		Me.Label11.Top = 15.27778!
		Me.Label11.Width = 1.9375!
		Me.Label12.Height = 0.2!
		Me.Label12.HyperLink = Nothing
		Me.Label12.Left = 4.0!
		Me.Label12.Name = "Label12"
		Me.Label12.Style = "font-weight: bold"
		Me.Label12.Text = "4. BAQ STATUS:"
		Me.Label12.Top = 15.46528!
		Me.Label12.Width = 1.9375!
		Me.Field_sec_L1.DataField = "sidstrAPFT_RESULT"
		Me.Field_sec_L1.Height = 0.2!
		Me.Field_sec_L1.Left = 2.328472!
		Me.Field_sec_L1.Name = "Field_sec_L1"
		Me.Field_sec_L1.Style = "font-size: 9pt"
		Me.Field_sec_L1.Text = "sidstrAPFT_RESULT"
		Me.Field_sec_L1.Top = 14.90278!
		Me.Field_sec_L1.Width = 1.0!
		Me.Field_sec_L2.DataField = "sidintAPFT_SCORE"
		Me.Field_sec_L2.Height = 0.2!
		Me.Field_sec_L2.Left = 2.328472!
		Me.Field_sec_L2.Name = "Field_sec_L2"
		Me.Field_sec_L2.Style = "font-size: 9pt"
		Me.Field_sec_L2.Text = "sidintAPFT_SCORE"
		Me.Field_sec_L2.Top = 15.09028!
		Me.Field_sec_L2.Width = 1.0!
		Me.Field_sec_L4.DataField = "sidstrRSN_INELIG_APFT"
		Me.Field_sec_L4.Height = 0.2!
		Me.Field_sec_L4.Left = 2.328472!
		Me.Field_sec_L4.Name = "Field_sec_L4"
		Me.Field_sec_L4.Style = "font-size: 9pt"
		Me.Field_sec_L4.Text = "sidstrRSN_INELIG_APFT"
		Me.Field_sec_L4.Top = 15.46528!
		Me.Field_sec_L4.Width = 1.0!
		Me.Field_sec_L5.DataField = "sidstrPREV_APFT_RESULT"
		Me.Field_sec_L5.Height = 0.2!
		Me.Field_sec_L5.Left = 2.328472!
		Me.Field_sec_L5.Name = "Field_sec_L5"
		Me.Field_sec_L5.Style = "font-size: 9pt"
		Me.Field_sec_L5.Text = "sidstrPREV_APFT_RESULT"
		Me.Field_sec_L5.Top = 15.65278!
		Me.Field_sec_L5.Width = 1.0!
		Me.Field_sec_L6.DataField = "sidintPREV_APFT_SCORE"
		Me.Field_sec_L6.Height = 0.2!
		Me.Field_sec_L6.Left = 2.328472!
		Me.Field_sec_L6.Name = "Field_sec_L6"
		Me.Field_sec_L6.Style = "font-size: 9pt"
		Me.Field_sec_L6.Text = "sidintPREV_APFT_SCORE"
		Me.Field_sec_L6.Top = 15.84028!
		Me.Field_sec_L6.Width = 1.6875!
		Me.Field_sec_L3.DataField = "siddatYR_MO_APFT_ADMIN"
		Me.Field_sec_L3.Height = 0.2!
		Me.Field_sec_L3.Left = 2.328472!
		Me.Field_sec_L3.Name = "Field_sec_L3"
		Me.Field_sec_L3.OutputFormat = resources.GetString("Field_sec_L3.OutputFormat")
		Me.Field_sec_L3.Style = "font-size: 9pt"
		Me.Field_sec_L3.Text = "siddatYR_MO_APFT_ADMIN"
		Me.Field_sec_L3.Top = 15.27778!
		Me.Field_sec_L3.Width = 1.5625!
		Me.Field_sec_M1.DataField = "sidstrBAQ_DEP_TYPE"
		Me.Field_sec_M1.Height = 0.2!
		Me.Field_sec_M1.Left = 6.015278!
		Me.Field_sec_M1.Name = "Field_sec_M1"
		Me.Field_sec_M1.Style = "font-size: 9pt"
		Me.Field_sec_M1.Text = "sidstrBAQ_DEP_TYPE"
		Me.Field_sec_M1.Top = 14.90278!
		Me.Field_sec_M1.Width = 1.578472!
		Me.Field_sec_M2.DataField = "siddatBAQ_DOB_PD"
		Me.Field_sec_M2.Height = 0.2!
		Me.Field_sec_M2.Left = 6.015278!
		Me.Field_sec_M2.Name = "Field_sec_M2"
		Me.Field_sec_M2.Style = "font-size: 9pt"
		Me.Field_sec_M2.Text = "siddatBAQ_DOB_PD"
		Me.Field_sec_M2.Top = 15.09028!
		Me.Field_sec_M2.Width = 1.578472!
		Me.Field_sec_M3.DataField = "siddatBAQ_EFF_DATE"
		Me.Field_sec_M3.Height = 0.2!
		Me.Field_sec_M3.Left = 6.015278!
		Me.Field_sec_M3.Name = "Field_sec_M3"
		Me.Field_sec_M3.OutputFormat = resources.GetString("Field_sec_M3.OutputFormat")
		Me.Field_sec_M3.Style = "font-size: 9pt"
		Me.Field_sec_M3.Text = "siddatBAQ_EFF_DATE"
		Me.Field_sec_M3.Top = 15.27778!
		Me.Field_sec_M3.Width = 1.578472!
		Me.Field_sec_M4.DataField = "sidstrBAQ_STAT"
		Me.Field_sec_M4.Height = 0.2!
		Me.Field_sec_M4.Left = 6.015278!
		Me.Field_sec_M4.Name = "Field_sec_M4"
		Me.Field_sec_M4.Style = "font-size: 9pt"
		Me.Field_sec_M4.Text = "sidstrBAQ_STAT"
		Me.Field_sec_M4.Top = 15.46528!
		Me.Field_sec_M4.Width = 1.578472!
		Me.Field_sec_L7.DataField = "siddatYR_MO_PREV_APFT_ADMIN"
		Me.Field_sec_L7.Height = 0.2!
		Me.Field_sec_L7.Left = 2.328472!
		Me.Field_sec_L7.Name = "Field_sec_L7"
		Me.Field_sec_L7.OutputFormat = resources.GetString("Field_sec_L7.OutputFormat")
		Me.Field_sec_L7.Style = "font-size: 9pt"
		Me.Field_sec_L7.Text = "siddatYR_MO_PREV_APFT_ADMIN"
		Me.Field_sec_L7.Top = 16.02778!
		Me.Field_sec_L7.Width = 1.5625!
		Me.Label13.Height = 0.1666667!
		Me.Label13.HyperLink = Nothing
		Me.Label13.Left = 1.077778!
		Me.Label13.Name = "Label13"
		Me.Label13.Style = "font-weight: bold"
		Me.Label13.Text = "SECTION E - TRAINING/EDUCATION DATA"
		Me.Label13.Top = 5.8125!
		Me.Label13.Width = 2.9375!
		Me.ReportHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.ReportHeader.Height = 0!
		Me.ReportHeader.Name = "ReportHeader"
		Me.ReportFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.ReportFooter.Height = 0!
		Me.ReportFooter.KeepTogether = true
		Me.ReportFooter.Name = "ReportFooter"
		Me.PageHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Text1, Me.Text2, Me.Text3, Me.txtPrintDate, Me.Text4, Me.Text5, Me.Line1, Me.Field1})
		Me.PageHeader.Height = 0.84375!
		Me.PageHeader.Name = "PageHeader"
		Me.Text1.Height = 0.1458333!
		Me.Text1.HyperLink = Nothing
		Me.Text1.Left = 0.005972236!
		Me.Text1.Name = "Text1"
		Me.Text1.Style = "font-size: 9pt; font-weight: bold"
		Me.Text1.Text = "Unit Name: "
		Me.Text1.Top = 0.5833333!
		Me.Text1.Width = 0.7756944!
		Me.Text2.Height = 0.1354167!
		Me.Text2.HyperLink = Nothing
		Me.Text2.Left = 0.005972236!
		Me.Text2.Name = "Text2"
		Me.Text2.Style = "font-size: 9pt; font-weight: bold; text-align: center"
		Me.Text2.Text = "**FOR OFFICIAL USE ONLY - PRIVACY ACT DATA**"
		Me.Text2.Top = 0.0!
		Me.Text2.Width = 7.8125!
		Me.Text3.Height = 0.2083333!
		Me.Text3.HyperLink = Nothing
		Me.Text3.Left = 0.006000013!
		Me.Text3.Name = "Text3"
		Me.Text3.Style = "font-size: 14pt; font-weight: bold; text-align: center"
		Me.Text3.Text = "PERSONNEL QUALIFICATION RECORD - ENLISTED" & Global.Microsoft.VisualBasic.ChrW(13) & "                                " & Global.Microsoft.VisualBasic.ChrW(13)
		Me.Text3.Top = 0.157!
		Me.Text3.Width = 7.8125!
		Me.txtPrintDate.CanGrow = false
		Me.txtPrintDate.Height = 0.15!
		Me.txtPrintDate.Left = 6.99!
		Me.txtPrintDate.Name = "txtPrintDate"
		Me.txtPrintDate.Style = "font-size: 9pt; font-weight: bold"
		Me.txtPrintDate.Text = "'= [@DATE]'"
		Me.txtPrintDate.Top = 0.5833333!
		Me.txtPrintDate.Width = 0.8284722!
		Me.Text4.Height = 0.1666667!
		Me.Text4.HyperLink = Nothing
		Me.Text4.Left = 6.148334!
		Me.Text4.Name = "Text4"
		Me.Text4.Style = "font-size: 9pt; font-weight: bold"
		Me.Text4.Text = "PREPARED:"
		Me.Text4.Top = 0.5833333!
		Me.Text4.Width = 0.8055556!
		Me.Text5.Height = 0.195!
		Me.Text5.HyperLink = Nothing
		Me.Text5.Left = 0.0!
		Me.Text5.Name = "Text5"
		Me.Text5.Style = "font-size: 14pt; font-weight: bold; text-align: center"
		Me.Text5.Text = "PCN  GPVS-1790"
		Me.Text5.Top = 0.37!
		Me.Text5.Width = 7.813!
		Me.Line1.Height = 0.0!
		Me.Line1.Left = 0.0!
		Me.Line1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.Line1.LineWeight = 2.0!
		Me.Line1.Name = "Line1"
		Me.Line1.Top = 0.8125!
		Me.Line1.Width = 7.802083!
		Me.Line1.X1 = 0.0!
		Me.Line1.X2 = 7.802083!
		Me.Line1.Y1 = 0.8125!
		Me.Line1.Y2 = 0.8125!
		Me.Field1.CanGrow = false
		Me.Field1.DataField = "orgstrUname"
		Me.Field1.Height = 0.1590278!
		Me.Field1.Left = 0.865!
		Me.Field1.Name = "Field1"
		Me.Field1.Style = "font-weight: bold"
		Me.Field1.Text = "orgstrUname"
		Me.Field1.Top = 0.5625!
		Me.Field1.Width = 5.0!
		Me.PageFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtPageOf, Me.Line, Me.CurrentPage, Me.TextBox1, Me.Totalpage, Me.Text128})
		Me.PageFooter.Height = 0.65625!
		Me.PageFooter.Name = "PageFooter"
		Me.txtPageOf.CanGrow = false
		Me.txtPageOf.Height = 0.1666667!
		Me.txtPageOf.Left = 3.0625!
		Me.txtPageOf.Name = "txtPageOf"
		Me.txtPageOf.Style = "font-family: Times New Roman; font-size: 9pt; text-align: center"
		Me.txtPageOf.Text = "Page"
		Me.txtPageOf.Top = 0.375!
		Me.txtPageOf.Width = 0.5!
		Me.Line.Height = 0.0!
		Me.Line.Left = 0.0625!
		Me.Line.LineWeight = 3.0!
		Me.Line.Name = "Line"
		Me.Line.Top = 0.0625!
		Me.Line.Width = 7.875!
		Me.Line.X1 = 0.0625!
		Me.Line.X2 = 7.9375!
		Me.Line.Y1 = 0.0625!
		Me.Line.Y2 = 0.0625!
		Me.CurrentPage.Height = 0.2!
		Me.CurrentPage.Left = 3.5!
		Me.CurrentPage.Name = "CurrentPage"
		Me.CurrentPage.Style = "font-size: 9pt"
		Me.CurrentPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
		Me.CurrentPage.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
		Me.CurrentPage.Text = "Current"
		Me.CurrentPage.Top = 0.375!
		Me.CurrentPage.Width = 0.25!
		Me.TextBox1.Height = 0.2!
		Me.TextBox1.Left = 3.6875!
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.Style = "font-size: 9pt"
		Me.TextBox1.Text = "of"
		Me.TextBox1.Top = 0.375!
		Me.TextBox1.Width = 0.1875!
		Me.Totalpage.Height = 0.2!
		Me.Totalpage.Left = 3.875!
		Me.Totalpage.Name = "Totalpage"
		Me.Totalpage.Style = "font-size: 9pt"
		Me.Totalpage.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
		Me.Totalpage.Text = "Totalpage"
		Me.Totalpage.Top = 0.375!
		Me.Totalpage.Width = 0.375!
		Me.Text128.Height = 0.1666667!
		Me.Text128.HyperLink = Nothing
		Me.Text128.Left = 0.0!
		Me.Text128.Name = "Text128"
		Me.Text128.Style = "font-weight: bold; text-align: center"
		Me.Text128.Text = "FOR OFFICIAL USE ONLY - PRIVACY ACT DATA"
		Me.Text128.Top = 0.1770833!
		Me.Text128.Width = 7.8125!
		Me.GroupOrgstrUPC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.GroupOrgstrUPC.DataField = "orgstrUPC"
		Me.GroupOrgstrUPC.Height = 0.0!
		Me.GroupOrgstrUPC.Name = "GroupOrgstrUPC"
		Me.GroupFooterOrgstrUPC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.GroupFooterOrgstrUPC.Height = 0.0!
		Me.GroupFooterOrgstrUPC.KeepTogether = true
		Me.GroupFooterOrgstrUPC.Name = "GroupFooterOrgstrUPC"
		Me.GroupSidstrName_IND.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.GroupSidstrName_IND.CanGrow = false
		Me.GroupSidstrName_IND.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtName, Me.Field_group_name, Me.txt_SSN_Header, Me.Text_SSN_Header})
		Me.GroupSidstrName_IND.DataField = "sidstrNAME_IND"
		Me.GroupSidstrName_IND.Height = 0.2076389!
		Me.GroupSidstrName_IND.Name = "GroupSidstrName_IND"
		Me.GroupSidstrName_IND.RepeatStyle = DataDynamics.ActiveReports.RepeatStyle.OnPage
		Me.txtName.Height = 0.2!
		Me.txtName.HyperLink = Nothing
		Me.txtName.Left = 0.1875!
		Me.txtName.Name = "txtName"
		Me.txtName.Style = "font-weight: bold"
		Me.txtName.Text = "Name:"
		Me.txtName.Top = 0.0!
		Me.txtName.Width = 0.5!
		Me.Field_group_name.DataField = "sidstrNAME_IND"
		Me.Field_group_name.Height = 0.2!
		Me.Field_group_name.Left = 0.75!
		Me.Field_group_name.Name = "Field_group_name"
		Me.Field_group_name.Style = "font-size: 9pt"
		Me.Field_group_name.Text = "sidstrNAME_IND"
		Me.Field_group_name.Top = 0.0!
		Me.Field_group_name.Width = 2.6875!
		Me.txt_SSN_Header.Height = 0.2!
		Me.txt_SSN_Header.HyperLink = Nothing
		Me.txt_SSN_Header.Left = 4.041667!
		Me.txt_SSN_Header.Name = "txt_SSN_Header"
		Me.txt_SSN_Header.Style = "font-weight: bold"
		Me.txt_SSN_Header.Text = "SSN: "
		Me.txt_SSN_Header.Top = 0.0!
		Me.txt_SSN_Header.Width = 0.5833334!
		Me.Text_SSN_Header.CanGrow = false
		Me.Text_SSN_Header.DataField = "sidstrSSN_SM"
		Me.Text_SSN_Header.Height = 0.1736111!
		Me.Text_SSN_Header.Left = 4.6875!
		Me.Text_SSN_Header.Name = "Text_SSN_Header"
		Me.Text_SSN_Header.Style = "font-family: Times New Roman; font-size: 9pt"
		Me.Text_SSN_Header.Text = "sidstrSSN_SM"
		Me.Text_SSN_Header.Top = 0.0!
		Me.Text_SSN_Header.Width = 0.9166667!
		Me.GroupFooterSidstrName_IND.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.GroupFooterSidstrName_IND.Height = 0.0!
		Me.GroupFooterSidstrName_IND.KeepTogether = true
		Me.GroupFooterSidstrName_IND.Name = "GroupFooterSidstrName_IND"
		Me.MasterReport = false
		Me.PageSettings.DefaultPaperSize = false
		Me.PageSettings.Margins.Bottom = 0.2!
		Me.PageSettings.Margins.Left = 0.2!
		Me.PageSettings.Margins.Right = 0.3!
		Me.PageSettings.Margins.Top = 0.2!
		Me.PageSettings.PaperHeight = 11.0!
		Me.PageSettings.PaperWidth = 8.5!
		Me.PrintWidth = 8.0!
		Me.Sections.Add(Me.ReportHeader)
		Me.Sections.Add(Me.PageHeader)
		Me.Sections.Add(Me.GroupOrgstrUPC)
		Me.Sections.Add(Me.GroupSidstrName_IND)
		Me.Sections.Add(Me.Details)
		Me.Sections.Add(Me.GroupFooterSidstrName_IND)
		Me.Sections.Add(Me.GroupFooterOrgstrUPC)
		Me.Sections.Add(Me.PageFooter)
		Me.Sections.Add(Me.ReportFooter)
		CType(Me.Field3, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field4, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field5, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field6, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field7, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field8, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field9, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text17, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text18, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text19, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text20, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field10, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field11, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field12, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text21, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text22, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text23, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field13, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field14, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text24, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text25, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text26, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text27, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text28, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text29, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text30, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field15, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field16, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field17, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field18, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field19, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field20, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text31, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text32, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text33, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text34, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text35, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text36, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text37, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field21, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field22, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text38, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text39, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text40, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text41, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text42, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text43, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text44, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text45, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field23, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field24, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field25, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field26, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field27, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field28, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text46, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field29, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text47, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field30, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text48, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field31, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text49, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field32, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text50, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field33, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text51, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field34, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text52, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field35, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text54, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text55, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text56, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text57, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text58, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field36, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field37, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field38, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field39, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field40, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text59, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text60, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text61, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text62, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text63, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text64, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text65, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text66, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text67, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text68, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text69, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field41, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field42, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field43, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field44, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field45, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field46, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field47, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field48, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field49, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text70, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text71, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text72, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text73, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text74, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text75, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text76, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text77, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text78, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text79, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field50, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field51, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field52, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field53, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field54, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtLocalData, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field56, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text80, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text81, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text82, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text83, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text84, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text85, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text86, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text87, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text88, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text89, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text90, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text91, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text92, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text93, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text94, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text95, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text96, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text97, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text98, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text99, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text100, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text101, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text102, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text103, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text104, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text105, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text106, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text107, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text108, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text109, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text110, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text111, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text112, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text113, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text114, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text115, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text116, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text117, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text118, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text119, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text120, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text121, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text122, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text123, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text124, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text125, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text126, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field57, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field58, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field59, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field60, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field61, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field62, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field63, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field64, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field65, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field66, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field67, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field68, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field69, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field70, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field71, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field72, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field73, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field74, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field75, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field76, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field77, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field78, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field79, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field80, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field81, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field82, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field83, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field84, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field85, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field86, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field87, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field88, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field89, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field90, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field91, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field92, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text127, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtSSN, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field94, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field95, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field96, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field97, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field98, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field99, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field100, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field101, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field102, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtsiddatPEBD, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field104, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field105, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field106, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field107, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field108, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field109, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field110, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field111, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field112, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field113, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field114, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field115, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtsiddatYR_MO_LAST_PHYS_EX, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field117, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field118, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field119, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field121, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field122, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_L1, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_L2, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_L4, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_L5, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_L6, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_L3, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_M1, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_M2, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_M3, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_M4, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_sec_L7, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtPrintDate, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtPageOf, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.CurrentPage, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Totalpage, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text128, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Field_group_name, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txt_SSN_Header, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text_SSN_Header, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me,System.ComponentModel.ISupportInitialize).EndInit
	End Sub
#End Region
End Class
