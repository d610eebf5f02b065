' Stand-in for the Infragistics WinForms masked editor (Infragistics.Win.UltraWinMaskedEdit) as
' 003_PERMSIntegrator uses it: a WinForms MaskedTextBox taking the InputMask. Written from the
' callers in 003; not the vendor's code.

Namespace Infragistics.Win.UltraWinMaskedEdit

    Public Enum EditAsType
        [Default] = 0
        [String] = 1
    End Enum

    ''' <summary>
    ''' An edit box that takes only what its InputMask allows: # is a digit, every other character
    ''' stands as it is. Text gives the typed characters with the mask's own ones between them,
    ''' without the places left empty: "--" for an empty "###-##-####".
    ''' </summary>
    Public Class UltraMaskedEdit
        Inherits MaskedTextBox

        Private msInputMask As String = ""
        Private mnUseFlatMode As DefaultableBoolean

        Public Property EditAs As EditAsType
        Public Property NonAutoSizeHeight As Integer

        Public Property InputMask As String
            Get
                Return msInputMask
            End Get
            Set(ByVal value As String)
                msInputMask = If(value, "")
                Dim sMask As New System.Text.StringBuilder
                For Each cMask As Char In msInputMask.ToCharArray()
                    If cMask = "#"c Then sMask.Append("0"c) Else sMask.Append("\"c).Append(cMask)
                Next
                Mask = sMask.ToString()
            End Set
        End Property

        Public Property UseFlatMode As DefaultableBoolean
            Get
                Return mnUseFlatMode
            End Get
            Set(ByVal value As DefaultableBoolean)
                mnUseFlatMode = value
                BorderStyle = If(value = DefaultableBoolean.True, System.Windows.Forms.BorderStyle.FixedSingle, System.Windows.Forms.BorderStyle.Fixed3D)
            End Set
        End Property

        Public Shadows Property Text As String
            Get
                Dim oProvider As MaskedTextProvider = MaskedTextProvider
                If msInputMask = "" OrElse oProvider Is Nothing Then Return MyBase.Text
                Dim sText As New System.Text.StringBuilder
                For iPos As Integer = 0 To oProvider.Length - 1
                    If Not oProvider.IsAvailablePosition(iPos) Then sText.Append(oProvider(iPos))
                Next
                Return sText.ToString()
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
            End Set
        End Property
    End Class

End Namespace
