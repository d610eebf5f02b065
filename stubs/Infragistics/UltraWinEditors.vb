' Stand-in for the Infragistics WinForms editors (Infragistics.Win.UltraWinEditors) that
' 003_PERMSIntegrator uses: a combo editor listing its DataSource, and a picture box. WinForms
' ComboBox and PictureBox underneath. Written from the callers in 003; not the vendor's code.

Namespace Infragistics.Win.UltraWinEditors

    ''' <summary>
    ''' A drop-down list of the rows of its DataSource: DisplayMember is shown, ValueMember kept
    ''' (the first column for either when not set). Each entry is a ValueListItem. The user may type;
    ''' text equal to an entry selects it when the editor is left, and with LimitToList other text
    ''' is cleared. SelectionChanged is raised when an entry gets selected.
    ''' </summary>
    Public Class UltraComboEditor
        Inherits ComboBox
        Implements ISupportInitialize

        Private moDataSource As Object
        Private moBindingList As IBindingList
        Private msDisplayMember As String = ""
        Private msValueMember As String = ""
        Private moDisplayProperty As PropertyDescriptor
        Private moValueProperty As PropertyDescriptor
        Private mnAutoCompleteMode As AutoCompleteMode
        Private miDropDownWidth As Integer
        Private mbFilling As Boolean
        Private msSelectedText As String = ""

        Public Property AutoSuggestFilterMode As AutoSuggestFilterMode
        Public Property LimitToList As Boolean

        Public Event SelectionChanged As EventHandler

        Public Sub New()
            MyBase.New()
            DropDownStyle = ComboBoxStyle.DropDown
        End Sub

        Public Shadows Property DataSource As Object
            Get
                Return moDataSource
            End Get
            Set(ByVal value As Object)
                If moBindingList IsNot Nothing Then RemoveHandler moBindingList.ListChanged, AddressOf OnListChanged
                moDataSource = value
                moBindingList = TryCast(ResolveList(value), IBindingList)
                If moBindingList IsNot Nothing Then AddHandler moBindingList.ListChanged, AddressOf OnListChanged
                FillItems()
                OnListBound(ListProperties(ResolveList(value)))
            End Set
        End Property

        Public Shadows Property DisplayMember As String
            Get
                Return msDisplayMember
            End Get
            Set(ByVal value As String)
                msDisplayMember = If(value, "")
                FillItems()
            End Set
        End Property

        Public Shadows Property ValueMember As String
            Get
                Return msValueMember
            End Get
            Set(ByVal value As String)
                msValueMember = If(value, "")
                FillItems()
            End Set
        End Property

        ''' <summary>The selected part of the edit box's text; a picked entry's text is selected whole.</summary>
        Public Shadows ReadOnly Property SelectedText As String
            Get
                If ContainsFocus Then Return MyBase.SelectedText
                Return msSelectedText
            End Get
        End Property

        ''' <summary>The selected entry, or Nothing.</summary>
        Public Shadows ReadOnly Property SelectedItem As ValueListItem
            Get
                Return TryCast(MyBase.SelectedItem, ValueListItem)
            End Get
        End Property

        Public Shadows Property AutoCompleteMode As AutoCompleteMode
            Get
                Return mnAutoCompleteMode
            End Get
            Set(ByVal value As AutoCompleteMode)
                mnAutoCompleteMode = value
                Select Case value
                    Case Infragistics.Win.AutoCompleteMode.Append
                        MyBase.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
                    Case Infragistics.Win.AutoCompleteMode.Suggest
                        MyBase.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
                    Case Infragistics.Win.AutoCompleteMode.SuggestAppend
                        MyBase.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
                    Case Else
                        MyBase.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
                End Select
                MyBase.AutoCompleteSource = If(value = Infragistics.Win.AutoCompleteMode.Default, System.Windows.Forms.AutoCompleteSource.None, System.Windows.Forms.AutoCompleteSource.ListItems)
            End Set
        End Property

        ''' <summary>0 leaves the list as wide as the editor.</summary>
        Public Shadows Property DropDownWidth As Integer
            Get
                Return miDropDownWidth
            End Get
            Set(ByVal value As Integer)
                miDropDownWidth = value
                If value > 0 Then MyBase.DropDownWidth = value
            End Set
        End Property

        ''' <summary>Called with the columns of the rows when DataSource is set.</summary>
        Protected Overridable Sub OnListBound(ByVal oProperties As PropertyDescriptorCollection)
        End Sub

        ''' <summary>The place of the entry with this value, or -1.</summary>
        Friend Function IndexOfValue(ByVal oValue As Object) As Integer
            If oValue Is Nothing Then Return -1
            For iIndex As Integer = 0 To Items.Count - 1
                If Object.Equals(DirectCast(Items(iIndex), ValueListItem).DataValue, oValue) Then Return iIndex
            Next
            Return -1
        End Function

        ''' <summary>Lists the rows anew, keeping the selected value when it is still there.</summary>
        Private Sub FillItems()
            Dim oList As IList = ResolveList(moDataSource)
            Dim oProperties As PropertyDescriptorCollection = ListProperties(oList)
            moDisplayProperty = Nothing
            moValueProperty = Nothing
            If oProperties.Count > 0 Then
                moDisplayProperty = If(oProperties.Find(msDisplayMember, True), oProperties(0))
                moValueProperty = If(oProperties.Find(msValueMember, True), moDisplayProperty)
            End If
            Dim oSelected As Object = If(SelectedItem Is Nothing, Nothing, SelectedItem.DataValue)
            Dim sText As String = Text
            mbFilling = True
            BeginUpdate()
            Try
                Items.Clear()
                If oList IsNot Nothing AndAlso moDisplayProperty IsNot Nothing Then
                    For Each oItem As Object In oList
                        Items.Add(NewItem(oItem))
                    Next
                End If
                SelectedIndex = IndexOfValue(oSelected)
                If SelectedIndex < 0 Then Text = sText
            Finally
                EndUpdate()
                mbFilling = False
            End Try
        End Sub

        Private Function NewItem(ByVal oItem As Object) As ValueListItem
            Return New ValueListItem(moValueProperty.GetValue(oItem), Convert.ToString(moDisplayProperty.GetValue(oItem)))
        End Function

        ''' <summary>A row added to the list is added to the entries; other changes list all anew.</summary>
        Private Sub OnListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemAdded AndAlso moDisplayProperty IsNot Nothing AndAlso e.NewIndex >= 0 AndAlso e.NewIndex <= Items.Count Then
                Items.Insert(e.NewIndex, NewItem(moBindingList(e.NewIndex)))
            Else
                FillItems()
            End If
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If SelectedIndex >= 0 Then
                SelectAll()
                msSelectedText = Text
                If Not mbFilling Then RaiseEvent SelectionChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            If SelectedIndex < 0 AndAlso Text <> "" Then
                Dim iIndex As Integer = FindStringExact(Text)
                If iIndex >= 0 Then
                    SelectedIndex = iIndex
                ElseIf LimitToList Then
                    Text = ""
                End If
            End If
            MyBase.OnValidating(e)
        End Sub

        ''' <summary>Keeps the selected text when the focus leaves, as the edit box shows it.</summary>
        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            msSelectedText = MyBase.SelectedText
            MyBase.OnLostFocus(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A picture box that fits its Image into its size.</summary>
    Public Class UltraPictureBox
        Inherits PictureBox

        Public Property BorderShadowColor As Color

        Public Sub New()
            MyBase.New()
            SizeMode = PictureBoxSizeMode.Zoom
        End Sub
    End Class

End Namespace
