Imports System.Security.Cryptography
Imports System.Text
Public Class twStringCrypto

    Private Shared moDES As New TripleDESCryptoServiceProvider

    Public Shared Function DecodeString(ByVal s As String) As String
        ' Reverses the effect of the EncodeString() method.
        Dim oUnicode As UnicodeEncoding = New UnicodeEncoding
        Dim arByteString() As Byte = Convert.FromBase64String(s)
        Return oUnicode.GetString(arByteString)

    End Function

    Public Shared Function EncodeString(ByVal s As String) As String
        ' Simple, undifferentiated, and unprotected encoding scheme for converting
        ' between strings with all sorts of crazy characters (ASCII code of FF and
        ' whatnot), and the xml protocol of transferring strings.
        ' Should NOT be relied upon for true encryption!

        Dim oUnicode As UnicodeEncoding = New UnicodeEncoding
        Dim arByteString() As Byte = oUnicode.GetBytes(s)
        Return Convert.ToBase64String(arByteString)

    End Function

    Public Shared Function EncryptString(ByVal sIV As String, ByVal sKey As String, ByVal AString As String) As String
        ' Encrypt a string with Triple DES encryption.  Both the salt/IV and key used to
        ' (A) convert the source string to a byte array, and (B) encrypt the source string, and
        ' write the encrypted byte array to a second string are required.  Key must be at least 16
        ' characters, and salt/IV must be at least 8 characters UNLESS empty string passed, in
        ' which case a) use 16 spaces respectively.

        Dim bResults() As Byte
        Dim oMemStream As System.IO.MemoryStream
        Dim oCryptStream As CryptoStream
        Dim oStrmWriter As System.IO.StreamWriter

        Try

            If AString = String.Empty Then
                Return AString
            End If

            ' Make sure that sKey is exactly 16 characters.
            If sKey.Length > 16 Then
                sKey = sKey.Substring(0, 16)
            Else
                Do While sKey.Length < 16
                    sKey = " " & sKey
                Loop
            End If
            If sIV.Length > 8 Then
                sIV = sIV.Substring(0, 8)
            Else
                Do While sIV.Length < 8
                    sIV = " " & sIV
                Loop
            End If

            Dim oCharTransform As New ASCIIEncoding
            Dim oCryptTransform As ICryptoTransform

            moDES.IV = oCharTransform.GetBytes(sIV)
            moDES.Key = oCharTransform.GetBytes(sKey)

            oCryptTransform = moDES.CreateEncryptor

            Try
                oMemStream = New System.IO.MemoryStream
                Try
                    oCryptStream = New CryptoStream(oMemStream, oCryptTransform, CryptoStreamMode.Write)
                    Try
                        oStrmWriter = New System.IO.StreamWriter(oCryptStream)

                        ' Write the result.
                        oStrmWriter.Write(AString)
                        oStrmWriter.Flush()

                        ' Clean up.
                        oCryptStream.FlushFinalBlock()
                        oMemStream.Position = 0
                        ReDim bResults(CInt(oMemStream.Length))
                        oMemStream.Read(bResults, 0, CInt(oMemStream.Length))

                        ' Send result back as a string.
                        Return Convert.ToBase64String(bResults, 0, bResults.Length)

                    Catch ex As Exception
                        If ex.Source.Substring(0, 1) <> "*" Then
                            ex.Source = "*twStringCrypt.EncryptString"
                        End If
                        Throw ex
                    Finally
                        oStrmWriter.Close()
                    End Try
                Catch ex As Exception
                    If ex.Source.Substring(0, 1) <> "*" Then
                        ex.Source = "*twStringCrypt.EncryptString"
                    End If
                    Throw ex
                Finally
                    oCryptStream.Close()
                End Try
            Catch ex As Exception
                If ex.Source.Substring(0, 1) <> "*" Then
                    ex.Source = "*twStringCrypt.EncryptString"
                End If
                Throw ex
            Finally
                oMemStream.Close()
            End Try

        Catch ex As Exception

            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twStringCrypt.EncryptString"
            End If
            Throw ex

        End Try

    End Function

    Public Shared Function DecryptString(ByVal sIV As String, ByVal sKey As String, ByVal AString As String) As String
        ' Decrypt a string with Triple DES encryption.  Both the salt/IV and key used to
        ' (A) convert the source string to a byte array, and (B) decrypt the encrypted string, and
        ' write the decrypted byte array to a second string are required.  Key must be at least 16
        ' characters, and salt/IV must be at least 8 characters UNLESS empty string passed, in
        ' which case a) use 16 spaces respectively.

        Dim bytes() As Byte
        Dim msStream As System.IO.MemoryStream
        Dim csStream As CryptoStream
        Dim iLength As Integer
        Dim decrypt As ICryptoTransform
        Dim sResult As String

        If AString = String.Empty Then
            Return AString
        End If

        ' Make sure that sKey is at least 16 characters long.
        If sKey.Length > 16 Then
            sKey = sKey.Substring(0, 16)
        Else
            Do While sKey.Length < 16
                sKey = " " & sKey
            Loop
        End If
        If sIV.Length > 8 Then
            sIV = sIV.Substring(0, 8)
        Else
            Do While sIV.Length < 8
                sIV = " " & sIV
            Loop
        End If

        Dim utfEncoding As New ASCIIEncoding
        moDES.IV = utfEncoding.GetBytes(sIV)
        moDES.Key = utfEncoding.GetBytes(sKey)

        bytes = Convert.FromBase64String(AString)

        Try
            msStream = New System.IO.MemoryStream
            Try
                decrypt = moDES.CreateDecryptor
                csStream = New CryptoStream(msStream, decrypt, CryptoStreamMode.Write)
                ' Ignores the last byte in the array (extra).
                csStream.Write(bytes, 0, bytes.Length - 1)
                csStream.FlushFinalBlock()
                ' Read the results.
                msStream.Position = 0
                iLength = CInt(msStream.Length)
                ReDim bytes(iLength - 1)
                msStream.Read(bytes, 0, iLength)

                ' EncryptString wrote the text as UTF-8.
                sResult = Encoding.UTF8.GetString(bytes, 0, iLength)

                Return sResult
            Finally
                csStream.Close()
            End Try
        Finally
            msStream.Close()
        End Try

    End Function

    Public Shared Function GetHash(ByVal sValue As String) As Byte()
        ' Return the MD5 hash of the passed string.  Hashes are one-way (i.e., can't do
        ' a getString(EncryptString(s)), unlike Triple DES, and are meant to be used to 
        ' authenticate stored values.
        ' Microsoft gives some indication on how they authenticate passwords via .NET:
        ' http://msdn.microsoft.com/library/default.asp?url=/library/en-us/dnbda/html/authaspdotnet.asp
        Try
            Dim md5Hasher As New System.Security.Cryptography.MD5CryptoServiceProvider()
            Dim hashedDataBytes() As Byte
            Dim encoder As New System.Text.UTF8Encoding()
            hashedDataBytes = md5Hasher.ComputeHash(encoder.GetBytes(sValue))

            Return hashedDataBytes

        Catch ex As Exception

            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twStringCrypt.GetHash"
            End If
            Throw ex

        End Try
    End Function

    Public Shared Function ConvertToHexString(ByVal oData As Byte()) As String
        ' Takes a byte array and returns a string representation in hex.
        Try
            Dim sHexString As String = "0x"
            Dim byteData As Byte
            For Each byteData In oData
                sHexString = sHexString & String.Format("{0:X2}", byteData)
            Next

            Return sHexString

        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twStringCrypt.ConvertToHexString"
            End If
            Throw ex
        End Try
    End Function

End Class
