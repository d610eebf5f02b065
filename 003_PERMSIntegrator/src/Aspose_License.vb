''' <summary>
''' Applies the Aspose.Pdf license from a named license file through a shared method that needs no
''' instance.
''' </summary>
Public Class Aspose_License
    Public Sub New()

    End Sub

    Public Shared Sub Set_Aspose_License()
        Dim license As New Aspose.Pdf.License
        '*** Aspose license key
        license.SetLicense("Aspose.Pdf_Licensed.lic")
    End Sub

End Class
