Partial Public Class rptCMSPQROfficer
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Label As DataDynamics.ActiveReports.Label
    Private WithEvents Text89 As DataDynamics.ActiveReports.Label
    Private WithEvents Text90 As DataDynamics.ActiveReports.Label
    Private WithEvents Text102 As DataDynamics.ActiveReports.Label
    Private WithEvents Text124 As DataDynamics.ActiveReports.Label
    Private WithEvents Text125 As DataDynamics.ActiveReports.Label
    Private WithEvents Text126 As DataDynamics.ActiveReports.Label
    Private WithEvents Text127 As DataDynamics.ActiveReports.Label
    Private WithEvents Text128 As DataDynamics.ActiveReports.Label
    Private WithEvents Text129 As DataDynamics.ActiveReports.Label
    Private WithEvents Text130 As DataDynamics.ActiveReports.Label
    Private WithEvents Text131 As DataDynamics.ActiveReports.Label
    Private WithEvents Field83 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field84 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field85 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field86 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field87 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtASI_PSSI As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtASI_ASSI As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtASI_SSSI As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPSSI As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSSSI As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtASSI As DataDynamics.ActiveReports.TextBox
End Class
