''' <summary>
''' Checks that twStringCrypto's encryption round-trips, including non-ASCII text, and that GetHash
''' with ConvertToHexString gives a fixed hex value.
''' </summary>
Public Class twStringCryptoTests

    Private Const IV As String = "PERMSIntg"
    Private Const Key As String = "PERMSIntegratorKey"

    <Theory>
    <InlineData("sa-password")>
    <InlineData("Grüße café")>
    Public Sub EncryptedTextDecryptsToTheSameText(sText As String)
        Dim sEncrypted As String = twStringCrypto.EncryptString(IV, Key, sText)
        ' The ciphertext must differ from the plain text.
        Assert.NotEqual(sText, sEncrypted)
        Assert.Equal(sText, twStringCrypto.DecryptString(IV, Key, sEncrypted))
    End Sub

    <Fact>
    Public Sub HashOfAbcIsItsMd5InHex()
        Assert.Equal("0x900150983CD24FB0D6963F7D28E17F72", twStringCrypto.ConvertToHexString(twStringCrypto.GetHash("abc")))
    End Sub

End Class
