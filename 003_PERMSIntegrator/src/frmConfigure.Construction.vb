' Sets bCancel to False before InitializeComponent builds the controls, disposes the components
' container only when disposing is true before calling the base Dispose, and declares an
' event-bound Infragistics grid.
Partial Public Class frmConfigure
    Inherits frmBase

    Public Sub New()
        bCancel = False
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents grdTypeMap As Infragistics.Win.UltraWinGrid.UltraGrid

End Class
