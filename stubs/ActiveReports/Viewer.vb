' Stand-in for DataDynamics ActiveReports (a report engine no registry serves): the viewer
' control that shows a report's Document one page at a time, with page navigation.
Imports System.Windows.Forms

Namespace DataDynamics.ActiveReports.Viewer

    ''' <summary>
    ''' Shows Document's pages: a tool bar (first, previous, page n of m, next, last) above the
    ''' current page, which scrolls.
    ''' </summary>
    Public Class Viewer
        Inherits UserControl

        Private WithEvents mbtnFirst As New ToolStripButton("|<")
        Private WithEvents mbtnPrevious As New ToolStripButton("<")
        Private mlblPage As New ToolStripLabel
        Private WithEvents mbtnNext As New ToolStripButton(">")
        Private WithEvents mbtnLast As New ToolStripButton(">|")
        Private moToolbar As New ToolStrip
        Private moPanel As New Panel
        Private moPicture As New PictureBox
        Private moDocument As Document.Document
        Private miPage As Integer

        Public Sub New()
            moPicture.SizeMode = PictureBoxSizeMode.AutoSize
            moPicture.Location = New Point(8, 8)
            moPanel.AutoScroll = True
            moPanel.BackColor = SystemColors.AppWorkspace
            moPanel.Dock = DockStyle.Fill
            moPanel.Controls.Add(moPicture)
            moToolbar.Items.AddRange(New ToolStripItem() {mbtnFirst, mbtnPrevious, mlblPage, mbtnNext, mbtnLast})
            moToolbar.Dock = DockStyle.Top
            Controls.Add(moPanel)
            Controls.Add(moToolbar)
            ShowPage(0)
        End Sub

        ''' <summary>
        ''' The document shown (a report's Document after its Run); setting it shows page 1.
        ''' </summary>
        Public Property Document As Document.Document
            Get
                Return moDocument
            End Get
            Set(ByVal value As Document.Document)
                moDocument = value
                ShowPage(1)
            End Set
        End Property

        ''' <summary>
        ''' The navigation tool bar, to which a form may add its own buttons.
        ''' </summary>
        Public ReadOnly Property Toolbar As ToolStrip
            Get
                Return moToolbar
            End Get
        End Property

        ''' <summary>
        ''' The page shown, from 1 (0 when there is none).
        ''' </summary>
        Public ReadOnly Property CurrentPage As Integer
            Get
                Return miPage
            End Get
        End Property

        ''' <summary>
        ''' Shows page iPage (from 1), kept within the document's pages.
        ''' </summary>
        Public Sub ShowPage(ByVal iPage As Integer)
            Dim iCount As Integer = If(moDocument Is Nothing, 0, moDocument.Pages.Count)
            Dim oOld As Image = moPicture.Image

            miPage = Math.Max(Math.Min(iPage, iCount), If(iCount > 0, 1, 0))
            moPicture.Image = If(miPage > 0, moDocument.Pages(miPage - 1).ToImage(), Nothing)
            If oOld IsNot Nothing Then oOld.Dispose()
            moPanel.AutoScrollPosition = Point.Empty
            mlblPage.Text = "Page " & miPage & " of " & iCount
            mbtnFirst.Enabled = miPage > 1
            mbtnPrevious.Enabled = miPage > 1
            mbtnNext.Enabled = miPage < iCount
            mbtnLast.Enabled = miPage < iCount
        End Sub

        Private Sub mbtnFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtnFirst.Click
            ShowPage(1)
        End Sub

        Private Sub mbtnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtnPrevious.Click
            ShowPage(miPage - 1)
        End Sub

        Private Sub mbtnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtnNext.Click
            ShowPage(miPage + 1)
        End Sub

        Private Sub mbtnLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtnLast.Click
            ShowPage(Integer.MaxValue)
        End Sub

    End Class

End Namespace
