' Stand-in for DataDynamics ActiveReports (a report engine no registry serves): the document a
' report's Run lays out, its pages as drawings in inches, their images, and their printing
' through System.Drawing.Printing.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace DataDynamics.ActiveReports.Document

    ''' <summary>
    ''' The pages of a report run.
    ''' </summary>
    Public Class Document
        Public Property Name As String = ""
        Public ReadOnly Property Pages As New PageCollection

        ''' <summary>
        ''' Prints every page, each on paper of its own size, to the printer named (the default
        ''' printer when empty or Nothing).
        ''' </summary>
        Public Sub Print(ByVal sPrinterName As String)
            Dim oPrint As New PrintDocument
            Dim iPage As Integer = 0

            If Pages.Count = 0 Then Throw New InvalidOperationException("The report has no pages: call Run first.")
            If sPrinterName <> "" Then oPrint.PrinterSettings.PrinterName = sPrinterName
            oPrint.DocumentName = Name
            oPrint.OriginAtMargins = False
            oPrint.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
            oPrint.DefaultPageSettings.PaperSize = Pages(0).PaperSize
            AddHandler oPrint.QueryPageSettings,
                Sub(sender As Object, e As QueryPageSettingsEventArgs)
                    e.PageSettings.PaperSize = Pages(iPage).PaperSize
                End Sub
            AddHandler oPrint.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    ' Counted in points, as Mono's PostScript printing draws text and lines alike.
                    e.Graphics.PageUnit = GraphicsUnit.Point
                    Pages(iPage).Draw(e.Graphics, Pages.Count, 72)
                    iPage += 1
                    e.HasMorePages = iPage < Pages.Count
                End Sub
            oPrint.Print()
        End Sub
    End Class

    Public Class PageCollection
        Inherits List(Of Page)
    End Class

    ''' <summary>
    ''' One page: what the report laid out on it, in inches from the paper's top left corner.
    ''' </summary>
    Public Class Page
        Private moItems As New List(Of PageItem)
        Private msngWidth As Single
        Private msngHeight As Single

        Friend Sub New(ByVal sngWidth As Single, ByVal sngHeight As Single)
            msngWidth = sngWidth
            msngHeight = sngHeight
        End Sub

        ''' <summary>Paper width in inches.</summary>
        Public ReadOnly Property Width As Single
            Get
                Return msngWidth
            End Get
        End Property

        ''' <summary>Paper height in inches.</summary>
        Public ReadOnly Property Height As Single
            Get
                Return msngHeight
            End Get
        End Property

        Friend ReadOnly Property PaperSize As PaperSize
            Get
                Return New PaperSize("Custom", CInt(msngWidth * 100), CInt(msngHeight * 100))
            End Get
        End Property

        Friend Sub Add(ByVal oItem As PageItem)
            moItems.Add(oItem)
        End Sub

        ''' <summary>
        ''' The page drawn on a white bitmap at iDpi dots per inch.
        ''' </summary>
        Public Function ToImage(Optional ByVal iDpi As Integer = 96) As Bitmap
            Dim oImage As New Bitmap(CInt(msngWidth * iDpi), CInt(msngHeight * iDpi))
            Dim iTotal As Integer = 0

            oImage.SetResolution(iDpi, iDpi)
            Using g As Graphics = Graphics.FromImage(oImage)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Pixel
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.TextRenderingHint = Text.TextRenderingHint.AntiAlias
                If Document IsNot Nothing Then iTotal = Document.Pages.Count
                Draw(g, iTotal, iDpi)
            End Using
            Return oImage
        End Function

        Friend Property Document As Document

        ''' <summary>
        ''' Draws the page on a Graphics with sngScale of its units to an inch; iTotalPages fills
        ''' the page counts.
        ''' </summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal iTotalPages As Integer, ByVal sngScale As Single)
            For Each oItem As PageItem In moItems
                oItem.Draw(g, iTotalPages, sngScale)
            Next
        End Sub
    End Class

#Region " What a page holds "
    Friend MustInherit Class PageItem
        Friend MustOverride Sub Draw(ByVal g As Graphics, ByVal iTotalPages As Integer, ByVal sngScale As Single)

        Protected Shared Function Scaled(ByVal rBounds As RectangleF, ByVal sngScale As Single) As RectangleF
            Return New RectangleF(rBounds.X * sngScale, rBounds.Y * sngScale, rBounds.Width * sngScale, rBounds.Height * sngScale)
        End Function

        ''' <summary>
        ''' A copy moved right by sngX and down by sngY inches.
        ''' </summary>
        Friend MustOverride Function MovedBy(ByVal sngX As Single, ByVal sngY As Single) As PageItem
    End Class

    ''' <summary>
    ''' A section's background.
    ''' </summary>
    Friend Class FillItem
        Inherits PageItem

        Friend Bounds As RectangleF
        Friend BackColor As Color

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal iTotalPages As Integer, ByVal sngScale As Single)
            Using oBrush As New SolidBrush(BackColor)
                g.FillRectangle(oBrush, Scaled(Bounds, sngScale))
            End Using
        End Sub

        Friend Overrides Function MovedBy(ByVal sngX As Single, ByVal sngY As Single) As PageItem
            Dim oCopy As FillItem = MemberwiseClone()
            oCopy.Bounds.Offset(sngX, sngY)
            Return oCopy
        End Function
    End Class

    Friend Class LineItem
        Inherits PageItem

        Friend X1, Y1, X2, Y2 As Single
        Friend Weight As Single
        Friend LineColor As Color

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal iTotalPages As Integer, ByVal sngScale As Single)
            Using oPen As New Pen(LineColor, Math.Max(Weight, 1) * sngScale / 96)
                g.DrawLine(oPen, X1 * sngScale, Y1 * sngScale, X2 * sngScale, Y2 * sngScale)
            End Using
        End Sub

        Friend Overrides Function MovedBy(ByVal sngX As Single, ByVal sngY As Single) As PageItem
            Dim oCopy As LineItem = MemberwiseClone()
            oCopy.X1 += sngX : oCopy.X2 += sngX
            oCopy.Y1 += sngY : oCopy.Y2 += sngY
            Return oCopy
        End Function
    End Class

    ''' <summary>
    ''' Text in a box. TotalPages: the text is the page count of the whole document.
    ''' </summary>
    Friend Class TextItem
        Inherits PageItem

        Friend Bounds As RectangleF
        Friend Text As String
        Friend FontName As String
        Friend FontSize As Single
        Friend FontStyle As FontStyle
        Friend ForeColor As Color
        Friend Alignment As StringAlignment
        Friend Wrap As Boolean
        Friend TotalPages As Boolean

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal iTotalPages As Integer, ByVal sngScale As Single)
            Dim sText As String = If(TotalPages, iTotalPages.ToString, Text)
            Dim rBounds As RectangleF = Scaled(Bounds, sngScale)
            If sText = "" Then Exit Sub

            ' The font is sized in the Graphics' own units (World), a point being 1/72 inch.
            Using oFont As New Font(FontName, FontSize * sngScale / 72, FontStyle, GraphicsUnit.World),
                  oBrush As New SolidBrush(ForeColor),
                  oFormat As New StringFormat
                oFormat.Alignment = Alignment
                oFormat.Trimming = StringTrimming.None
                ' A box too low for two lines shows one line whole, even where it runs past the box.
                If Not Wrap OrElse rBounds.Height < 2 * oFont.GetHeight(g) Then
                    oFormat.FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.NoClip
                End If
                g.DrawString(sText, oFont, oBrush, rBounds, oFormat)
            End Using
        End Sub

        Friend Overrides Function MovedBy(ByVal sngX As Single, ByVal sngY As Single) As PageItem
            Dim oCopy As TextItem = Copy()
            oCopy.Bounds.Offset(sngX, sngY)
            Return oCopy
        End Function

        Friend Function Copy() As TextItem
            Return MemberwiseClone()
        End Function
    End Class
#End Region

End Namespace
