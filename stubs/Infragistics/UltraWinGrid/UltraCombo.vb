' Stand-in for the Infragistics WinForms grid combo (Infragistics.Win.UltraWinGrid.UltraCombo) as
' 003_PERMSIntegrator uses it: the list editor of UltraComboEditor, with a layout whose band 0
' holds the columns of its DataSource. Written from the callers in 003; not the vendor's code.

Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>
    ''' A drop-down list of the rows of its DataSource. Value is the selected entry's ValueMember
    ''' value, or the typed text when it names no entry, or Nothing when empty.
    ''' </summary>
    Public Class UltraCombo
        Inherits UltraWinEditors.UltraComboEditor

        Private moLayout As UltraGridLayout
        Private mnUseFlatMode As DefaultableBoolean

        Public Sub New()
            MyBase.New()
            moLayout = New UltraGridLayout(Me)
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return moLayout
            End Get
        End Property

        Public Property UseFlatMode As DefaultableBoolean
            Get
                Return mnUseFlatMode
            End Get
            Set(ByVal value As DefaultableBoolean)
                mnUseFlatMode = value
                FlatStyle = If(value = DefaultableBoolean.True, System.Windows.Forms.FlatStyle.Flat, System.Windows.Forms.FlatStyle.Standard)
            End Set
        End Property

        Public Property Value As Object
            Get
                If SelectedItem IsNot Nothing Then Return SelectedItem.DataValue
                If Text = "" Then Return Nothing
                Dim iIndex As Integer = FindStringExact(Text)
                If iIndex >= 0 Then Return DirectCast(Items(iIndex), ValueListItem).DataValue
                Return Text
            End Get
            Set(ByVal value As Object)
                SelectedIndex = IndexOfValue(value)
                If SelectedIndex < 0 Then Text = Convert.ToString(value)
            End Set
        End Property

        Protected Overrides Sub OnListBound(ByVal oProperties As PropertyDescriptorCollection)
            moLayout.Bands(0).BuildColumns(oProperties)
        End Sub
    End Class

End Namespace
