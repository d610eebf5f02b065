Partial Public Class rptCMSPQREnlisted
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.Details = New DataDynamics.ActiveReports.Detail()
        Me.Field3 = New DataDynamics.ActiveReports.TextBox()
        Me.Field4 = New DataDynamics.ActiveReports.TextBox()
        Me.Field5 = New DataDynamics.ActiveReports.TextBox()
        Me.Text6 = New DataDynamics.ActiveReports.Label()
        Me.Text7 = New DataDynamics.ActiveReports.Label()
        Me.Text8 = New DataDynamics.ActiveReports.Label()
        Me.Text9 = New DataDynamics.ActiveReports.Label()
        Me.Text10 = New DataDynamics.ActiveReports.Label()
        Me.Text11 = New DataDynamics.ActiveReports.Label()
        Me.Field6 = New DataDynamics.ActiveReports.TextBox()
        Me.Field7 = New DataDynamics.ActiveReports.TextBox()
        Me.Text12 = New DataDynamics.ActiveReports.Label()
        Me.Text13 = New DataDynamics.ActiveReports.Label()
        Me.Text14 = New DataDynamics.ActiveReports.Label()
        Me.Field8 = New DataDynamics.ActiveReports.TextBox()
        Me.Field9 = New DataDynamics.ActiveReports.TextBox()
        Me.Text15 = New DataDynamics.ActiveReports.Label()
        Me.Text16 = New DataDynamics.ActiveReports.Label()
        Me.Text17 = New DataDynamics.ActiveReports.Label()
        Me.Text18 = New DataDynamics.ActiveReports.Label()
        Me.Text19 = New DataDynamics.ActiveReports.Label()
        Me.Text20 = New DataDynamics.ActiveReports.Label()
        Me.Field10 = New DataDynamics.ActiveReports.TextBox()
        Me.Field11 = New DataDynamics.ActiveReports.TextBox()
        Me.Field12 = New DataDynamics.ActiveReports.TextBox()
        Me.Text21 = New DataDynamics.ActiveReports.Label()
        Me.Text22 = New DataDynamics.ActiveReports.Label()
        Me.Text23 = New DataDynamics.ActiveReports.Label()
        Me.Field13 = New DataDynamics.ActiveReports.TextBox()
        Me.Field14 = New DataDynamics.ActiveReports.TextBox()
        Me.Text24 = New DataDynamics.ActiveReports.Label()
        Me.Text25 = New DataDynamics.ActiveReports.Label()
        Me.Text26 = New DataDynamics.ActiveReports.Label()
        Me.Text27 = New DataDynamics.ActiveReports.Label()
        Me.Text28 = New DataDynamics.ActiveReports.Label()
        Me.Text29 = New DataDynamics.ActiveReports.Label()
        Me.Text30 = New DataDynamics.ActiveReports.Label()
        Me.Field15 = New DataDynamics.ActiveReports.TextBox()
        Me.Field16 = New DataDynamics.ActiveReports.TextBox()
        Me.Field17 = New DataDynamics.ActiveReports.TextBox()
        Me.Field18 = New DataDynamics.ActiveReports.TextBox()
        Me.Field19 = New DataDynamics.ActiveReports.TextBox()
        Me.Field20 = New DataDynamics.ActiveReports.TextBox()
        Me.Text31 = New DataDynamics.ActiveReports.Label()
        Me.Text32 = New DataDynamics.ActiveReports.Label()
        Me.Text33 = New DataDynamics.ActiveReports.Label()
        Me.Text34 = New DataDynamics.ActiveReports.Label()
        Me.Text35 = New DataDynamics.ActiveReports.Label()
        Me.Text36 = New DataDynamics.ActiveReports.Label()
        Me.Text37 = New DataDynamics.ActiveReports.Label()
        Me.Field21 = New DataDynamics.ActiveReports.TextBox()
        Me.Field22 = New DataDynamics.ActiveReports.TextBox()
        Me.Text38 = New DataDynamics.ActiveReports.Label()
        Me.Text39 = New DataDynamics.ActiveReports.Label()
        Me.Text40 = New DataDynamics.ActiveReports.Label()
        Me.Text41 = New DataDynamics.ActiveReports.Label()
        Me.Text42 = New DataDynamics.ActiveReports.Label()
        Me.Text43 = New DataDynamics.ActiveReports.Label()
        Me.Text44 = New DataDynamics.ActiveReports.Label()
        Me.Text45 = New DataDynamics.ActiveReports.Label()
        Me.Field23 = New DataDynamics.ActiveReports.TextBox()
        Me.Field24 = New DataDynamics.ActiveReports.TextBox()
        Me.Field25 = New DataDynamics.ActiveReports.TextBox()
        Me.Field26 = New DataDynamics.ActiveReports.TextBox()
        Me.Field27 = New DataDynamics.ActiveReports.TextBox()
        Me.Field28 = New DataDynamics.ActiveReports.TextBox()
        Me.Text46 = New DataDynamics.ActiveReports.Label()
        Me.Field29 = New DataDynamics.ActiveReports.TextBox()
        Me.Text47 = New DataDynamics.ActiveReports.Label()
        Me.Field30 = New DataDynamics.ActiveReports.TextBox()
        Me.Text48 = New DataDynamics.ActiveReports.Label()
        Me.Field31 = New DataDynamics.ActiveReports.TextBox()
        Me.Text49 = New DataDynamics.ActiveReports.Label()
        Me.Field32 = New DataDynamics.ActiveReports.TextBox()
        Me.Text50 = New DataDynamics.ActiveReports.Label()
        Me.Field33 = New DataDynamics.ActiveReports.TextBox()
        Me.Text51 = New DataDynamics.ActiveReports.Label()
        Me.Field34 = New DataDynamics.ActiveReports.TextBox()
        Me.Text52 = New DataDynamics.ActiveReports.Label()
        Me.Field35 = New DataDynamics.ActiveReports.TextBox()
        Me.Text54 = New DataDynamics.ActiveReports.Label()
        Me.Text55 = New DataDynamics.ActiveReports.Label()
        Me.Text56 = New DataDynamics.ActiveReports.Label()
        Me.Text57 = New DataDynamics.ActiveReports.Label()
        Me.Text58 = New DataDynamics.ActiveReports.Label()
        Me.Field36 = New DataDynamics.ActiveReports.TextBox()
        Me.Field37 = New DataDynamics.ActiveReports.TextBox()
        Me.Field38 = New DataDynamics.ActiveReports.TextBox()
        Me.Field39 = New DataDynamics.ActiveReports.TextBox()
        Me.Field40 = New DataDynamics.ActiveReports.TextBox()
        Me.Text59 = New DataDynamics.ActiveReports.Label()
        Me.Text60 = New DataDynamics.ActiveReports.Label()
        Me.Text61 = New DataDynamics.ActiveReports.Label()
        Me.Text62 = New DataDynamics.ActiveReports.Label()
        Me.Text63 = New DataDynamics.ActiveReports.Label()
        Me.Text64 = New DataDynamics.ActiveReports.Label()
        Me.Text65 = New DataDynamics.ActiveReports.Label()
        Me.Text66 = New DataDynamics.ActiveReports.Label()
        Me.Text67 = New DataDynamics.ActiveReports.Label()
        Me.Text68 = New DataDynamics.ActiveReports.Label()
        Me.Text69 = New DataDynamics.ActiveReports.Label()
        Me.Field41 = New DataDynamics.ActiveReports.TextBox()
        Me.Field42 = New DataDynamics.ActiveReports.TextBox()
        Me.Field43 = New DataDynamics.ActiveReports.TextBox()
        Me.Field44 = New DataDynamics.ActiveReports.TextBox()
        Me.Field45 = New DataDynamics.ActiveReports.TextBox()
        Me.Field46 = New DataDynamics.ActiveReports.TextBox()
        Me.Field47 = New DataDynamics.ActiveReports.TextBox()
        Me.Field48 = New DataDynamics.ActiveReports.TextBox()
        Me.Field49 = New DataDynamics.ActiveReports.TextBox()
        Me.Text70 = New DataDynamics.ActiveReports.Label()
        Me.Text71 = New DataDynamics.ActiveReports.Label()
        Me.Text72 = New DataDynamics.ActiveReports.Label()
        Me.Text73 = New DataDynamics.ActiveReports.Label()
        Me.Text74 = New DataDynamics.ActiveReports.Label()
        Me.Text75 = New DataDynamics.ActiveReports.Label()
        Me.Text76 = New DataDynamics.ActiveReports.Label()
        Me.Text77 = New DataDynamics.ActiveReports.Label()
        Me.Text78 = New DataDynamics.ActiveReports.Label()
        Me.Text79 = New DataDynamics.ActiveReports.Label()
        Me.Field50 = New DataDynamics.ActiveReports.TextBox()
        Me.Field51 = New DataDynamics.ActiveReports.TextBox()
        Me.Field52 = New DataDynamics.ActiveReports.TextBox()
        Me.Field53 = New DataDynamics.ActiveReports.TextBox()
        Me.Field54 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLocalData = New DataDynamics.ActiveReports.TextBox()
        Me.Field56 = New DataDynamics.ActiveReports.TextBox()
        Me.Text80 = New DataDynamics.ActiveReports.Label()
        Me.Text81 = New DataDynamics.ActiveReports.Label()
        Me.Text82 = New DataDynamics.ActiveReports.Label()
        Me.Text83 = New DataDynamics.ActiveReports.Label()
        Me.Text84 = New DataDynamics.ActiveReports.Label()
        Me.Text85 = New DataDynamics.ActiveReports.Label()
        Me.Text86 = New DataDynamics.ActiveReports.Label()
        Me.Text87 = New DataDynamics.ActiveReports.Label()
        Me.Text88 = New DataDynamics.ActiveReports.Label()
        Me.Text89 = New DataDynamics.ActiveReports.Label()
        Me.Text90 = New DataDynamics.ActiveReports.Label()
        Me.Text91 = New DataDynamics.ActiveReports.Label()
        Me.Text92 = New DataDynamics.ActiveReports.Label()
        Me.Text93 = New DataDynamics.ActiveReports.Label()
        Me.Text94 = New DataDynamics.ActiveReports.Label()
        Me.Text95 = New DataDynamics.ActiveReports.Label()
        Me.Text96 = New DataDynamics.ActiveReports.Label()
        Me.Text97 = New DataDynamics.ActiveReports.Label()
        Me.Text98 = New DataDynamics.ActiveReports.Label()
        Me.Text99 = New DataDynamics.ActiveReports.Label()
        Me.Text100 = New DataDynamics.ActiveReports.Label()
        Me.Text101 = New DataDynamics.ActiveReports.Label()
        Me.Text102 = New DataDynamics.ActiveReports.Label()
        Me.Text103 = New DataDynamics.ActiveReports.Label()
        Me.Text104 = New DataDynamics.ActiveReports.Label()
        Me.Text105 = New DataDynamics.ActiveReports.Label()
        Me.Text106 = New DataDynamics.ActiveReports.Label()
        Me.Text107 = New DataDynamics.ActiveReports.Label()
        Me.Text108 = New DataDynamics.ActiveReports.Label()
        Me.Text109 = New DataDynamics.ActiveReports.Label()
        Me.Text110 = New DataDynamics.ActiveReports.Label()
        Me.Text111 = New DataDynamics.ActiveReports.Label()
        Me.Text112 = New DataDynamics.ActiveReports.Label()
        Me.Text113 = New DataDynamics.ActiveReports.Label()
        Me.Text114 = New DataDynamics.ActiveReports.Label()
        Me.Text115 = New DataDynamics.ActiveReports.Label()
        Me.Text116 = New DataDynamics.ActiveReports.Label()
        Me.Text117 = New DataDynamics.ActiveReports.Label()
        Me.Text118 = New DataDynamics.ActiveReports.Label()
        Me.Text119 = New DataDynamics.ActiveReports.Label()
        Me.Text120 = New DataDynamics.ActiveReports.Label()
        Me.Text121 = New DataDynamics.ActiveReports.Label()
        Me.Text122 = New DataDynamics.ActiveReports.Label()
        Me.Text123 = New DataDynamics.ActiveReports.Label()
        Me.Text124 = New DataDynamics.ActiveReports.Label()
        Me.Text125 = New DataDynamics.ActiveReports.Label()
        Me.Text126 = New DataDynamics.ActiveReports.Label()
        Me.Field57 = New DataDynamics.ActiveReports.TextBox()
        Me.Field58 = New DataDynamics.ActiveReports.TextBox()
        Me.Field59 = New DataDynamics.ActiveReports.TextBox()
        Me.Field60 = New DataDynamics.ActiveReports.TextBox()
        Me.Field61 = New DataDynamics.ActiveReports.TextBox()
        Me.Field62 = New DataDynamics.ActiveReports.TextBox()
        Me.Field63 = New DataDynamics.ActiveReports.TextBox()
        Me.Field64 = New DataDynamics.ActiveReports.TextBox()
        Me.Field65 = New DataDynamics.ActiveReports.TextBox()
        Me.Field66 = New DataDynamics.ActiveReports.TextBox()
        Me.Field67 = New DataDynamics.ActiveReports.TextBox()
        Me.Field68 = New DataDynamics.ActiveReports.TextBox()
        Me.Field69 = New DataDynamics.ActiveReports.TextBox()
        Me.Field70 = New DataDynamics.ActiveReports.TextBox()
        Me.Field71 = New DataDynamics.ActiveReports.TextBox()
        Me.Field72 = New DataDynamics.ActiveReports.TextBox()
        Me.Field73 = New DataDynamics.ActiveReports.TextBox()
        Me.Field74 = New DataDynamics.ActiveReports.TextBox()
        Me.Field75 = New DataDynamics.ActiveReports.TextBox()
        Me.Field76 = New DataDynamics.ActiveReports.TextBox()
        Me.Field77 = New DataDynamics.ActiveReports.TextBox()
        Me.Field78 = New DataDynamics.ActiveReports.TextBox()
        Me.Field79 = New DataDynamics.ActiveReports.TextBox()
        Me.Field80 = New DataDynamics.ActiveReports.TextBox()
        Me.Field81 = New DataDynamics.ActiveReports.TextBox()
        Me.Field82 = New DataDynamics.ActiveReports.TextBox()
        Me.Field83 = New DataDynamics.ActiveReports.TextBox()
        Me.Field84 = New DataDynamics.ActiveReports.TextBox()
        Me.Field85 = New DataDynamics.ActiveReports.TextBox()
        Me.Field86 = New DataDynamics.ActiveReports.TextBox()
        Me.Field87 = New DataDynamics.ActiveReports.TextBox()
        Me.Field88 = New DataDynamics.ActiveReports.TextBox()
        Me.Field89 = New DataDynamics.ActiveReports.TextBox()
        Me.Field90 = New DataDynamics.ActiveReports.TextBox()
        Me.Field91 = New DataDynamics.ActiveReports.TextBox()
        Me.Field92 = New DataDynamics.ActiveReports.TextBox()
        Me.Text127 = New DataDynamics.ActiveReports.Label()
        Me.txtSSN = New DataDynamics.ActiveReports.TextBox()
        Me.Field94 = New DataDynamics.ActiveReports.TextBox()
        Me.Field95 = New DataDynamics.ActiveReports.TextBox()
        Me.Field96 = New DataDynamics.ActiveReports.TextBox()
        Me.Field97 = New DataDynamics.ActiveReports.TextBox()
        Me.Field98 = New DataDynamics.ActiveReports.TextBox()
        Me.Field99 = New DataDynamics.ActiveReports.TextBox()
        Me.Field100 = New DataDynamics.ActiveReports.TextBox()
        Me.Field101 = New DataDynamics.ActiveReports.TextBox()
        Me.Field102 = New DataDynamics.ActiveReports.TextBox()
        Me.txtsiddatPEBD = New DataDynamics.ActiveReports.TextBox()
        Me.Field104 = New DataDynamics.ActiveReports.TextBox()
        Me.Field105 = New DataDynamics.ActiveReports.TextBox()
        Me.Field106 = New DataDynamics.ActiveReports.TextBox()
        Me.Field107 = New DataDynamics.ActiveReports.TextBox()
        Me.Field108 = New DataDynamics.ActiveReports.TextBox()
        Me.Field109 = New DataDynamics.ActiveReports.TextBox()
        Me.Field110 = New DataDynamics.ActiveReports.TextBox()
        Me.Field111 = New DataDynamics.ActiveReports.TextBox()
        Me.Field112 = New DataDynamics.ActiveReports.TextBox()
        Me.Field113 = New DataDynamics.ActiveReports.TextBox()
        Me.Field114 = New DataDynamics.ActiveReports.TextBox()
        Me.Field115 = New DataDynamics.ActiveReports.TextBox()
        Me.txtsiddatYR_MO_LAST_PHYS_EX = New DataDynamics.ActiveReports.TextBox()
        Me.Field117 = New DataDynamics.ActiveReports.TextBox()
        Me.Field118 = New DataDynamics.ActiveReports.TextBox()
        Me.Field119 = New DataDynamics.ActiveReports.TextBox()
        Me.Field121 = New DataDynamics.ActiveReports.TextBox()
        Me.Field122 = New DataDynamics.ActiveReports.TextBox()
        Me.Label = New DataDynamics.ActiveReports.Label()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.Label4 = New DataDynamics.ActiveReports.Label()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        Me.Label6 = New DataDynamics.ActiveReports.Label()
        Me.Label7 = New DataDynamics.ActiveReports.Label()
        Me.Label8 = New DataDynamics.ActiveReports.Label()
        Me.Label9 = New DataDynamics.ActiveReports.Label()
        Me.Label10 = New DataDynamics.ActiveReports.Label()
        Me.Label11 = New DataDynamics.ActiveReports.Label()
        Me.Label12 = New DataDynamics.ActiveReports.Label()
        Me.Field_sec_L1 = New DataDynamics.ActiveReports.TextBox()
        Me.Field_sec_L2 = New DataDynamics.ActiveReports.TextBox()
        Me.Field_sec_L4 = New DataDynamics.ActiveReports.TextBox()
        Me.Field_sec_L5 = New DataDynamics.ActiveReports.TextBox()
        Me.Field_sec_L6 = New DataDynamics.ActiveReports.TextBox()
        Me.Field_sec_L3 = New DataDynamics.ActiveReports.TextBox()
        Me.Field_sec_M1 = New DataDynamics.ActiveReports.TextBox()
        Me.Field_sec_M2 = New DataDynamics.ActiveReports.TextBox()
        Me.Field_sec_M3 = New DataDynamics.ActiveReports.TextBox()
        Me.Field_sec_M4 = New DataDynamics.ActiveReports.TextBox()
        Me.Field_sec_L7 = New DataDynamics.ActiveReports.TextBox()
        Me.Label13 = New DataDynamics.ActiveReports.Label()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader()
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.Text1 = New DataDynamics.ActiveReports.Label()
        Me.Text2 = New DataDynamics.ActiveReports.Label()
        Me.Text3 = New DataDynamics.ActiveReports.Label()
        Me.txtPrintDate = New DataDynamics.ActiveReports.TextBox()
        Me.Text4 = New DataDynamics.ActiveReports.Label()
        Me.Text5 = New DataDynamics.ActiveReports.Label()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.Field1 = New DataDynamics.ActiveReports.TextBox()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.txtPageOf = New DataDynamics.ActiveReports.TextBox()
        Me.Line = New DataDynamics.ActiveReports.Line()
        Me.CurrentPage = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox()
        Me.Totalpage = New DataDynamics.ActiveReports.TextBox()
        Me.Text128 = New DataDynamics.ActiveReports.Label()
        Me.GroupOrgstrUPC = New DataDynamics.ActiveReports.GroupHeader()
        Me.GroupFooterOrgstrUPC = New DataDynamics.ActiveReports.GroupFooter()
        Me.GroupSidstrName_IND = New DataDynamics.ActiveReports.GroupHeader()
        Me.txtName = New DataDynamics.ActiveReports.Label()
        Me.Field_group_name = New DataDynamics.ActiveReports.TextBox()
        Me.txt_SSN_Header = New DataDynamics.ActiveReports.Label()
        Me.Text_SSN_Header = New DataDynamics.ActiveReports.TextBox()
        Me.GroupFooterSidstrName_IND = New DataDynamics.ActiveReports.GroupFooter()
        CType(Me.Field3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocalData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text80, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text83, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text84, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text86, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text93, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text94, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text97, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text98, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text99, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text102, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text103, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text104, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text105, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text106, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text107, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text108, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text109, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text110, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text111, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text112, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text113, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text114, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text115, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text116, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text117, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text118, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text119, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text120, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text122, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text123, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text124, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text125, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text126, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field80, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field83, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field84, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field86, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text127, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field94, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field97, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field98, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field99, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field102, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsiddatPEBD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field104, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field105, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field106, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field107, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field108, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field109, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field110, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field111, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field112, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field113, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field114, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field115, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsiddatYR_MO_LAST_PHYS_EX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field117, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field118, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field119, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field122, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_L1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_L2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_L4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_L5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_L6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_L3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_M1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_M2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_M3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_M4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_sec_L7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrintDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Totalpage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text128, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_group_name, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_SSN_Header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text_SSN_Header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Details
        '
        Me.Details.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Details.CanGrow = False
        Me.Details.ColumnSpacing = 0.0!
        Me.Details.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Field3, Me.Field4, Me.Field5, Me.Text6, Me.Text7, Me.Text8, Me.Text9, Me.Text10, Me.Text11, Me.Field6, Me.Field7, Me.Text12, Me.Text13, Me.Text14, Me.Field8, Me.Field9, Me.Text15, Me.Text16, Me.Text17, Me.Text18, Me.Text19, Me.Text20, Me.Field10, Me.Field11, Me.Field12, Me.Text21, Me.Text22, Me.Text23, Me.Field13, Me.Field14, Me.Text24, Me.Text25, Me.Text26, Me.Text27, Me.Text28, Me.Text29, Me.Text30, Me.Field15, Me.Field16, Me.Field17, Me.Field18, Me.Field19, Me.Field20, Me.Text31, Me.Text32, Me.Text33, Me.Text34, Me.Text35, Me.Text36, Me.Text37, Me.Field21, Me.Field22, Me.Text38, Me.Text39, Me.Text40, Me.Text41, Me.Text42, Me.Text43, Me.Text44, Me.Text45, Me.Field23, Me.Field24, Me.Field25, Me.Field26, Me.Field27, Me.Field28, Me.Text46, Me.Field29, Me.Text47, Me.Field30, Me.Text48, Me.Field31, Me.Text49, Me.Field32, Me.Text50, Me.Field33, Me.Text51, Me.Field34, Me.Text52, Me.Field35, Me.Text54, Me.Text55, Me.Text56, Me.Text57, Me.Text58, Me.Field36, Me.Field37, Me.Field38, Me.Field39, Me.Field40, Me.Text59, Me.Text60, Me.Text61, Me.Text62, Me.Text63, Me.Text64, Me.Text65, Me.Text66, Me.Text67, Me.Text68, Me.Text69, Me.Field41, Me.Field42, Me.Field43, Me.Field44, Me.Field45, Me.Field46, Me.Field47, Me.Field48, Me.Field49, Me.Text70, Me.Text71, Me.Text72, Me.Text73, Me.Text74, Me.Text75, Me.Text76, Me.Text77, Me.Text78, Me.Text79, Me.Field50, Me.Field51, Me.Field52, Me.Field53, Me.Field54, Me.txtLocalData, Me.Field56, Me.Text80, Me.Text81, Me.Text82, Me.Text83, Me.Text84, Me.Text85, Me.Text86, Me.Text87, Me.Text88, Me.Text89, Me.Text90, Me.Text91, Me.Text92, Me.Text93, Me.Text94, Me.Text95, Me.Text96, Me.Text97, Me.Text98, Me.Text99, Me.Text100, Me.Text101, Me.Text102, Me.Text103, Me.Text104, Me.Text105, Me.Text106, Me.Text107, Me.Text108, Me.Text109, Me.Text110, Me.Text111, Me.Text112, Me.Text113, Me.Text114, Me.Text115, Me.Text116, Me.Text117, Me.Text118, Me.Text119, Me.Text120, Me.Text121, Me.Text122, Me.Text123, Me.Text124, Me.Text125, Me.Text126, Me.Field57, Me.Field58, Me.Field59, Me.Field60, Me.Field61, Me.Field62, Me.Field63, Me.Field64, Me.Field65, Me.Field66, Me.Field67, Me.Field68, Me.Field69, Me.Field70, Me.Field71, Me.Field72, Me.Field73, Me.Field74, Me.Field75, Me.Field76, Me.Field77, Me.Field78, Me.Field79, Me.Field80, Me.Field81, Me.Field82, Me.Field83, Me.Field84, Me.Field85, Me.Field86, Me.Field87, Me.Field88, Me.Field89, Me.Field90, Me.Field91, Me.Field92, Me.Text127, Me.txtSSN, Me.Field94, Me.Field95, Me.Field96, Me.Field97, Me.Field98, Me.Field99, Me.Field100, Me.Field101, Me.Field102, Me.txtsiddatPEBD, Me.Field104, Me.Field105, Me.Field106, Me.Field107, Me.Field108, Me.Field109, Me.Field110, Me.Field111, Me.Field112, Me.Field113, Me.Field114, Me.Field115, Me.txtsiddatYR_MO_LAST_PHYS_EX, Me.Field117, Me.Field118, Me.Field119, Me.Field121, Me.Field122, Me.Label, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Field_sec_L1, Me.Field_sec_L2, Me.Field_sec_L4, Me.Field_sec_L5, Me.Field_sec_L6, Me.Field_sec_L3, Me.Field_sec_M1, Me.Field_sec_M2, Me.Field_sec_M3, Me.Field_sec_M4, Me.Field_sec_L7, Me.Label13})
        Me.Details.Height = 16.33333!
        Me.Details.Name = "Details"
        '
        'Field3
        '
        Me.Field3.CanGrow = False
        Me.Field3.DataField = "sidstrNAME_IND"
        Me.Field3.Height = 0.1666667!
        Me.Field3.Left = 2.328472!
        Me.Field3.Name = "Field3"
        Me.Field3.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field3.Text = "sidstrNAME_IND"
        Me.Field3.Top = 0.5902778!
        Me.Field3.Width = 2.431944!
        '
        'Field4
        '
        Me.Field4.CanGrow = False
        Me.Field4.DataField = "sidstrMPC"
        Me.Field4.Height = 0.1666667!
        Me.Field4.Left = 2.328472!
        Me.Field4.Name = "Field4"
        Me.Field4.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field4.Text = "sidstrMPC"
        Me.Field4.Top = 0.25!
        Me.Field4.Width = 0.9111111!
        '
        'Field5
        '
        Me.Field5.CanGrow = False
        Me.Field5.DataField = "sidstrSEX"
        Me.Field5.Height = 0.2430556!
        Me.Field5.Left = 2.328472!
        Me.Field5.Name = "Field5"
        Me.Field5.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field5.Text = "sidstrSEX"
        Me.Field5.Top = 0.7569444!
        Me.Field5.Width = 1.056944!
        '
        'Text6
        '
        Me.Text6.Height = 0.1666667!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.1409722!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "font-size: 9pt; font-weight: bold"
        Me.Text6.Text = "1. MPC:"
        Me.Text6.Top = 0.25!
        Me.Text6.Width = 0.6090279!
        '
        'Text7
        '
        Me.Text7.Height = 0.1666667!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.1409722!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "font-size: 9pt; font-weight: bold"
        Me.Text7.Text = "3. NAME:"
        Me.Text7.Top = 0.5902778!
        Me.Text7.Width = 0.6090279!
        '
        'Text8
        '
        Me.Text8.Height = 0.1597222!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.1409722!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "font-size: 9pt; font-weight: bold"
        Me.Text8.Text = "4. SEX:"
        Me.Text8.Top = 0.7569444!
        Me.Text8.Width = 0.6090279!
        '
        'Text9
        '
        Me.Text9.Height = 0.1666667!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 0.1409722!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "font-size: 9pt; font-weight: bold"
        Me.Text9.Text = "1. PAY GRADE:"
        Me.Text9.Top = 1.368056!
        Me.Text9.Width = 1.072917!
        '
        'Text10
        '
        Me.Text10.Height = 0.1736111!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.1409722!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "font-size: 9pt; font-weight: bold"
        Me.Text10.Text = "2. GR ABBR CODE:"
        Me.Text10.Top = 1.534722!
        Me.Text10.Width = 1.21875!
        '
        'Text11
        '
        Me.Text11.Height = 0.1666667!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 0.1409722!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "font-size: 9pt; font-weight: bold"
        Me.Text11.Text = "3. EFF DATE GR:"
        Me.Text11.Top = 1.708333!
        Me.Text11.Width = 1.0625!
        '
        'Field6
        '
        Me.Field6.CanGrow = False
        Me.Field6.DataField = "sidstrGR_ABBR_CODE"
        Me.Field6.Height = 0.1736111!
        Me.Field6.Left = 2.328472!
        Me.Field6.Name = "Field6"
        Me.Field6.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field6.Text = "sidstrGR_ABBR_CODE"
        Me.Field6.Top = 1.534722!
        Me.Field6.Width = 0.6979167!
        '
        'Field7
        '
        Me.Field7.CanGrow = False
        Me.Field7.DataField = "sidstrPAY_GR"
        Me.Field7.Height = 0.1666667!
        Me.Field7.Left = 2.328472!
        Me.Field7.Name = "Field7"
        Me.Field7.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field7.Text = "sidstrPAY_GR"
        Me.Field7.Top = 1.368056!
        Me.Field7.Width = 0.6979167!
        '
        'Text12
        '
        Me.Text12.Height = 0.1666667!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 4.025694!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "font-size: 9pt; font-weight: bold"
        Me.Text12.Text = "4. DOR-RES:"
        Me.Text12.Top = 1.368056!
        Me.Text12.Width = 1.027778!
        '
        'Text13
        '
        Me.Text13.Height = 0.1736111!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 4.025694!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "font-size: 9pt; font-weight: bold"
        Me.Text13.Text = "5. GR CH WVR:"
        Me.Text13.Top = 1.534722!
        Me.Text13.Width = 1.588889!
        '
        'Text14
        '
        Me.Text14.Height = 0.1666667!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 4.025694!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "font-size: 9pt; font-weight: bold"
        Me.Text14.Text = "6. GR HOW ACQ-CODE:"
        Me.Text14.Top = 1.708333!
        Me.Text14.Width = 1.588889!
        '
        'Field8
        '
        Me.Field8.CanGrow = False
        Me.Field8.DataField = "sidstrGR_HOW_ACQ_CODE"
        Me.Field8.Height = 0.1666667!
        Me.Field8.Left = 6.015278!
        Me.Field8.Name = "Field8"
        Me.Field8.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field8.Text = "sidstrGR_HOW_ACQ_CODE"
        Me.Field8.Top = 1.708333!
        Me.Field8.Width = 0.65625!
        '
        'Field9
        '
        Me.Field9.CanGrow = False
        Me.Field9.DataField = "sidstrGR_CH_WVR"
        Me.Field9.Height = 0.1736111!
        Me.Field9.Left = 6.015278!
        Me.Field9.Name = "Field9"
        Me.Field9.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field9.Text = "sidstrGR_CH_WVR"
        Me.Field9.Top = 1.534722!
        Me.Field9.Width = 0.65625!
        '
        'Text15
        '
        Me.Text15.Height = 0.1666667!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 1.077778!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "font-weight: bold"
        Me.Text15.Text = "SECTION A - PERSONAL DATA "
        Me.Text15.Top = 0.006944444!
        Me.Text15.Width = 2.364583!
        '
        'Text16
        '
        Me.Text16.Height = 0.1666667!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 1.077778!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "font-weight: bold"
        Me.Text16.Text = "SECTION B - GRADE DATA "
        Me.Text16.Top = 1.125!
        Me.Text16.Width = 2.796528!
        '
        'Text17
        '
        Me.Text17.Height = 0.1666667!
        Me.Text17.HyperLink = Nothing
        Me.Text17.Left = 1.077778!
        Me.Text17.Name = "Text17"
        Me.Text17.Style = "font-weight: bold"
        Me.Text17.Text = "SECTION C - ORGANIZATION  DATA "
        Me.Text17.Top = 2.125!
        Me.Text17.Width = 2.585417!
        '
        'Text18
        '
        Me.Text18.Height = 0.15625!
        Me.Text18.HyperLink = Nothing
        Me.Text18.Left = 0.1409722!
        Me.Text18.Name = "Text18"
        Me.Text18.Style = "font-size: 9pt; font-weight: bold"
        Me.Text18.Text = "1. PREV UPC:"
        Me.Text18.Top = 2.375!
        Me.Text18.Width = 1.588194!
        '
        'Text19
        '
        Me.Text19.Height = 0.1513889!
        Me.Text19.HyperLink = Nothing
        Me.Text19.Left = 0.1409722!
        Me.Text19.Name = "Text19"
        Me.Text19.Style = "font-size: 9pt; font-weight: bold"
        Me.Text19.Text = "2. CURR UPC:"
        Me.Text19.Top = 2.53125!
        Me.Text19.Width = 1.588194!
        '
        'Text20
        '
        Me.Text20.Height = 0.1611111!
        Me.Text20.HyperLink = Nothing
        Me.Text20.Left = 0.1409722!
        Me.Text20.Name = "Text20"
        Me.Text20.Style = "font-size: 9pt; font-weight: bold"
        Me.Text20.Text = "3. DY POSN:"
        Me.Text20.Top = 2.682639!
        Me.Text20.Width = 1.588194!
        '
        'Field10
        '
        Me.Field10.CanGrow = False
        Me.Field10.DataField = "sidstrDUTY_POSN"
        Me.Field10.Height = 0.1611111!
        Me.Field10.Left = 2.328472!
        Me.Field10.Name = "Field10"
        Me.Field10.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field10.Text = "sidstrDUTY_POSN"
        Me.Field10.Top = 2.682639!
        Me.Field10.Width = 0.6041667!
        '
        'Field11
        '
        Me.Field11.CanGrow = False
        Me.Field11.DataField = "sidstrCURR_UPC"
        Me.Field11.Height = 0.1513889!
        Me.Field11.Left = 2.328472!
        Me.Field11.Name = "Field11"
        Me.Field11.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field11.Text = "sidstrCURR_UPC"
        Me.Field11.Top = 2.53125!
        Me.Field11.Width = 0.6041667!
        '
        'Field12
        '
        Me.Field12.CanGrow = False
        Me.Field12.DataField = "sidstrPREV_UPC"
        Me.Field12.Height = 0.15625!
        Me.Field12.Left = 2.328472!
        Me.Field12.Name = "Field12"
        Me.Field12.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field12.Text = "sidstrPREV_UPC"
        Me.Field12.Top = 2.375!
        Me.Field12.Width = 0.6041667!
        '
        'Text21
        '
        Me.Text21.Height = 0.15625!
        Me.Text21.HyperLink = Nothing
        Me.Text21.Left = 3.963194!
        Me.Text21.Name = "Text21"
        Me.Text21.Style = "font-size: 9pt; font-weight: bold"
        Me.Text21.Text = "11. TYPE ATCH:"
        Me.Text21.Top = 2.375!
        Me.Text21.Width = 1.619444!
        '
        'Text22
        '
        Me.Text22.Height = 0.1513889!
        Me.Text22.HyperLink = Nothing
        Me.Text22.Left = 3.963194!
        Me.Text22.Name = "Text22"
        Me.Text22.Style = "font-size: 9pt; font-weight: bold"
        Me.Text22.Text = "12. UPC ATCH:"
        Me.Text22.Top = 2.53125!
        Me.Text22.Width = 1.619444!
        '
        'Text23
        '
        Me.Text23.Height = 0.1611111!
        Me.Text23.HyperLink = Nothing
        Me.Text23.Left = 3.963194!
        Me.Text23.Name = "Text23"
        Me.Text23.Style = "font-size: 9pt; font-weight: bold"
        Me.Text23.Text = "13. EFF DATE OF ATCH:"
        Me.Text23.Top = 2.682639!
        Me.Text23.Width = 1.619444!
        '
        'Field13
        '
        Me.Field13.CanGrow = False
        Me.Field13.DataField = "sidstrTYPE_ATCH"
        Me.Field13.Height = 0.15625!
        Me.Field13.Left = 6.015278!
        Me.Field13.Name = "Field13"
        Me.Field13.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field13.Text = "sidstrTYPE_ATCH"
        Me.Field13.Top = 2.375!
        Me.Field13.Width = 1.59375!
        '
        'Field14
        '
        Me.Field14.CanGrow = False
        Me.Field14.DataField = "sidstrUPC_ATCH"
        Me.Field14.Height = 0.1513889!
        Me.Field14.Left = 6.015278!
        Me.Field14.Name = "Field14"
        Me.Field14.Style = "font-family: Times New Roman; font-size: 9pt"
        Me.Field14.Text = "sidstrUPC_ATCH"
        Me.Field14.Top = 2.53125!
        Me.Field14.Width = 1.59375!
        '
        'Text24
        '
        Me.Text24.Height = 0.1722222!
        Me.Text24.HyperLink = Nothing
        Me.Text24.Left = 0.1409722!
        Me.Text24.Name = "Text24"
        Me.Text24.Style = "font-size: 9pt; font-weight: bold"
        Me.Text24.Text = "4. POSN NBR EX IND:"
        Me.Text24.Top = 2.84375!
        Me.Text24.Width = 1.588194!
        '
        'Text25
        '
        Me.Text25.Height = 0.1472222!
        Me.Text25.HyperLink = Nothing
        Me.Text25.Left = 0.1409722!
        Me.Text25.Name = "Text25"
        Me.Text25.Style = "font-size: 9pt; font-weight: bold"
        Me.Text25.Text = "5. DY POSN QUAL CODE:"
        Me.Text25.Top = 3.015972!
        Me.Text25.Width = 1.859028!
        '
        'Text26
        '
        Me.Text26.Height = 0.1701389!
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub

End Class
