Imports System.Data.SqlClient

''' <summary>
''' The soldiers of the document queue (procedure usp_GetSoldiers: SOLDIER, SSN).
''' </summary>
Public Class PERMSIntegratorDataSet
    Inherits DataSet

    Public ReadOnly usp_GetSoldiers As New DataTable("usp_GetSoldiers")

    Public Sub New()
        usp_GetSoldiers.Columns.Add("SOLDIER", GetType(String))
        usp_GetSoldiers.Columns.Add("SSN", GetType(String))
        Tables.Add(usp_GetSoldiers)
    End Sub
End Class

''' <summary>
''' The PERMS document types (procedure usp_PERMS_DocumentTypes_SEL: DocType).
''' </summary>
Public Class PERMSIntegratorDataSet1
    Inherits DataSet

    Public ReadOnly usp_PERMS_DocumentTypes_SEL As New DataTable("usp_PERMS_DocumentTypes_SEL")

    Public Sub New()
        usp_PERMS_DocumentTypes_SEL.Columns.Add("DocType", GetType(String))
        Tables.Add(usp_PERMS_DocumentTypes_SEL)
    End Sub
End Class

''' <summary>
''' The (empty) data set frmSoldier_Data's designer binds as Directory.
''' </summary>
Public Class Directory
    Inherits DataSet
End Class

''' <summary>
''' Fills a table from a stored procedure of the PERMSIntegrator database.
''' </summary>
Public MustInherit Class twProcedureTableAdapter
    Inherits System.ComponentModel.Component

    Public Property ClearBeforeFill As Boolean = True
    Public ReadOnly Property Connection As New SqlConnection
    Private msProcedure As String

    Protected Sub New(ByVal sProcedure As String)
        msProcedure = sProcedure
    End Sub

    Public Function Fill(ByVal oTable As DataTable) As Integer
        Dim oCommand As New SqlCommand(msProcedure, Connection)
        oCommand.CommandType = CommandType.StoredProcedure
        If ClearBeforeFill Then oTable.Clear()
        Return New SqlDataAdapter(oCommand).Fill(oTable)
    End Function
End Class

Namespace PERMSIntegratorDataSetTableAdapters
    Public Class usp_GetSoldiersTableAdapter
        Inherits twProcedureTableAdapter
        Public Sub New()
            MyBase.New("usp_GetSoldiers")
        End Sub
    End Class
End Namespace

Namespace PERMSIntegratorDataSet1TableAdapters
    Public Class usp_PERMS_DocumentTypes_SELTableAdapter
        Inherits twProcedureTableAdapter
        Public Sub New()
            MyBase.New("usp_PERMS_DocumentTypes_SEL")
        End Sub
    End Class
End Namespace
