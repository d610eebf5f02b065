' Declares the layout of an ActiveReports report. The class derives from ActiveReport, and its
' constructor runs the base constructor and then InitializeComponent. Everything else is private
' fields that hold the report's sections and its Label, TextBox and Line controls. Nine section
' fields make up the banded layout: report header and footer, page header and footer, two group
' header and footer pairs, and the detail band. Only the section fields and Text88 are declared
' WithEvents, so only they can be wired to handlers through a Handles clause.
#Region "'Imports'"
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
#End Region

Partial Public Class rptCMSPQROfficer
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' The constructor takes no arguments. A data source or any other run settings therefore have
    ''' to be assigned on the instance after it is created and before the ActiveReport base is asked
    ''' to run it.
    ''' </summary>
    Public Sub New()
        ' VB requires MyBase.New to be the first statement of a constructor. The ActiveReport base
        ' is therefore fully constructed before InitializeComponent runs, and moving
        ' InitializeComponent above this line would not compile.
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "'Fields Declaration'"
    ''' <summary>
    ''' Section fields are WithEvents so handlers for section events such as Format can be attached
    ''' with Handles. If WithEvents is removed from a field, any Handles clause naming that field
    ''' stops compiling.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    ''' <summary>
    ''' In ActiveReports the page header prints at the top of every page and the report header
    ''' prints once before the first record. Anything that must repeat on each page belongs in the
    ''' page header, not the report header.
    ''' </summary>
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    ''' <summary>
    ''' Two group headers are declared. In ActiveReports a group header starts a new group when the
    ''' value of its DataField changes between consecutive records, so records must arrive sorted by
    ''' the grouping values or the same value splits into several groups. Nesting follows the order
    ''' of sections in the report's Sections collection, not the order of these declarations.
    ''' </summary>
    Private WithEvents GroupOrgstrUPC As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents GroupSidstrName_IND As DataDynamics.ActiveReports.GroupHeader
    ''' <summary>
    ''' The Detail section repeats once for each record the data source supplies. Per-record values
    ''' therefore belong here rather than in a group header, which prints once per group.
    ''' </summary>
    Private WithEvents Details As DataDynamics.ActiveReports.Detail
    ''' <summary>
    ''' Footers are declared innermost first, the reverse of the headers. A group footer prints
    ''' after the last record of its group, so a value summarized at group level covers only the
    ''' records of that one group.
    ''' </summary>
    Private WithEvents GroupFooterSidstrName_IND As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents GroupFooterOrgstrUPC As DataDynamics.ActiveReports.GroupFooter
    ''' <summary>
    ''' The page footer prints at the bottom of each page, while the report footer prints once after
    ''' the final record and any open group footers.
    ''' </summary>
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    ''' <summary>
    ''' From here on, each Label holds fixed caption text. Each TextBox shows a value that comes
    ''' either from a bound DataField or from code that assigns its Text when the report runs. The
    ''' numeric suffixes follow no order visible in this class and say nothing about where a control
    ''' sits on the page.
    ''' </summary>
    Private Text1 As DataDynamics.ActiveReports.Label
    Private Field1 As DataDynamics.ActiveReports.TextBox
    Private Text2 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' This is a TextBox rather than a Label, so its content can be supplied when the report runs
    ''' instead of being fixed in the layout.
    ''' </summary>
    Private txtPrintDate As DataDynamics.ActiveReports.TextBox
    Private Text3 As DataDynamics.ActiveReports.Label
    Private Text5 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' A Line control only draws a rule on its section and carries no data.
    ''' </summary>
    Private Line1 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' The name prefix does not reliably give the control type here. txtName is a Label even though
    ''' it starts with txt, so go by the As clause before setting Text or DataField.
    ''' </summary>
    Private txtName As DataDynamics.ActiveReports.Label
    Private Field_group_name As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' txt_SSN_Header is a Label and Text_SSN_Header just below is a TextBox, again the opposite of
    ''' what their prefixes suggest. Only the TextBox can be bound with a DataField.
    ''' </summary>
    Private txt_SSN_Header As DataDynamics.ActiveReports.Label
    Private Text_SSN_Header As DataDynamics.ActiveReports.TextBox
    Private Field3 As DataDynamics.ActiveReports.TextBox
    Private Field4 As DataDynamics.ActiveReports.TextBox
    Private Field5 As DataDynamics.ActiveReports.TextBox
    Private Text6 As DataDynamics.ActiveReports.Label
    Private Text7 As DataDynamics.ActiveReports.Label
    Private Text8 As DataDynamics.ActiveReports.Label
    Private Text9 As DataDynamics.ActiveReports.Label
    Private Text10 As DataDynamics.ActiveReports.Label
    Private Text11 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Numbered TextBoxes are not held in any array or collection. Code that fills several of them
    ''' has to address each field by name, one assignment per control.
    ''' </summary>
    Private Field6 As DataDynamics.ActiveReports.TextBox
    Private Field7 As DataDynamics.ActiveReports.TextBox
    Private Text12 As DataDynamics.ActiveReports.Label
    Private Text13 As DataDynamics.ActiveReports.Label
    Private Text14 As DataDynamics.ActiveReports.Label
    Private Field8 As DataDynamics.ActiveReports.TextBox
    Private Field9 As DataDynamics.ActiveReports.TextBox
    Private Text15 As DataDynamics.ActiveReports.Label
    Private Text16 As DataDynamics.ActiveReports.Label
    Private Text17 As DataDynamics.ActiveReports.Label
    Private Text18 As DataDynamics.ActiveReports.Label
    Private Text19 As DataDynamics.ActiveReports.Label
    Private Text20 As DataDynamics.ActiveReports.Label
    Private Field10 As DataDynamics.ActiveReports.TextBox
    Private Field11 As DataDynamics.ActiveReports.TextBox
    Private Field12 As DataDynamics.ActiveReports.TextBox
    Private Text21 As DataDynamics.ActiveReports.Label
    Private Text22 As DataDynamics.ActiveReports.Label
    Private Text23 As DataDynamics.ActiveReports.Label
    Private Field13 As DataDynamics.ActiveReports.TextBox
    Private Field14 As DataDynamics.ActiveReports.TextBox
    Private Text24 As DataDynamics.ActiveReports.Label
    Private Text25 As DataDynamics.ActiveReports.Label
    Private Text26 As DataDynamics.ActiveReports.Label
    Private Text27 As DataDynamics.ActiveReports.Label
    Private Text28 As DataDynamics.ActiveReports.Label
    Private Text29 As DataDynamics.ActiveReports.Label
    Private Text30 As DataDynamics.ActiveReports.Label
    Private Field15 As DataDynamics.ActiveReports.TextBox
    Private Field16 As DataDynamics.ActiveReports.TextBox
    Private Field17 As DataDynamics.ActiveReports.TextBox
    Private Field18 As DataDynamics.ActiveReports.TextBox
    Private Field19 As DataDynamics.ActiveReports.TextBox
    Private Field20 As DataDynamics.ActiveReports.TextBox
    Private Text31 As DataDynamics.ActiveReports.Label
    Private Text32 As DataDynamics.ActiveReports.Label
    Private Text33 As DataDynamics.ActiveReports.Label
    Private Text34 As DataDynamics.ActiveReports.Label
    Private Text35 As DataDynamics.ActiveReports.Label
    Private Text36 As DataDynamics.ActiveReports.Label
    Private Text37 As DataDynamics.ActiveReports.Label
    Private Field21 As DataDynamics.ActiveReports.TextBox
    Private Field22 As DataDynamics.ActiveReports.TextBox
    Private Text38 As DataDynamics.ActiveReports.Label
    Private Text39 As DataDynamics.ActiveReports.Label
    Private Text40 As DataDynamics.ActiveReports.Label
    Private Text41 As DataDynamics.ActiveReports.Label
    Private Text42 As DataDynamics.ActiveReports.Label
    Private Text43 As DataDynamics.ActiveReports.Label
    Private Text44 As DataDynamics.ActiveReports.Label
    Private Text45 As DataDynamics.ActiveReports.Label
    Private Field23 As DataDynamics.ActiveReports.TextBox
    Private Field24 As DataDynamics.ActiveReports.TextBox
    Private Field25 As DataDynamics.ActiveReports.TextBox
    Private Field26 As DataDynamics.ActiveReports.TextBox
    Private Field27 As DataDynamics.ActiveReports.TextBox
    Private Field28 As DataDynamics.ActiveReports.TextBox
    Private Text46 As DataDynamics.ActiveReports.Label
    Private Field29 As DataDynamics.ActiveReports.TextBox
    Private Text47 As DataDynamics.ActiveReports.Label
    Private Field30 As DataDynamics.ActiveReports.TextBox
    Private Text48 As DataDynamics.ActiveReports.Label
    Private Field31 As DataDynamics.ActiveReports.TextBox
    Private Text49 As DataDynamics.ActiveReports.Label
    Private Field32 As DataDynamics.ActiveReports.TextBox
    Private Text50 As DataDynamics.ActiveReports.Label
    Private Field33 As DataDynamics.ActiveReports.TextBox
    Private Text51 As DataDynamics.ActiveReports.Label
    Private Field34 As DataDynamics.ActiveReports.TextBox
    Private Text52 As DataDynamics.ActiveReports.Label
    Private Field35 As DataDynamics.ActiveReports.TextBox
    Private Text53 As DataDynamics.ActiveReports.Label
    Private Text54 As DataDynamics.ActiveReports.Label
    Private Text55 As DataDynamics.ActiveReports.Label
    Private Text56 As DataDynamics.ActiveReports.Label
    Private Text57 As DataDynamics.ActiveReports.Label
    Private Text58 As DataDynamics.ActiveReports.Label
    Private Field36 As DataDynamics.ActiveReports.TextBox
    Private Field37 As DataDynamics.ActiveReports.TextBox
    Private Field38 As DataDynamics.ActiveReports.TextBox
    Private Field39 As DataDynamics.ActiveReports.TextBox
    Private Field40 As DataDynamics.ActiveReports.TextBox
    Private Text59 As DataDynamics.ActiveReports.Label
    Private Text60 As DataDynamics.ActiveReports.Label
    Private Text61 As DataDynamics.ActiveReports.Label
    Private Text62 As DataDynamics.ActiveReports.Label
    Private Text63 As DataDynamics.ActiveReports.Label
    Private Text64 As DataDynamics.ActiveReports.Label
    Private Text65 As DataDynamics.ActiveReports.Label
    Private Text66 As DataDynamics.ActiveReports.Label
    Private Text67 As DataDynamics.ActiveReports.Label
    Private Text68 As DataDynamics.ActiveReports.Label
    Private Text69 As DataDynamics.ActiveReports.Label
    Private Field41 As DataDynamics.ActiveReports.TextBox
    Private Field42 As DataDynamics.ActiveReports.TextBox
    Private Field43 As DataDynamics.ActiveReports.TextBox
    Private Field44 As DataDynamics.ActiveReports.TextBox
    Private Field45 As DataDynamics.ActiveReports.TextBox
    Private Field46 As DataDynamics.ActiveReports.TextBox
    Private Field47 As DataDynamics.ActiveReports.TextBox
    Private Field48 As DataDynamics.ActiveReports.TextBox
    Private Field49 As DataDynamics.ActiveReports.TextBox
    Private Text70 As DataDynamics.ActiveReports.Label
    Private Text71 As DataDynamics.ActiveReports.Label
    Private Text72 As DataDynamics.ActiveReports.Label
    Private Text73 As DataDynamics.ActiveReports.Label
    Private Text74 As DataDynamics.ActiveReports.Label
    Private Text75 As DataDynamics.ActiveReports.Label
    Private Text76 As DataDynamics.ActiveReports.Label
    Private Text77 As DataDynamics.ActiveReports.Label
    Private Text78 As DataDynamics.ActiveReports.Label
    Private Text79 As DataDynamics.ActiveReports.Label
    Private Field50 As DataDynamics.ActiveReports.TextBox
    Private Field51 As DataDynamics.ActiveReports.TextBox
    Private Field52 As DataDynamics.ActiveReports.TextBox
    Private Field53 As DataDynamics.ActiveReports.TextBox
    Private Field54 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Descriptively named TextBoxes such as this one sit among the numbered ones. Search for
    ''' references before removing or renaming any field, because every remaining reference to the
    ''' old name fails to compile.
    ''' </summary>
    Private txtLocalData As DataDynamics.ActiveReports.TextBox
    Private Field56 As DataDynamics.ActiveReports.TextBox
    Private Text80 As DataDynamics.ActiveReports.Label
    Private Text81 As DataDynamics.ActiveReports.Label
    Private Text82 As DataDynamics.ActiveReports.Label
    Private Text83 As DataDynamics.ActiveReports.Label
    Private Text84 As DataDynamics.ActiveReports.Label
    Private Text85 As DataDynamics.ActiveReports.Label
    Private Text86 As DataDynamics.ActiveReports.Label
    Private Text87 As DataDynamics.ActiveReports.Label
    Private Text91 As DataDynamics.ActiveReports.Label
    Private Text92 As DataDynamics.ActiveReports.Label
    Private Text93 As DataDynamics.ActiveReports.Label
    Private Text94 As DataDynamics.ActiveReports.Label
    Private Text95 As DataDynamics.ActiveReports.Label
    Private Text96 As DataDynamics.ActiveReports.Label
    Private Text97 As DataDynamics.ActiveReports.Label
    Private Text98 As DataDynamics.ActiveReports.Label
    Private Text99 As DataDynamics.ActiveReports.Label
    Private Text100 As DataDynamics.ActiveReports.Label
    Private Text101 As DataDynamics.ActiveReports.Label
    Private Text103 As DataDynamics.ActiveReports.Label
    Private Text104 As DataDynamics.ActiveReports.Label
    Private Text105 As DataDynamics.ActiveReports.Label
    Private Text106 As DataDynamics.ActiveReports.Label
    Private Text107 As DataDynamics.ActiveReports.Label
    Private Text108 As DataDynamics.ActiveReports.Label
    Private Text109 As DataDynamics.ActiveReports.Label
    Private Text110 As DataDynamics.ActiveReports.Label
    Private Text111 As DataDynamics.ActiveReports.Label
    Private Text112 As DataDynamics.ActiveReports.Label
    Private Text113 As DataDynamics.ActiveReports.Label
    Private Text114 As DataDynamics.ActiveReports.Label
    Private Text115 As DataDynamics.ActiveReports.Label
    Private Text116 As DataDynamics.ActiveReports.Label
    Private Text117 As DataDynamics.ActiveReports.Label
    Private Text118 As DataDynamics.ActiveReports.Label
    Private Text119 As DataDynamics.ActiveReports.Label
    Private Text120 As DataDynamics.ActiveReports.Label
    Private Text121 As DataDynamics.ActiveReports.Label
    Private Text122 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' This block holds the largest run of numbered TextBoxes, with a few descriptively named ones
    ''' mixed in. The declaration order does not fix on-page position; each control's position comes
    ''' from its own layout settings.
    ''' </summary>
    Private Field57 As DataDynamics.ActiveReports.TextBox
    Private Field58 As DataDynamics.ActiveReports.TextBox
    Private Field59 As DataDynamics.ActiveReports.TextBox
    Private Field60 As DataDynamics.ActiveReports.TextBox
    Private Field61 As DataDynamics.ActiveReports.TextBox
    Private Field62 As DataDynamics.ActiveReports.TextBox
    Private Field63 As DataDynamics.ActiveReports.TextBox
    Private Field64 As DataDynamics.ActiveReports.TextBox
    Private Field65 As DataDynamics.ActiveReports.TextBox
    Private Field66 As DataDynamics.ActiveReports.TextBox
    Private Field67 As DataDynamics.ActiveReports.TextBox
    Private Field68 As DataDynamics.ActiveReports.TextBox
    Private Field69 As DataDynamics.ActiveReports.TextBox
    Private Field70 As DataDynamics.ActiveReports.TextBox
    Private Field71 As DataDynamics.ActiveReports.TextBox
    Private Field72 As DataDynamics.ActiveReports.TextBox
    Private Field73 As DataDynamics.ActiveReports.TextBox
    Private Text123 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' txtSSN and the txtsiddat and txtART fields below are the only TextBoxes in this block with
    ''' descriptive names. They keep those names exactly as written, casing and underscores
    ''' included.
    ''' </summary>
    Private txtSSN As DataDynamics.ActiveReports.TextBox
    Private Field75 As DataDynamics.ActiveReports.TextBox
    Private Field76 As DataDynamics.ActiveReports.TextBox
    Private Field77 As DataDynamics.ActiveReports.TextBox
    Private Field78 As DataDynamics.ActiveReports.TextBox
    Private Field79 As DataDynamics.ActiveReports.TextBox
    Private Field80 As DataDynamics.ActiveReports.TextBox
    Private Field81 As DataDynamics.ActiveReports.TextBox
    Private Field82 As DataDynamics.ActiveReports.TextBox
    Private Field88 As DataDynamics.ActiveReports.TextBox
    Private Field89 As DataDynamics.ActiveReports.TextBox
    Private Field90 As DataDynamics.ActiveReports.TextBox
    Private Field91 As DataDynamics.ActiveReports.TextBox
    Private Field92 As DataDynamics.ActiveReports.TextBox
    Private Field93 As DataDynamics.ActiveReports.TextBox
    Private Field94 As DataDynamics.ActiveReports.TextBox
    Private Field95 As DataDynamics.ActiveReports.TextBox
    Private Field96 As DataDynamics.ActiveReports.TextBox
    Private Field97 As DataDynamics.ActiveReports.TextBox
    Private txtsiddatPEBD As DataDynamics.ActiveReports.TextBox
    Private Field99 As DataDynamics.ActiveReports.TextBox
    Private Field100 As DataDynamics.ActiveReports.TextBox
    Private Field101 As DataDynamics.ActiveReports.TextBox
    Private Field102 As DataDynamics.ActiveReports.TextBox
    Private Field103 As DataDynamics.ActiveReports.TextBox
    Private Field104 As DataDynamics.ActiveReports.TextBox
    Private Field105 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' VB identifiers are case-insensitive. A new field whose name differs from an existing one
    ''' only by case, such as one of these long mixed-case names, would clash with it and not
    ''' compile.
    ''' </summary>
    Private txtsiddatYR_MO_LAST_PHYS_EX As DataDynamics.ActiveReports.TextBox
    Private Field107 As DataDynamics.ActiveReports.TextBox
    Private Field108 As DataDynamics.ActiveReports.TextBox
    Private Field109 As DataDynamics.ActiveReports.TextBox
    Private Field110 As DataDynamics.ActiveReports.TextBox
    Private Field111 As DataDynamics.ActiveReports.TextBox
    Private Field112 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The four txtART_WVR TextBoxes differ only by a trailing digit but are independent fields.
    ''' Nothing links them, so each one must be set or bound on its own.
    ''' </summary>
    Private txtART_WVR1 As DataDynamics.ActiveReports.TextBox
    Private txtART_WVR2 As DataDynamics.ActiveReports.TextBox
    Private txtART_WVR3 As DataDynamics.ActiveReports.TextBox
    Private txtART_WVR4 As DataDynamics.ActiveReports.TextBox
    Private txtsiddatDATE_TNG_STAT As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Label1 through Label12 are twelve plain caption controls, declared consecutively without
    ''' gaps in their suffixes.
    ''' </summary>
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Label7 As DataDynamics.ActiveReports.Label
    Private Label8 As DataDynamics.ActiveReports.Label
    Private Label9 As DataDynamics.ActiveReports.Label
    Private Label10 As DataDynamics.ActiveReports.Label
    Private Label11 As DataDynamics.ActiveReports.Label
    Private Label12 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' There are eleven Field_sec TextBoxes: seven L and four M. Field_sec_L3 is declared after L6,
    ''' so the declaration order is not numeric, and none of them is grouped by code.
    ''' </summary>
    Private Field_sec_L1 As DataDynamics.ActiveReports.TextBox
    Private Field_sec_L2 As DataDynamics.ActiveReports.TextBox
    Private Field_sec_L4 As DataDynamics.ActiveReports.TextBox
    Private Field_sec_L5 As DataDynamics.ActiveReports.TextBox
    Private Field_sec_L6 As DataDynamics.ActiveReports.TextBox
    Private Field_sec_L3 As DataDynamics.ActiveReports.TextBox
    Private Field_sec_M1 As DataDynamics.ActiveReports.TextBox
    Private Field_sec_M2 As DataDynamics.ActiveReports.TextBox
    Private Field_sec_M3 As DataDynamics.ActiveReports.TextBox
    Private Field_sec_M4 As DataDynamics.ActiveReports.TextBox
    Private Field_sec_L7 As DataDynamics.ActiveReports.TextBox
    Private Text4 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' txtPageOf, CurrentPage, TextBox1 and Totalpage are declared together. Their casing is
    ''' inconsistent, with Totalpage beside CurrentPage, but VB resolves names without regard to
    ''' case, so either spelling refers to the same field.
    ''' </summary>
    Private txtPageOf As DataDynamics.ActiveReports.TextBox
    Private CurrentPage As DataDynamics.ActiveReports.TextBox
    Private TextBox1 As DataDynamics.ActiveReports.TextBox
    Private Totalpage As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Text88 is the only non-section control declared WithEvents, which makes it the only control
    ''' whose events can be handled through a Handles clause. Dropping WithEvents would break any
    ''' such handler at compile time.
    ''' </summary>
    Private WithEvents Text88 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' This field is named Line, the same name as the ActiveReports Line type. The As clause spells
    ''' out the full namespace so the type reference stays unambiguous beside a field of the same
    ''' name.
    ''' </summary>
    Private Line As DataDynamics.ActiveReports.Line
#End Region

End Class
