Partial Public Class rptCMSPQROfficer
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponentPart4()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptCMSPQROfficer))
        Me.Label9.Top = 15.406!
        Me.Label9.Width = 1.9375!
        Me.Label10.Height = 0.2!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 3.813084!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-weight: bold"
        Me.Label10.Text = "2. DOB PRIM DEP:"
        Me.Label10.Top = 15.5935!
        Me.Label10.Width = 2.0!
        Me.Label11.Height = 0.2!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 3.813084!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-weight: bold"
        Me.Label11.Text = "3. BAQ EFF DATE:"
        Me.Label11.Top = 15.781!
        Me.Label11.Width = 2.0!
        Me.Label12.Height = 0.2!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 3.813084!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-weight: bold"
        Me.Label12.Text = "4. BAQ STATUS:"
        Me.Label12.Top = 15.9685!
        Me.Label12.Width = 2.0!
        Me.Field_sec_L1.DataField = "sidstrAPFT_RESULT"
        Me.Field_sec_L1.Height = 0.2!
        Me.Field_sec_L1.Left = 1.875584!
        Me.Field_sec_L1.Name = "Field_sec_L1"
        Me.Field_sec_L1.Style = "font-size: 9pt"
        Me.Field_sec_L1.Text = "sidstrAPFT_RESULT"
        Me.Field_sec_L1.Top = 15.406!
        Me.Field_sec_L1.Width = 1.0!
        Me.Field_sec_L2.DataField = "sidintAPFT_SCORE"
        Me.Field_sec_L2.Height = 0.2!
        Me.Field_sec_L2.Left = 1.875584!
        Me.Field_sec_L2.Name = "Field_sec_L2"
        Me.Field_sec_L2.Style = "font-size: 9pt"
        Me.Field_sec_L2.Text = "sidintAPFT_SCORE"
        Me.Field_sec_L2.Top = 15.5935!
        Me.Field_sec_L2.Width = 1.0!
        Me.Field_sec_L4.DataField = "sidstrRSN_INELIG_APFT"
        Me.Field_sec_L4.Height = 0.2!
        Me.Field_sec_L4.Left = 1.875584!
        Me.Field_sec_L4.Name = "Field_sec_L4"
        Me.Field_sec_L4.Style = "font-size: 9pt"
        Me.Field_sec_L4.Text = "sidstrRSN_INELIG_APFT"
        Me.Field_sec_L4.Top = 15.9685!
        Me.Field_sec_L4.Width = 1.0!
        Me.Field_sec_L5.DataField = "sidstrPREV_APFT_RESULT"
        Me.Field_sec_L5.Height = 0.2!
        Me.Field_sec_L5.Left = 1.875584!
        Me.Field_sec_L5.Name = "Field_sec_L5"
        Me.Field_sec_L5.Style = "font-size: 9pt"
        Me.Field_sec_L5.Text = "sidstrPREV_APFT_RESULT"
        Me.Field_sec_L5.Top = 16.156!
        Me.Field_sec_L5.Width = 1.0!
        Me.Field_sec_L6.DataField = "sidintPREV_APFT_SCORE"
        Me.Field_sec_L6.Height = 0.2!
        Me.Field_sec_L6.Left = 1.875584!
        Me.Field_sec_L6.Name = "Field_sec_L6"
        Me.Field_sec_L6.Style = "font-size: 9pt"
        Me.Field_sec_L6.Text = "sidintPREV_APFT_SCORE"
        Me.Field_sec_L6.Top = 16.3435!
        Me.Field_sec_L6.Width = 1.5625!
        Me.Field_sec_L3.DataField = "siddatYR_MO_APFT_ADMIN"
        Me.Field_sec_L3.Height = 0.2!
        Me.Field_sec_L3.Left = 1.875584!
        Me.Field_sec_L3.Name = "Field_sec_L3"
        Me.Field_sec_L3.OutputFormat = resources.GetString("Field_sec_L3.OutputFormat")
        Me.Field_sec_L3.Style = "font-size: 9pt"
        Me.Field_sec_L3.Text = "siddatYR_MO_APFT_ADMIN"
        Me.Field_sec_L3.Top = 15.781!
        Me.Field_sec_L3.Width = 1.5625!
        Me.Field_sec_M1.DataField = "sidstrBAQ_DEP_TYPE"
        Me.Field_sec_M1.Height = 0.2!
        Me.Field_sec_M1.Left = 5.938084!
        Me.Field_sec_M1.Name = "Field_sec_M1"
        Me.Field_sec_M1.Style = "font-size: 9pt"
        Me.Field_sec_M1.Text = "sidstrBAQ_DEP_TYPE"
        Me.Field_sec_M1.Top = 15.406!
        Me.Field_sec_M1.Width = 1.6!
        Me.Field_sec_M2.DataField = "siddatBAQ_DOB_PD"
        Me.Field_sec_M2.Height = 0.2!
        Me.Field_sec_M2.Left = 5.938084!
        Me.Field_sec_M2.Name = "Field_sec_M2"
        Me.Field_sec_M2.Style = "font-size: 9pt"
        Me.Field_sec_M2.Text = "siddatBAQ_DOB_PD"
        Me.Field_sec_M2.Top = 15.5935!
        Me.Field_sec_M2.Width = 1.6!
        Me.Field_sec_M3.DataField = "siddatBAQ_EFF_DATE"
        Me.Field_sec_M3.Height = 0.2!
        Me.Field_sec_M3.Left = 5.938084!
        Me.Field_sec_M3.Name = "Field_sec_M3"
        Me.Field_sec_M3.OutputFormat = resources.GetString("Field_sec_M3.OutputFormat")
        Me.Field_sec_M3.Style = "font-size: 9pt"
        Me.Field_sec_M3.Text = "siddatBAQ_EFF_DATE"
        Me.Field_sec_M3.Top = 15.781!
        Me.Field_sec_M3.Width = 1.6!
        Me.Field_sec_M4.DataField = "sidstrBAQ_STAT"
        Me.Field_sec_M4.Height = 0.2!
        Me.Field_sec_M4.Left = 5.938084!
        Me.Field_sec_M4.Name = "Field_sec_M4"
        Me.Field_sec_M4.Style = "font-size: 9pt"
        Me.Field_sec_M4.Text = "sidstrBAQ_STAT"
        Me.Field_sec_M4.Top = 15.9685!
        Me.Field_sec_M4.Width = 1.6!
        Me.Field_sec_L7.DataField = "siddatYR_MO_PREV_APFT_ADMIN"
        Me.Field_sec_L7.Height = 0.2!
        Me.Field_sec_L7.Left = 1.875584!
        Me.Field_sec_L7.Name = "Field_sec_L7"
        Me.Field_sec_L7.OutputFormat = resources.GetString("Field_sec_L7.OutputFormat")
        Me.Field_sec_L7.Style = "font-size: 9pt"
        Me.Field_sec_L7.Text = "siddatYR_MO_PREV_APFT_ADMIN"
        Me.Field_sec_L7.Top = 16.531!
        Me.Field_sec_L7.Width = 1.5625!
        Me.ReportHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReportHeader.Height = 0.0!
        Me.ReportHeader.Name = "ReportHeader"
        Me.ReportFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        Me.PageHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PageHeader.CanGrow = False
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Text1, Me.Field1, Me.Text2, Me.txtPrintDate, Me.Text3, Me.Text5, Me.Line1})
        Me.PageHeader.Height = 0.6875!
        Me.PageHeader.Name = "PageHeader"
        Me.Text1.Height = 0.1666667!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.1875!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "font-size: 9pt; font-weight: bold"
        Me.Text1.Text = "Unit Name:"
        Me.Text1.Top = 0.5!
        Me.Text1.Width = 0.8055556!
        Me.Field1.CanGrow = False
        Me.Field1.DataField = "orgstrUname"
        Me.Field1.Height = 0.1666667!
        Me.Field1.Left = 1.067361!
        Me.Field1.Name = "Field1"
        Me.Field1.Style = "font-weight: bold"
        Me.Field1.Text = "orgstrUname"
        Me.Field1.Top = 0.5!
        Me.Field1.Width = 4.620139!
        Me.Text2.Height = 0.1666667!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 6.1875!
        Me.Text2.Name = "Text2"
        Me.Text2.Style = "font-size: 9pt; font-weight: bold"
        Me.Text2.Text = "PREPARED:"
        Me.Text2.Top = 0.5!
        Me.Text2.Width = 0.7604167!
        Me.txtPrintDate.CanGrow = False
        Me.txtPrintDate.Height = 0.1666667!
        Me.txtPrintDate.Left = 6.921528!
        Me.txtPrintDate.Name = "txtPrintDate"
        Me.txtPrintDate.Style = "font-size: 9pt; font-weight: bold; text-align: right"
        Me.txtPrintDate.Text = "'= [@DATE]"
        Me.txtPrintDate.Top = 0.5!
        Me.txtPrintDate.Width = 0.8909722!
        Me.Text3.Height = 0.25!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.0!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "font-size: 14pt; font-weight: bold; text-align: center"
        Me.Text3.Text = "PERSONNEL QUALIFICATION RECORD - OFFICERS/WARRANT OFFICERS" & Global.Microsoft.VisualBasic.ChrW(13) & "                                " & Global.Microsoft.VisualBasic.ChrW(13)
        Me.Text3.Top = 0.0!
        Me.Text3.Width = 7.8125!
        Me.Text5.Height = 0.25!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 0.0!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "font-size: 14pt; font-weight: bold; text-align: center"
        Me.Text5.Text = "PCN  GPVS-1790"
        Me.Text5.Top = 0.25!
        Me.Text5.Width = 7.8125!
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.004861102!
        Me.Line1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Line1.LineWeight = 2.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.6458333!
        Me.Line1.Width = 7.8125!
        Me.Line1.X1 = 0.004861102!
        Me.Line1.X2 = 7.817361!
        Me.Line1.Y1 = 0.6458333!
        Me.Line1.Y2 = 0.6458333!
        Me.PageFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Text4, Me.txtPageOf, Me.CurrentPage, Me.TextBox1, Me.Totalpage, Me.Line})
        Me.PageFooter.Height = 0.6354167!
        Me.PageFooter.Name = "PageFooter"
        Me.Text4.Height = 0.15!
        Me.Text4.HyperLink = Nothing
        Me.Text4.Left = 0.0!
        Me.Text4.Name = "Text4"
        Me.Text4.Style = "font-size: 9pt; font-weight: bold; text-align: center"
        Me.Text4.Text = "**FOR OFFICIAL USE ONLY - PRIVACY ACT DATA**"
        Me.Text4.Top = 0.1458333!
        Me.Text4.Width = 7.8125!
        Me.txtPageOf.CanGrow = False
        Me.txtPageOf.Height = 0.1666667!
        Me.txtPageOf.Left = 3.0!
        Me.txtPageOf.Name = "txtPageOf"
        Me.txtPageOf.Style = "font-family: Times New Roman; font-size: 9pt; text-align: center"
        Me.txtPageOf.Text = "Page"
        Me.txtPageOf.Top = 0.3125!
        Me.txtPageOf.Width = 0.5!
        Me.CurrentPage.Height = 0.2!
        Me.CurrentPage.Left = 3.4375!
        Me.CurrentPage.Name = "CurrentPage"
        Me.CurrentPage.Style = "font-size: 9pt"
        Me.CurrentPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.CurrentPage.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.CurrentPage.Text = "Current"
        Me.CurrentPage.Top = 0.3125!
        Me.CurrentPage.Width = 0.25!
        Me.TextBox1.Height = 0.2!
        Me.TextBox1.Left = 3.625!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 9pt"
        Me.TextBox1.Text = "of"
        Me.TextBox1.Top = 0.3125!
        Me.TextBox1.Width = 0.1875!
        Me.Totalpage.Height = 0.2!
        Me.Totalpage.Left = 3.8125!
        Me.Totalpage.Name = "Totalpage"
        Me.Totalpage.Style = "font-size: 9pt"
        Me.Totalpage.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.Totalpage.Text = "Totalpage"
        Me.Totalpage.Top = 0.3125!
        Me.Totalpage.Width = 0.375!
        Me.Line.Height = 0.0!
        Me.Line.Left = 0.0!
        Me.Line.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Line.LineWeight = 2.0!
        Me.Line.Name = "Line"
        Me.Line.Top = 0.0625!
        Me.Line.Width = 7.8125!
        Me.Line.X1 = 0.0!
        Me.Line.X2 = 7.8125!
        Me.Line.Y1 = 0.0625!
        Me.Line.Y2 = 0.0625!
        Me.GroupOrgstrUPC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupOrgstrUPC.CanGrow = False
        Me.GroupOrgstrUPC.DataField = "orgstrUPC"
        Me.GroupOrgstrUPC.Height = 0.0!
        Me.GroupOrgstrUPC.KeepTogether = True
        Me.GroupOrgstrUPC.Name = "GroupOrgstrUPC"
        Me.GroupOrgstrUPC.RepeatStyle = DataDynamics.ActiveReports.RepeatStyle.OnPage
        Me.GroupFooterOrgstrUPC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupFooterOrgstrUPC.Height = 0.0!
        Me.GroupFooterOrgstrUPC.KeepTogether = True
        Me.GroupFooterOrgstrUPC.Name = "GroupFooterOrgstrUPC"
        Me.GroupSidstrName_IND.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupSidstrName_IND.CanGrow = False
        Me.GroupSidstrName_IND.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtName, Me.Field_group_name, Me.txt_SSN_Header, Me.Text_SSN_Header})
        Me.GroupSidstrName_IND.DataField = "sidstrNAME_IND"
        Me.GroupSidstrName_IND.Height = 0.2076389!
        Me.GroupSidstrName_IND.KeepTogether = True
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
        Me.txt_SSN_Header.Left = 4.0!
        Me.txt_SSN_Header.Name = "txt_SSN_Header"
        Me.txt_SSN_Header.Style = "font-weight: bold"
        Me.txt_SSN_Header.Text = "SSN: "
        Me.txt_SSN_Header.Top = 0.0!
        Me.txt_SSN_Header.Width = 0.3958333!
        Me.Text_SSN_Header.CanGrow = False
        Me.Text_SSN_Header.DataField = "sidstrSSN_SM"
        Me.Text_SSN_Header.Height = 0.1736111!
        Me.Text_SSN_Header.Left = 4.4375!
        Me.Text_SSN_Header.Name = "Text_SSN_Header"
        Me.Text_SSN_Header.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Text_SSN_Header.Text = "sidstrSSN_SM"
        Me.Text_SSN_Header.Top = 0.0!
        Me.Text_SSN_Header.Width = 0.9166667!
        Me.GroupFooterSidstrName_IND.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupFooterSidstrName_IND.Height = 0.0!
        Me.GroupFooterSidstrName_IND.KeepTogether = True
        Me.GroupFooterSidstrName_IND.Name = "GroupFooterSidstrName_IND"
        Me.Text124.Height = 0.1875!
        Me.Text124.HyperLink = Nothing
        Me.Text124.Left = 1.978472!
        Me.Text124.Name = "Text124"
        Me.Text124.Style = "font-weight: bold"
        Me.Text124.Text = "OFFICER UNIQUE DATA "
        Me.Text124.Top = 10.803!
        Me.Text124.Width = 2.209028!
        Me.txtASSI.CanGrow = False
        Me.txtASSI.Height = 0.1381944!
        Me.txtASSI.Left = 12.9932!
        Me.txtASSI.Name = "txtASSI"
        Me.txtASSI.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtASSI.Text = "'= [@ASSI]"
        Me.txtASSI.Top = 9.966441!
        Me.txtASSI.Width = 0.4395833!
        Me.txtSSSI.CanGrow = False
        Me.txtSSSI.Height = 0.1381944!
        Me.txtSSSI.Left = 12.9932!
        Me.txtSSSI.Name = "txtSSSI"
        Me.txtSSSI.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtSSSI.Text = "'= [@SSSI]"
        Me.txtSSSI.Top = 9.82061!
        Me.txtSSSI.Width = 0.4395833!
        Me.txtPSSI.CanGrow = False
        Me.txtPSSI.Height = 0.1381944!
        Me.txtPSSI.Left = 12.9932!
        Me.txtPSSI.Name = "txtPSSI"
        Me.txtPSSI.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtPSSI.Text = "'= [@PSSI]"
        Me.txtPSSI.Top = 9.647!
        Me.txtPSSI.Width = 0.4395833!
        Me.txtASI_SSSI.CanGrow = False
        Me.txtASI_SSSI.Height = 0.1381944!
        Me.txtASI_SSSI.Left = 1.879861!
        Me.txtASI_SSSI.Name = "txtASI_SSSI"
        Me.txtASI_SSSI.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtASI_SSSI.Text = "'= [@ASI_SSSI]"
        Me.txtASI_SSSI.Top = 11.72661!
        Me.txtASI_SSSI.Width = 0.25!
        Me.txtASI_ASSI.CanGrow = False
        Me.txtASI_ASSI.Height = 0.1381944!
        Me.txtASI_ASSI.Left = 1.879861!
        Me.txtASI_ASSI.Name = "txtASI_ASSI"
        Me.txtASI_ASSI.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtASI_ASSI.Text = "'= [@ASI_ASSI]"
        Me.txtASI_ASSI.Top = 11.8655!
        Me.txtASI_ASSI.Width = 0.25!
        Me.txtASI_PSSI.CanGrow = False
        Me.txtASI_PSSI.Height = 0.1381944!
        Me.txtASI_PSSI.Left = 1.879861!
        Me.txtASI_PSSI.Name = "txtASI_PSSI"
        Me.txtASI_PSSI.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.txtASI_PSSI.Text = "'= [@ASI_PSSI]"
        Me.txtASI_PSSI.Top = 11.553!
        Me.txtASI_PSSI.Width = 0.25!
        Me.Field87.CanGrow = False
        Me.Field87.DataField = "sidstrDSG_CON_SP"
        Me.Field87.Height = 0.1736111!
        Me.Field87.Left = 12.9932!
        Me.Field87.Name = "Field87"
        Me.Field87.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field87.Text = "sidstrDSG_CON_SP"
        Me.Field87.Top = 10.11783!
        Me.Field87.Width = 0.3333333!
        Me.Field86.CanGrow = False
        Me.Field86.DataField = "sidstrPROF_MIL_EDUC"
        Me.Field86.Height = 0.1458333!
        Me.Field86.Left = 12.9932!
        Me.Field86.Name = "Field86"
        Me.Field86.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field86.Text = "sidstrPROF_MIL_EDUC"
        Me.Field86.Top = 10.29144!
        Me.Field86.Width = 0.3333333!
        Me.Field85.CanGrow = False
        Me.Field85.DataField = "sidstrPROM_CONS_CODE"
        Me.Field85.Height = 0.1805556!
        Me.Field85.Left = 1.879861!
        Me.Field85.Name = "Field85"
        Me.Field85.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field85.Text = "sidstrPROM_CONS_CODE"
        Me.Field85.Top = 11.40161!
        Me.Field85.Width = 0.2493056!
        Me.Field84.CanGrow = False
        Me.Field84.DataField = "sidstrBASIC_BRANCH"
        Me.Field84.Height = 0.1736111!
        Me.Field84.Left = 1.879861!
        Me.Field84.Name = "Field84"
        Me.Field84.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field84.Text = "sidstrBASIC_BRANCH"
        Me.Field84.Top = 11.08217!
        Me.Field84.Width = 0.26875!
        Me.Field83.CanGrow = False
        Me.Field83.DataField = "sidstrDTL_BRANCH"
        Me.Field83.Height = 0.1458333!
        Me.Field83.Left = 1.879861!
        Me.Field83.Name = "Field83"
        Me.Field83.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field83.Text = "sidstrDTL_BRANCH"
        Me.Field83.Top = 11.25578!
        Me.Field83.Width = 0.26875!
        Me.Text131.Height = 0.1458333!
        Me.Text131.HyperLink = Nothing
        Me.Text131.Left = 3.817361!
        Me.Text131.Name = "Text131"
        Me.Text131.Style = "font-size: 9pt; font-weight: bold"
        Me.Text131.Text = "11. PROF MIL ED:"
        Me.Text131.Top = 11.69744!
        Me.Text131.Width = 1.161111!
        Me.Text130.Height = 0.1736111!
        Me.Text130.HyperLink = Nothing
        Me.Text130.Left = 3.8125!
        Me.Text130.Name = "Text130"
        Me.Text130.Style = "font-size: 9pt; font-weight: bold"
        Me.Text130.Text = "10. DSG CONT SP:"
        Me.Text130.Top = 11.52383!
        Me.Text130.Width = 1.171528!
        Me.Text129.Height = 0.1805556!
        Me.Text129.HyperLink = Nothing
        Me.Text129.Left = 3.84375!
        Me.Text129.Name = "Text129"
        Me.Text129.Style = "font-size: 9pt; font-weight: bold"
        Me.Text129.Text = "9. ASSI:"
        Me.Text129.Top = 11.37244!
        Me.Text129.Width = 0.5152779!
        Me.Text128.Height = 0.1458333!
        Me.Text128.HyperLink = Nothing
        Me.Text128.Left = 3.84375!
        Me.Text128.Name = "Text128"
        Me.Text128.Style = "font-size: 9pt; font-weight: bold"
        Me.Text128.Text = "8. SSSI:"
        Me.Text128.Top = 11.22661!
        Me.Text128.Width = 0.5!
        Me.Text127.Height = 0.1805556!
        Me.Text127.HyperLink = Nothing
        Me.Text127.Left = 0.0!
        Me.Text127.Name = "Text127"
        Me.Text127.Style = "font-size: 9pt; font-weight: bold"
        Me.Text127.Text = "3. PROM CONS CODE:  "
        Me.Text127.Top = 11.40161!
        Me.Text127.Width = 1.421528!
        Me.Text126.Height = 0.1805556!
        Me.Text126.HyperLink = Nothing
        Me.Text126.Left = 0.0!
        Me.Text126.Name = "Text126"
        Me.Text126.Style = "font-size: 9pt; font-weight: bold"
        Me.Text126.Text = "6. ASI ASSI:"
        Me.Text126.Top = 11.8655!
        Me.Text126.Width = 0.7916667!
        Me.Text125.Height = 0.1458333!
        Me.Text125.HyperLink = Nothing
        Me.Text125.Left = 0.0!
        Me.Text125.Name = "Text125"
        Me.Text125.Style = "font-size: 9pt; font-weight: bold"
        Me.Text125.Text = "5. ASI SSSI:"
        Me.Text125.Top = 11.72661!
        Me.Text125.Width = 0.7916667!
        Me.Text102.Height = 0.1736111!
        Me.Text102.HyperLink = Nothing
        Me.Text102.Left = 3.84375!
        Me.Text102.Name = "Text102"
        Me.Text102.Style = "font-size: 9pt; font-weight: bold"
        Me.Text102.Text = "7. PSSI:"
        Me.Text102.Top = 11.053!
        Me.Text102.Width = 0.5152779!
        Me.Text90.Height = 0.1736111!
        Me.Text90.HyperLink = Nothing
        Me.Text90.Left = 0.0!
        Me.Text90.Name = "Text90"
        Me.Text90.Style = "font-size: 9pt; font-weight: bold"
        Me.Text90.Text = "4. ASI PSSI:"
        Me.Text90.Top = 11.553!
        Me.Text90.Width = 0.7916667!
        Me.Text89.Height = 0.1458333!
        Me.Text89.HyperLink = Nothing
        Me.Text89.Left = 0.0!
        Me.Text89.Name = "Text89"
        Me.Text89.Style = "font-size: 9pt; font-weight: bold"
        Me.Text89.Text = "2. DTL BR:"
        Me.Text89.Top = 11.25578!
        Me.Text89.Width = 0.6715279!
        Me.Text88.Height = 0.1736111!
        Me.Text88.HyperLink = Nothing
        Me.Text88.Left = 0.0!
        Me.Text88.Name = "Text88"
        Me.Text88.Style = "font-size: 9pt; font-weight: bold"
        Me.Text88.Text = "1. BASIC BR: "
        Me.Text88.Top = 11.08217!
        Me.Text88.Width = 0.8590278!
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2!
        Me.PageSettings.Margins.Left = 0.2!
        Me.PageSettings.Margins.Right = 0.2!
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black; ddo-char-set: 186", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Field3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text68, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text79, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocalData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text80, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text83, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text84, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text85, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text86, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text87, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text92, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text93, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text94, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text97, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text98, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text99, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text103, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text104, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text105, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text106, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text107, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text108, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text109, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text110, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text111, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text112, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text113, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text114, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text115, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text116, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text117, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text118, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text119, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text120, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text122, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field68, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text123, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field79, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field80, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field88, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field92, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field93, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field94, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field97, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsiddatPEBD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field99, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field102, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field103, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field104, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field105, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsiddatYR_MO_LAST_PHYS_EX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field107, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field108, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field109, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field110, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field111, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field112, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtART_WVR1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtART_WVR2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtART_WVR3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtART_WVR4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsiddatDATE_TNG_STAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_L1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_L2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_L4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_L5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_L6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_L3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_M1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_M2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_M3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_M4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_sec_L7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrintDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Totalpage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_group_name, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_SSN_Header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text_SSN_Header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text124, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtASSI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSSSI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPSSI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtASI_SSSI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtASI_ASSI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtASI_PSSI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field87, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field86, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field85, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field84, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field83, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text131, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text130, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text129, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text128, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text127, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text126, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text125, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text102, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text88, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
