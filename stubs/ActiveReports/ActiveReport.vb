' Stand-in for DataDynamics ActiveReports (a report engine no registry serves): the report that
' the PQR reports derive from. Run walks the DataSource's rows, sets Fields from the current row,
' raises the sections' Format events so that the report's own code computes its values, and lays
' the controls' texts and lines out on pages (Document), plainly, at the controls' positions.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports DataDynamics.ActiveReports.Document

Namespace DataDynamics.ActiveReports

    ''' <summary>
    ''' A banded report over a DataTable: report header, page header, group headers, detail (one a
    ''' row), group footers, page footer, report footer, in the order Sections holds them.
    ''' </summary>
    Public Class ActiveReport
        Implements ISupportInitialize

        Public Property DataSource As Object
        Public Property DataMember As String = ""
        ''' <summary>Width of the report's body in inches.</summary>
        Public Property PrintWidth As Single = 6.5!
        Public Property MasterReport As Boolean
        Public ReadOnly Property Fields As New FieldCollection
        Public ReadOnly Property Sections As New SectionCollection
        Public ReadOnly Property PageSettings As New PageSettings
        Public ReadOnly Property StyleSheet As New DDCssLib.StyleSheet

        Private moDocument As New Document.Document

        ' The page being laid out, and where on it (inches from the paper's top).
        Private moPage As Page
        Private msngY As Single
        Private msngBodyTop As Single
        Private msngBodyBottom As Single
        Private msngHeaderTop As Single
        Private mbHeaderPending As Boolean
        Private moOpenGroups As New List(Of GroupHeader)
        Private moStyles As New Dictionary(Of String, TextItem)

        ''' <summary>
        ''' The pages of the last Run.
        ''' </summary>
        Public ReadOnly Property Document As Document.Document
            Get
                Return moDocument
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Lays the report out on new pages in Document, from the DataSource's rows.
        ''' </summary>
        Public Sub Run()
            Dim oTable As DataTable = TryCast(DataSource, DataTable)
            Dim oGroups As List(Of GroupHeader) = Sections.OfType(Of GroupHeader).ToList
            Dim oFooters As List(Of GroupFooter) = Sections.OfType(Of GroupFooter).ToList
            Dim oRows As List(Of DataRow)
            Dim oPrevious As DataRow = Nothing
            Dim iChanged As Integer

            If oTable Is Nothing Then Throw New InvalidOperationException("The report's DataSource must be a DataTable.")
            oRows = oTable.Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Deleted).ToList

            moDocument = New Document.Document With {.Name = Me.GetType.Name}
            moPage = Nothing
            moOpenGroups.Clear()
            moStyles.Clear()
            Fields.Bind(oTable)
            If oRows.Count > 0 Then Fields.SetRow(oRows(0))

            NewPage()
            LayOut(Sections.OfType(Of ReportHeader).FirstOrDefault)
            For Each oRow As DataRow In oRows
                ' The outermost group whose value changes starts again, with every group inside it;
                ' their footers close first, on the previous row's values.
                iChanged = 0
                If oPrevious IsNot Nothing Then
                    iChanged = oGroups.Count
                    For i As Integer = 0 To oGroups.Count - 1
                        If Not Object.Equals(GroupValue(oGroups(i), oPrevious), GroupValue(oGroups(i), oRow)) Then
                            iChanged = i
                            Exit For
                        End If
                    Next
                    CloseGroups(iChanged, oGroups, oFooters)
                End If
                Fields.SetRow(oRow)
                For i As Integer = iChanged To oGroups.Count - 1
                    moOpenGroups.Add(oGroups(i))
                    LayOut(oGroups(i))
                Next
                LayOut(Sections.OfType(Of Detail).FirstOrDefault)
                oPrevious = oRow
            Next
            If oPrevious IsNot Nothing Then CloseGroups(0, oGroups, oFooters)
            LayOut(Sections.OfType(Of ReportFooter).FirstOrDefault)
            EndPage()
        End Sub

#Region " Layout "
        Private Function GroupValue(ByVal oGroup As GroupHeader, ByVal oRow As DataRow) As Object
            If oGroup.DataField = "" OrElse Not oRow.Table.Columns.Contains(oGroup.DataField) Then Return Nothing
            Return oRow(oGroup.DataField)
        End Function

        ''' <summary>
        ''' Lays out the footers of the open groups from the innermost down to group iFrom; group
        ''' i's footer is the i-th from the last.
        ''' </summary>
        Private Sub CloseGroups(ByVal iFrom As Integer, ByVal oGroups As List(Of GroupHeader), ByVal oFooters As List(Of GroupFooter))
            For i As Integer = oGroups.Count - 1 To iFrom Step -1
                If oFooters.Count - 1 - i >= 0 Then LayOut(oFooters(oFooters.Count - 1 - i))
                moOpenGroups.Remove(oGroups(i))
            Next
        End Sub

        Private Sub NewPage()
            Dim oHeader As PageHeader = Sections.OfType(Of PageHeader).FirstOrDefault
            Dim oFooter As PageFooter = Sections.OfType(Of PageFooter).FirstOrDefault

            If moPage IsNot Nothing Then EndPage()
            moPage = New Page(PageSettings.PaperWidth, PageSettings.PaperHeight) With {.Document = moDocument}
            moDocument.Pages.Add(moPage)
            msngY = PageSettings.Margins.Top
            msngBodyBottom = PageSettings.PaperHeight - PageSettings.Margins.Bottom - If(oFooter Is Nothing, 0, oFooter.Height)
            ' The page header's place is kept; it is formatted when the page's first band is, so
            ' that it shows what that band's Format set.
            If oHeader IsNot Nothing Then
                msngHeaderTop = msngY
                mbHeaderPending = True
                msngY += oHeader.Height
            End If
            msngBodyTop = msngY
        End Sub

        ''' <summary>
        ''' A new page inside the report: the open groups that repeat on each page come again.
        ''' </summary>
        Private Sub ContinueOnNewPage()
            NewPage()
            For Each oGroup As GroupHeader In moOpenGroups.ToList
                If oGroup.RepeatStyle = RepeatStyle.OnPage Then LayOut(oGroup)
            Next
            msngBodyTop = msngY
        End Sub

        Private Sub EndPage()
            Dim oFooter As PageFooter = Sections.OfType(Of PageFooter).FirstOrDefault

            PlacePageHeader()
            If oFooter IsNot Nothing Then
                Format(oFooter)
                Place(Snapshot(oFooter), PageSettings.PaperHeight - PageSettings.Margins.Bottom - oFooter.Height, 0, Single.MaxValue)
            End If
        End Sub

        Private Sub PlacePageHeader()
            Dim oHeader As PageHeader = Sections.OfType(Of PageHeader).FirstOrDefault

            If Not mbHeaderPending Then Exit Sub
            mbHeaderPending = False
            Format(oHeader)
            Place(Snapshot(oHeader), msngHeaderTop, 0, Single.MaxValue)
        End Sub

        ''' <summary>
        ''' Binds the section's text boxes (fields through OutputFormat, page counts) and raises
        ''' its Format event.
        ''' </summary>
        Private Sub Format(ByVal oSection As Section)
            For Each oBox As TextBox In oSection.Controls.OfType(Of TextBox)()
                If oBox.SummaryType = SummaryType.PageCount Then
                    If oBox.SummaryRunning = SummaryRunning.All Then
                        oBox.Value = moDocument.Pages.Count
                        oBox.Text = oBox.Value.ToString
                    End If
                ElseIf oBox.DataField <> "" Then
                    oBox.Value = If(Fields.Contains(oBox.DataField), Fields(oBox.DataField).Value, Nothing)
                    oBox.Text = FormatValue(oBox.Value, oBox.OutputFormat)
                End If
            Next
            oSection.OnFormat()
        End Sub

        Private Function FormatValue(ByVal oValue As Object, ByVal sFormat As String) As String
            If oValue Is Nothing OrElse IsDBNull(oValue) Then Return ""
            If sFormat <> "" AndAlso TypeOf oValue Is IFormattable Then
                Return CType(oValue, IFormattable).ToString(sFormat, Globalization.CultureInfo.CurrentCulture)
            End If
            Return oValue.ToString
        End Function

        ''' <summary>
        ''' Formats a section and lays it out from the current position, going on to new pages
        ''' where it does not fit. A KeepTogether section that fits on a page starts a new page
        ''' rather than split; a taller one splits above the first control that does not fit.
        ''' </summary>
        Private Sub LayOut(ByVal oSection As Section)
            Dim oItems As List(Of PlacedItem)
            Dim sngStart As Single = 0
            Dim sngCut As Single

            If oSection Is Nothing Then Exit Sub
            Format(oSection)
            If oSection.Height <= 0 Then Exit Sub
            oItems = Snapshot(oSection)

            If oSection.KeepTogether AndAlso msngY > msngBodyTop AndAlso oSection.Height > msngBodyBottom - msngY _
                AndAlso oSection.Height <= msngBodyBottom - msngBodyTop Then
                ContinueOnNewPage()
            End If
            Do
                If oSection.Height - sngStart <= msngBodyBottom - msngY Then
                    Place(oItems, msngY - sngStart, sngStart, Single.MaxValue)
                    msngY += oSection.Height - sngStart
                    Exit Do
                End If
                sngCut = sngStart + (msngBodyBottom - msngY)
                For Each oItem As PlacedItem In oItems
                    If oItem.Top >= sngStart AndAlso oItem.Bottom > sngStart + (msngBodyBottom - msngY) Then sngCut = Math.Min(sngCut, oItem.Top)
                Next
                If sngCut <= sngStart Then
                    If msngY <= msngBodyTop Then
                        ' Not even one control fits an empty page: it goes here, past the body.
                        sngCut = sngStart + Math.Max(msngBodyBottom - msngY, 0.01!)
                    Else
                        ContinueOnNewPage()
                        Continue Do
                    End If
                End If
                Place(oItems, msngY - sngStart, sngStart, sngCut)
                sngStart = sngCut
                ContinueOnNewPage()
            Loop
        End Sub

        ''' <summary>
        ''' Adds to the page the items whose top lies in [sngFrom, sngTo), moved down by sngOffset.
        ''' </summary>
        Private Sub Place(ByVal oItems As List(Of PlacedItem), ByVal sngOffset As Single, ByVal sngFrom As Single, ByVal sngTo As Single)
            If oItems.Count > 0 AndAlso Not TypeOf oItems(0).Section Is PageHeader AndAlso Not TypeOf oItems(0).Section Is PageFooter Then
                PlacePageHeader()
            End If
            For Each oItem As PlacedItem In oItems
                If oItem.Top >= sngFrom AndAlso oItem.Top < sngTo Then moPage.Add(oItem.MoveTo(sngOffset, PageSettings.Margins.Left))
            Next
        End Sub

        ''' <summary>
        ''' What the section shows now: its background and its visible controls, in section
        ''' coordinates.
        ''' </summary>
        Private Function Snapshot(ByVal oSection As Section) As List(Of PlacedItem)
            Dim oItems As New List(Of PlacedItem)

            If oSection.BackColor.A > 0 AndAlso oSection.BackColor.ToArgb <> Color.White.ToArgb Then
                oItems.Add(New PlacedItem(oSection, 0, oSection.Height, New FillItem With {
                    .Bounds = New RectangleF(0, 0, PrintWidth, oSection.Height), .BackColor = oSection.BackColor}))
            End If
            For Each oControl As ARControl In oSection.Controls
                If Not oControl.Visible Then Continue For
                If TypeOf oControl Is Line Then
                    Dim oLine As Line = oControl
                    oItems.Add(New PlacedItem(oSection, Math.Min(oLine.Y1, oLine.Y2), Math.Max(oLine.Y1, oLine.Y2), New LineItem With {
                        .X1 = oLine.X1, .Y1 = oLine.Y1, .X2 = oLine.X2, .Y2 = oLine.Y2, .Weight = oLine.LineWeight, .LineColor = oLine.LineColor}))
                ElseIf TypeOf oControl Is Label OrElse TypeOf oControl Is TextBox Then
                    Dim oText As TextItem = StyledText(oControl.Style)
                    oText.Bounds = New RectangleF(oControl.Left, oControl.Top, oControl.Width, oControl.Height)
                    If TypeOf oControl Is Label Then
                        oText.Text = CType(oControl, Label).Text
                        oText.Wrap = CType(oControl, Label).MultiLine
                    Else
                        Dim oBox As TextBox = oControl
                        oText.Text = oBox.Text
                        oText.Wrap = oBox.MultiLine OrElse oBox.CanGrow
                        oText.TotalPages = oBox.SummaryType = SummaryType.PageCount AndAlso oBox.SummaryRunning = SummaryRunning.None
                    End If
                    oItems.Add(New PlacedItem(oSection, oControl.Top, oControl.Top + oControl.Height, oText))
                End If
            Next
            Return oItems
        End Function

        ''' <summary>
        ''' A text item with the font, colour and alignment of the style sheet's Normal rule and
        ''' then the control's own Style.
        ''' </summary>
        Private Function StyledText(ByVal sStyle As String) As TextItem
            If Not moStyles.ContainsKey(sStyle) Then
                Dim oText As New TextItem With {.FontName = "Arial", .FontSize = 10, .FontStyle = FontStyle.Regular,
                    .ForeColor = Color.Black, .Alignment = StringAlignment.Near}
                For Each oMatch As Match In Regex.Matches(StyleSheet.CssOf("Normal") & ";" & sStyle, "([\w-]+)\s*:\s*([^;]*)")
                    Dim sValue As String = oMatch.Groups(2).Value.Trim
                    Select Case oMatch.Groups(1).Value.ToLower
                        Case "font-family" : oText.FontName = sValue.Trim("'"c, """"c)
                        Case "font-size" : oText.FontSize = Val(sValue)
                        Case "font-weight" : oText.FontStyle = If(sValue.ToLower = "bold", oText.FontStyle Or FontStyle.Bold, oText.FontStyle And Not FontStyle.Bold)
                        Case "font-style" : oText.FontStyle = If(sValue.ToLower = "italic", oText.FontStyle Or FontStyle.Italic, oText.FontStyle And Not FontStyle.Italic)
                        Case "text-decoration" : oText.FontStyle = If(sValue.ToLower = "underline", oText.FontStyle Or FontStyle.Underline, oText.FontStyle And Not FontStyle.Underline)
                        Case "color" : oText.ForeColor = ColorTranslator.FromHtml(sValue)
                        Case "text-align"
                            Select Case sValue.ToLower
                                Case "center" : oText.Alignment = StringAlignment.Center
                                Case "right" : oText.Alignment = StringAlignment.Far
                                Case Else : oText.Alignment = StringAlignment.Near
                            End Select
                    End Select
                Next
                moStyles(sStyle) = oText
            End If
            Return moStyles(sStyle).Copy
        End Function
#End Region

        ''' <summary>
        ''' A page item with its vertical extent in its section.
        ''' </summary>
        Private Class PlacedItem
            Friend ReadOnly Section As Section
            Friend ReadOnly Top As Single
            Friend ReadOnly Bottom As Single
            Private ReadOnly moItem As PageItem

            Friend Sub New(ByVal oSection As Section, ByVal sngTop As Single, ByVal sngBottom As Single, ByVal oItem As PageItem)
                Section = oSection
                Top = sngTop
                Bottom = sngBottom
                moItem = oItem
            End Sub

            ''' <summary>
            ''' A copy moved by (sngX, sngY) onto the page.
            ''' </summary>
            Friend Function MoveTo(ByVal sngY As Single, ByVal sngX As Single) As PageItem
                Return moItem.MovedBy(sngX, sngY)
            End Function
        End Class

    End Class

End Namespace
