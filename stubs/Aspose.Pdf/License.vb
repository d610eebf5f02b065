' Stand-in for Aspose.Pdf (a paid PDF library no registry here serves): its licence. No licence
' of the maker's can be had or made here, so SetLicense reads the file it is given and refuses
' it, as the library does with a missing or invalid licence; nothing passes this check.

Namespace Aspose.Pdf

    Public Class License

        ''' <summary>
        ''' Reads the licence file (a path, else a name beside the program) and refuses it: a
        ''' missing file throws FileNotFoundException, any other InvalidOperationException.
        ''' </summary>
        Public Sub SetLicense(ByVal sLicenseFile As String)
            Dim sPath As String = sLicenseFile
            Dim bytLicense As Byte()

            If Not File.Exists(sPath) Then sPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sLicenseFile)
            If Not File.Exists(sPath) Then
                Throw New FileNotFoundException("Cannot find license '" & sLicenseFile & "'.", sLicenseFile)
            End If
            bytLicense = File.ReadAllBytes(sPath)
            ' A licence is the maker's signed document; nothing here can verify or issue one.
            Throw New InvalidOperationException("The license '" & sPath & "' (" & bytLicense.Length & " bytes) is not valid.")
        End Sub

    End Class

End Namespace
