''' <summary>
''' Validates the configured license key once through twNGCommon.twLicenseKey and caches the
''' returned expiry date in the untyped public field vgLicenseExpiresDate. While that field holds a
''' date, later CheckValidLicense calls skip validation and only compare the date with the current
''' time. LicenseExpired reads the same field without validating, so it reports False until a check
''' has stored a date. The licensee state gets an "-ARNG" suffix when it lacks one. Errors are
''' rethrown with Source prefixed by "*" and the method name.
''' </summary>
Public Class twLicenseKey
    Public vgLicenseExpiresDate

    Function CheckValidLicense() As Boolean
        Dim oLic As twNGCommon.twLicenseKey
        Dim sLicKey As String
        Dim sLicState As String
        Dim dExpiresDate As Date

        Try
            oLic = New twNGCommon.twLicenseKey

            'First set of checks is for validity and also to grab the expires date
            If Not IsDate(vgLicenseExpiresDate) Then
                sLicKey = GetValue(enConfigKey.LICENSE_KEY, False)
                sLicState = GetValue(enConfigKey.LICENSEE_STATE, False)
                If sLicState > "" Then
                    If Not sLicState.ToUpper.EndsWith("-ARNG") Then sLicState = sLicState & "-ARNG"
                End If

                With oLic
                    If Not .ValidateKey(sLicKey, "<LICENSE-PRODUCT-CODE>", sLicState, "1012", dExpiresDate, 0) Then Return False
                    vgLicenseExpiresDate = dExpiresDate
                End With
            End If

            If IsDate(vgLicenseExpiresDate) Then
                If vgLicenseExpiresDate < Date.Now Then Return False
            End If

            Return True

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".CheckValidLicense. Line: " & Erl()
            Throw ex
        End Try

    End Function

    Function LicenseExpired() As Boolean
        Try
            If IsDate(vgLicenseExpiresDate) Then
                If vgLicenseExpiresDate < Date.Now Then Return True
            End If

            Return False

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then ex.Source = "*" & TypeName(Me) & ".LicenseExpired"
            Throw ex
        End Try
    End Function

End Class
