''' <summary>
''' Shows a PQR report. With ExportButton, its Export button sends the report of soldier ID to
''' PERMS as a batch of its own, through the same code as the PQR screen's export.
''' </summary>
Public Class frmReportViewer

    Public Enum ReportTypeEnum
        PQROfficer
        PQREnlisted
    End Enum

    Private moReport As DataDynamics.ActiveReports.ActiveReport

    Public Property ReportType As ReportTypeEnum
    ''' <summary>
    ''' The SSN of the soldier the report is about.
    ''' </summary>
    Public Property ID As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Setting the report runs it and shows its pages.
    ''' </summary>
    Public Property Report() As DataDynamics.ActiveReports.ActiveReport
        Get
            Return moReport
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.ActiveReport)
            moReport = Value
            moReport.Run()
            oViewer.Document = moReport.Document
        End Set
    End Property

    Public Property ExportButton() As Boolean
        Get
            Return btnExport.Visible
        End Get
        Set(ByVal Value As Boolean)
            btnExport.Visible = Value
        End Set
    End Property

    Private Sub frmReportViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim oLicense As New twLicenseKey

            ' As on the PQR screen, export needs a valid license.
            If Not oLicense.CheckValidLicense Then btnExport.Enabled = False
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".frmReportViewer_Load"
            HandleEx(ex, Erl)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            Dim oPERMSInterface As New PERMSInterface

            Me.Cursor = Cursors.WaitCursor
            sBatchName = BatchName("PQR", "")
            frmBatchName.ShowDialog()
            frmBatchName.Close()
            oPERMSInterface.StartNewExport(sBatchName, MyDocumentsExportTempFolder(), GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True), Environment.UserName, GetValue(enConfigKey.LICENSEE_STATE, False))
            frmPQR.ExportReport(oPERMSInterface, ReportType, ID)
            oPERMSInterface.CompleteBatch()
            sBatchName = ""
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".btnExport_Click"
            HandleEx(ex, Erl)
        End Try
    End Sub

End Class
