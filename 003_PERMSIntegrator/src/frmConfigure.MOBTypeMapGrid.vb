' Adds one UltraGrid field to the partial configuration form class.
#Region "Imports"
Imports Infragistics.Win.UltraWinGrid
#End Region

Partial Public Class frmConfigure
    Inherits frmBase

#Region "Controls"
    ''' <summary>
    ''' WithEvents lets Handles clauses bind this grid's events.
    ''' </summary>
    Private WithEvents grdMOBTypeMap As UltraGrid
#End Region

End Class
