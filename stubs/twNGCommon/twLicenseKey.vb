''' <summary>
''' Stand-in for the maker's licence validator (twNGCommon.twLicenseKey), which cannot be had.
''' It knows no key, so ValidateKey refuses every key and leaves the expiry date untouched.
''' </summary>
Public Class twLicenseKey

    Public Function ValidateKey(ByVal sKey As String, ByVal sProductCode As String, ByVal sLicensee As String, _
                                ByVal sVersion As String, ByRef dExpires As Date, ByVal iOptions As Integer) As Boolean
        Return False
    End Function

End Class
