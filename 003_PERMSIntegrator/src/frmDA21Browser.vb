' Hosts a web browser that shows one DA 2-1 report, chosen by DA21ID, and prints or exports it.
' getURL builds the report address from configuration, and OpenUrl loads it and waits until the
' browser is idle. mnuPrint_Click prints the loaded page through the export printer and then
' creates the export batch. PrintMultiple loads the report and then prints a PDF file through the
' reader's command line. DA21ID must be set before any of these run. Every handler tags ex.Source
' once with a leading "*", so the innermost method that fails is the one reported.
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid
Imports System.IO

Public Class frmDA21Browser
    ''' <summary>
    ''' Backing value for DA21ID. OpenUrl and mnuPrint_Click read this field directly.
    ''' </summary>
    Private oDA21ID As Integer

    Public Sub New()
        InitializeComponent()
        ' mnuPrint_Click has no Handles clause, so this line is its only connection to the menu
        ' item.
        AddHandler mnuPrint.Click, AddressOf mnuPrint_Click
    End Sub

    Public Property DA21ID() As Integer
        Get
            Try
                Return oDA21ID
            Catch ex As Exception
                ' Only the first handler to catch the exception sets Source, so outer handlers
                ' leave the innermost location in place.
                If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".DA21ID [Get]"
                Throw ex
            End Try
        End Get
        Set(ByVal Value As Integer)
            Try
                oDA21ID = Value
            Catch ex As Exception
                If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".DA21ID [Set]"
                Throw ex
            End Try
        End Set
    End Property

    Private Sub frmDA21Browser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim oLicenseKey As New twLicenseKey
            ' With no valid license the window still shows reports, but export is turned off.
            If oLicenseKey.CheckValidLicense() = False Then
                mnuPrint.Enabled = False
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".frmDA21Browser_Load"
            Throw ex
        End Try
    End Sub

    Public Sub OpenUrl()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim strUrl As String = getURL(CStr(oDA21ID))
            oWebBrowser.Navigate(strUrl)
            ' OpenUrl returns only after Busy clears, so callers can print the page that has just
            ' loaded. DoEvents keeps the form responsive while it waits.
            While oWebBrowser.Busy
                System.Windows.Forms.Application.DoEvents()
            End While
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".OpenUrl"
            Throw ex
        End Try
    End Sub

    Public Function getURL(ByVal DA21ID As String) As String
        Try
            Dim url As String
            If modConfig.GetValue(modConfig.enConfigKey.SSL, False) = "True" Then
                url = "https://" & modConfig.GetValue(modConfig.enConfigKey.DA21_SERVER, False) & "/DA21/DA21_report.asp?ID=" & DA21ID
            Else
                url = "http://" & modConfig.GetValue(modConfig.enConfigKey.DA21_SERVER, False) & "/DA21/DA21_report.asp?ID=" & DA21ID
            End If
            getURL = url
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".getURL"
            Throw ex
        End Try
    End Function

    Public Function PrintPDF(ByVal strFileNameToPrint As String) As Boolean
        Try
            Dim CommandToRun As String
            Dim strAdobeReaderPath As String
            Dim strExportPrinter As String
            Dim strExportPrinterDriver As String
            Dim strExportPrinterPort As String

            strAdobeReaderPath = modConfig.GetValue(modConfig.enConfigKey.ACROBAT_READER_PATH, False)
            strExportPrinter = modGeneral.GetExportPrinter()
            strExportPrinterDriver = modConfig.GetValue(modConfig.enConfigKey.EXPORT_PRINTER_DRIVER, False)
            strExportPrinterPort = modConfig.GetValue(modConfig.enConfigKey.EXPORT_PRINTER_PORT, False)

            ' If the reader path does not exist, the method shows a message and returns False
            ' without printing.
            If System.IO.File.Exists(strAdobeReaderPath) Then
                ''/t printfilename printername drivername portname
                CommandToRun = strAdobeReaderPath & " /t """
                CommandToRun = CommandToRun & strFileNameToPrint & """ """ & strExportPrinter & """ """ _
                    & strExportPrinterDriver & """ """ & strExportPrinterPort & """"
                ' PrintJobStarting receives the file name before the reader is launched, and
                ' WaitForPrintJobToComplete runs afterwards, so True is returned only after that
                ' wait.
                Call modGeneral.PrintJobStarting(strFileNameToPrint)
                If Shell(CommandToRun, AppWinStyle.Hide) <> 0 Then
                End If
                modGeneral.WaitForPrintJobToComplete()
                Return True
            Else
                MsgBox("Adobe Path: " & strAdobeReaderPath & " Incorrect!")
                Return False
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".PrintPDF"
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' File > Export: the DA 2-1 shown goes to PERMS as a batch (twDA21XMLExport) whose page,
    ''' DA21_&lt;SSN&gt;.TIF in the PERMS folder, the export printer writes from the report shown.
    ''' </summary>
    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oPrintPage As New Printing.PageSettings
        ' The current default printer is captured before the Try block, so Finally can restore it
        ' even if export fails.
        Dim sOldPrinter As String = oPrintPage.PrinterSettings.PrinterName

        Try
            Dim oDA21 As New twDA2_1
            Dim oDA21XMLExport As New twDA21XMLExport
            Dim sDir As String = GetValue(enConfigKey.XML_IMPORT_DIRECTORY, True).TrimEnd("\"c)

            Me.Cursor = Cursors.WaitCursor
            SetWindwsDefaultPrinter(GetExportPrinter())
            ' The TIF name uses the SSN from the first row of the DA 2-1 record, so the record
            ' must exist.
            PrintJobStarting(sDir & "\DA21_" & oDA21.GetDA21(oDA21ID).Rows(0)("SSN") & ".TIF")
            oWebBrowser.ExecWB(SHDocVw.OLECMDID.OLECMDID_PRINT, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER)
            WaitForPrintJobToComplete()
            oDA21XMLExport.CreateSingleDocumentBatch(CStr(oDA21ID))
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".mnuPrint_Click"
            ' This is a top-level UI event, so the exception is handled here instead of being
            ' rethrown.
            HandleEx(ex, Erl)
        Finally
            SetWindwsDefaultPrinter(sOldPrinter)
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Public Function PrintMultiple(ByVal filename As String) As Boolean
        Try

            ' The report is loaded into the browser before the PDF is printed. PrintMultiple
            ' returns PrintPDF's result.
            OpenUrl()
            If PrintPDF(filename) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".PrintMultiple"
            Throw ex
        End Try
    End Function
End Class
