' Stand-in for the Infragistics WinForms data source (Infragistics.Win.UltraWinDataSource) as
' 003_PERMSIntegrator's designer sets it up: a component keeping its band's key and columns.
' Written from the callers in 003; not the vendor's code.

Namespace Infragistics.Win.UltraWinDataSource

    Public Class UltraDataSource
        Inherits Component
        Implements ISupportInitialize

        Private moBand As New UltraDataBand()

        Public Sub New(ByVal oContainer As IContainer)
            MyBase.New()
            oContainer.Add(Me)
        End Sub

        Public ReadOnly Property Band As UltraDataBand
            Get
                Return moBand
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraDataBand

        Private moColumns As New UltraDataColumnsCollection()

        Public Property Key As String = ""

        Public ReadOnly Property Columns As UltraDataColumnsCollection
            Get
                Return moColumns
            End Get
        End Property
    End Class

    Public Class UltraDataColumnsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraDataColumn)

        ''' <summary>Adds columns given as objects, as the designer writes them.</summary>
        Public Sub AddRange(ByVal aColumns As Object())
            For Each oColumn As Object In aColumns
                Add(DirectCast(oColumn, UltraDataColumn))
            Next
        End Sub
    End Class

    Public Class UltraDataColumn

        Private msKey As String

        Public Sub New(ByVal sKey As String)
            msKey = sKey
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return msKey
            End Get
        End Property
    End Class

End Namespace
