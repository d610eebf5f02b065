''' <summary>
''' The base form of the program's screens and dialogs.
''' </summary>
Public Class frmBase
    Inherits System.Windows.Forms.Form
End Class
