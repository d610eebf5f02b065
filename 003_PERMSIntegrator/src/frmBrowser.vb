''' <summary>
''' Shows HTML or a URL in a WebBrowser control and prints it through the browser's ActiveX print
''' command. An export print runs in a fixed order. PrepareToPrint saves IE's printer, header and
''' footer and the Windows default printer into this form's fields, then switches them to the export
''' printer with a blank header and footer. PrintOrder prints and waits for the job, and
''' PrintingComplete puts the saved values back. Most members tag a caught exception's Source with
''' "*" and their name before rethrowing, unless it is already tagged.
''' </summary>
Public Class frmBrowser
    Inherits PERMSIntegrator.frmBase

    'metadata
    Private miOrderID As Integer

    'attributes
    Private msOldPrinter As String
    ''' <summary>
    ''' Filled by PrepareToPrint and read back by the parameterless PrintingComplete, so they only
    ''' hold meaningful values between those two calls on the same form instance.
    ''' </summary>
    Private msOldHeader As String
    Private msOldFooter As String
    Private msOldDefaultPrinter As String

    'methods

    Public Property OldPrinter() As String
        Get
            Return msOldPrinter
        End Get
        Set(ByVal Value As String)
            msOldPrinter = Value
        End Set
    End Property

    Public Property OldHeader() As String
        Get
            Return msOldHeader
        End Get
        Set(ByVal Value As String)
            msOldHeader = Value
        End Set
    End Property

    Public Property OldFooter() As String
        Get
            Return msOldFooter
        End Get
        Set(ByVal Value As String)
            msOldFooter = Value
        End Set
    End Property

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Public Property OrderID() As Integer
        Get
            Try
                Return miOrderID
            Catch oExcept As Exception
                ' A leading "*" means a member already tagged this exception, so the first,
                ' innermost location survives the rethrows.
                If oExcept.Source.Substring(0, 1) <> "*" Then
                    oExcept.Source = "*" & TypeName(Me) & ".OrderID [Get]"
                End If
                Throw oExcept
            End Try
        End Get
        Set(ByVal Value As Integer)
            Try
                miOrderID = Value
            Catch oExcept As Exception
                If oExcept.Source.Substring(0, 1) <> "*" Then
                    oExcept.Source = "*" & TypeName(Me) & ".OrderID [Set]"
                End If
                Throw oExcept
            End Try
        End Set
    End Property

    Public Sub WriteHTML(ByVal sHTML As String)
        ' Clears the page and pumps messages until the control has built its Document,
        ' then writes the HTML into it.
        Try
100:        With Me.oWebBrowser
102:            .Navigate("")
104:            Application.DoEvents()
106:            Select Case .ReadyState
                    ' A Complete state needs no extra pump; any other state gets one more DoEvents
                    ' before the wait for Document below.
                    Case WebBrowserReadyState.Complete
108:
                    Case Else
110:                    Application.DoEvents()
                End Select
                While .Document Is Nothing
                    Application.DoEvents()
                End While
112:            .Document.Write(sHTML)
            End With
        Catch oExcept As Exception
            If oExcept.Source.Substring(0, 1) <> "*" Then
                oExcept.Source = "*" & TypeName(Me) & ".WriteHTML"
            End If
            Throw oExcept
        End Try
    End Sub

    ''' <summary>
    ''' Sends the print command to the browser's ActiveX object; bPromptForPrinter picks whether the
    ''' print dialog is shown.
    ''' </summary>
    Public Sub PrintHTML(ByVal bPromptForPrinter As Boolean)
        Try
            With Me.oWebBrowser.ActiveXInstance
                If bPromptForPrinter Then
                    'Prints with support from the print dialog
                    .ExecWB(SHDocVw.OLECMDID.OLECMDID_PRINT, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_PROMPTUSER)
                Else
                    'Doesn't prompt with support from the print dialog
                    .ExecWB(SHDocVw.OLECMDID.OLECMDID_PRINT, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER)
                End If
            End With
        Catch oExcept As Exception
            If oExcept.Source.Substring(0, 1) <> "*" Then
                oExcept.Source = "*" & TypeName(Me) & ".PrintHTML"
            End If
            Throw oExcept
        End Try
    End Sub

    Public Sub OpenURL(ByVal sURL As String)
        Try
            With Me.oWebBrowser
                .Navigate("about:blank")
                .Navigate(sURL)
                While .ReadyState <> WebBrowserReadyState.Complete
                    Application.DoEvents()
                End While
            End With
        Catch oExcept As Exception
            If oExcept.Source.Substring(0, 1) <> "*" Then
                oExcept.Source = "*" & TypeName(Me) & ".OpenURL"
            End If
            Throw oExcept
        End Try
    End Sub

    Public Sub PrepareToPrint()
        Dim oIE As twIE
        Dim oPrintPage As Printing.PageSettings
        Dim sPrinter As String

        oIE = New twIE

        ' Captures the current settings before anything changes them; the parameterless
        ' PrintingComplete restores from these, so this must run first.
        Me.OldPrinter = oIE.IEGetDefaultPrinter()
        Me.OldHeader = oIE.IEGetPrintingPageHeader()
        Me.OldFooter = oIE.IEGetPrintingPageFooter()

        oPrintPage = New Printing.PageSettings
        ' A new PageSettings reports the Windows default printer, which is saved apart from IE's
        ' printer.
        Me.msOldDefaultPrinter = oPrintPage.PrinterSettings.PrinterName

        'Set the printer that will be used for exporting the PERMS Report.
        sPrinter = GetExportPrinter()
        ' Wrapping the argument in parentheses passes it as an expression, so a ByRef parameter
        ' can't change sPrinter.
        oIE.IESetDefaultPrinter((sPrinter))
        oIE.IESetPrinterPageFooter((""))
        oIE.IESetPrintingPageHeader((""))
        ' Margins are set only when IEMarginsSet reports false, and neither PrintingComplete
        ' overload changes them back.
        If Not (oIE.IEMarginsSet()) Then
            Call oIE.IESetPrintingMargins()
        End If

        Call SetWindwsDefaultPrinter(sPrinter)

        oIE = Nothing

    End Sub

    Public Sub PrintingComplete()
        Dim oIE As twIE

        oIE = New twIE

        ' Restores only what PrepareToPrint saved on this instance; without that call the fields
        ' are still Nothing and Nothing is passed on.
        oIE.IESetDefaultPrinter((Me.OldPrinter))
        oIE.IESetPrinterPageFooter((Me.OldFooter))
        oIE.IESetPrintingPageHeader((Me.OldHeader))
        Call SetWindwsDefaultPrinter(Me.msOldDefaultPrinter)

        oIE = Nothing
    End Sub

    Public Sub PrintingComplete(ByVal sOldPrinter As String, ByVal sOldFooter As String, ByVal sOldHeader As String)
        Dim oIE As twIE

        oIE = New twIE

        ' Takes the values from the caller instead of the fields, and also uses sOldPrinter as the
        ' Windows default, whereas the parameterless overload restores the separately saved
        ' Windows default.
        oIE.IESetDefaultPrinter((sOldPrinter))
        oIE.IESetPrinterPageFooter((sOldFooter))
        oIE.IESetPrintingPageHeader((sOldHeader))
        Call SetWindwsDefaultPrinter(sOldPrinter)

        oIE = Nothing
    End Sub

    Public Sub PrintOrder(ByVal bPromptUser As Boolean)

        Try
            Dim oPTDoc As New Printing.PageSettings

            ' PrintJobStarting gets the main form's print file name before printing and
            ' WaitForPrintJobToComplete runs after it, so one call covers a whole print job.
            PrintJobStarting(gfrmMain.PrintFileName)
            If bPromptUser Then
                ' UCase makes the check case-insensitive: if the default printer's name contains
                ' PERMSINTEGRATOR, the dialog is skipped even when bPromptUser is True, so
                ' PrintOrder(True) prints silently whenever PrepareToPrint has made such a printer
                ' the default.
                If UCase(oPTDoc.PrinterSettings.PrinterName).Contains("PERMSINTEGRATOR") Then
                    Me.PrintHTML(False)
                Else
                    Call Me.PrintHTML(True)
                End If
            Else
                Me.PrintHTML(False)
            End If
            Call WaitForPrintJobToComplete()

        Catch oExcept As Exception
            Throw
        End Try
    End Sub

    Private Sub frmBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim oLicense As New twLicenseKey

            ' Without a valid license the export menu item is disabled, so mnuPrint_Click can't be
            ' reached from the menu.
            If Not oLicense.CheckValidLicense Then
                mnuPrint.Enabled = False
            End If
        Catch oExcept As Exception
            If oExcept.Source.Substring(0, 1) <> "*" Then
                oExcept.Source = "*" & TypeName(Me) & ".frmBrowser_Load"
            End If
            Throw oExcept
        End Try
    End Sub

    ''' <summary>
    ''' File > Export: prints the order shown to the export printer, with the printer settings of
    ''' the export in place while it prints.
    ''' </summary>
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            PrepareToPrint()
            ' The inner Finally restores the saved printer settings and the cursor even when
            ' PrintOrder throws.
            Try
                PrintOrder(True)
            Finally
                PrintingComplete()
                Me.Cursor = Cursors.Arrow
            End Try
        Catch oExcept As Exception
            If oExcept.Source.Substring(0, 1) <> "*" Then
                oExcept.Source = "*" & TypeName(Me) & ".mnuPrint_Click"
            End If
            ' The error is handed to HandleEx rather than rethrown, ending the chain of tagged
            ' rethrows at this menu handler.
            HandleEx(oExcept, Erl)
        End Try
    End Sub
End Class
