' Lets the user pick one installed printer by name and exposes the choice through Printer. On load
' the list box is filled with the system's installed printers. The Select button or a double-click
' stores the highlighted name and closes the form, and Cancel closes it without changing Printer.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Public Class frmSelectPrinter

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Unlike the Printer property and GetPrinters, which rethrow, the click and load handlers
        ' pass the tagged exception to HandleEx along with Erl().
        Try
            Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & Me.GetType().Name & ".cmdCancel_Click"
            HandleEx(ex, Erl())
        End Try
    End Sub

    ''' <summary>
    ''' Starts as an empty string, so a caller that reads Printer after Cancel, or after a Select
    ''' with nothing highlighted, gets "" unless it set a value beforehand.
    ''' </summary>
    Private mstrPrinterName As String = ""
    Public Property Printer() As String
        Get
            Try
                Printer = mstrPrinterName
            Catch ex As Exception
                If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & Me.GetType().Name & ".Printer [Get]"
                Throw ex
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                mstrPrinterName = Value
            Catch ex As Exception
                If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & Me.GetType().Name & ".Printer [Set]"
                Throw ex
            End Try
        End Set
    End Property

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        Try
            ' SelectedIndex is -1 when nothing is highlighted. The form still closes, and Printer
            ' keeps its previous value.
            If lbPrinters.SelectedIndex >= 0 Then Printer = lbPrinters.SelectedItem
            Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & Me.GetType().Name & "cmdSelect_Click"
            HandleEx(ex, Erl())
        End Try
    End Sub

    Private Sub lbPrinters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbPrinters.DoubleClick
        Try
            If lbPrinters.SelectedIndex >= 0 Then Printer = lbPrinters.SelectedItem
            Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & Me.GetType().Name & "lbPrinters_DoubleClick"
            HandleEx(ex, Erl())
        End Try
    End Sub

    Private Sub frmSelectPrinter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            GetPrinters()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & Me.GetType().Name & "frmSelectPrinter_Load"
            HandleEx(ex, Erl())
        End Try
    End Sub

    Private Sub GetPrinters()
        Dim lstPrint As ListBox
        Dim strPrint As String

        Try
            lstPrint = lbPrinters
            lstPrint.Items.Clear()
            ' InstalledPrinters yields each printer name as a string. Clearing the list first
            ' stops a repeated load from adding duplicate entries.
            For Each strPrint In PrinterSettings.InstalledPrinters
                lstPrint.Items.Add(strPrint)
            Next
            lstPrint = Nothing
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & Me.GetType().Name & "GetPrinters"
            Throw ex
        End Try
    End Sub

End Class
