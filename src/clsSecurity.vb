Imports System
Imports System.Text
Imports System.Security.Cryptography

Public Class clsSecurity

    ''' <summary>
    ''' Fixed 8-byte IV, matching the TripleDES block size; Encrypt and Decrypt must use the same
    ''' one.
    ''' </summary>
    Private lbtVector As Byte() = New Byte() {240, 3, 45, 29, 0, 76, 173, 59}
    Private lscryptoKey As String = ""

    ''' <summary>
    ''' Both methods derive their key from this string, so Decrypt only reverses output produced
    ''' with the same key string.
    ''' </summary>
    Public Sub New(ByVal cryptoKey As String)
        lscryptoKey = cryptoKey
    End Sub

#Region "Decrypt Method"

    ''' <summary>
    ''' Reverses Encrypt by decoding Base64, decrypting with TripleDES in default CBC mode with
    ''' PKCS7 padding, and decoding the bytes as UTF-8.
    ''' </summary>
    Public Function Decrypt(ByVal inString As String) As String
        Dim inputByteArray(-1) As Byte
        Dim retString As String
        Dim tdes As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider
        Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider
        Try
            inputByteArray = System.Convert.FromBase64String(inString)
            ' MD5 gives a 16-byte hash, used as a two-part TripleDES key; non-ASCII key characters
            ' become '?' before hashing.
            tdes.Key = md5.ComputeHash(System.Text.Encoding.ASCII.GetBytes(lscryptoKey))
            tdes.IV = lbtVector
            retString = System.Text.Encoding.UTF8.GetString(tdes.CreateDecryptor().TransformFinalBlock(inputByteArray, 0, inputByteArray.Length))
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on success and on failure alike.
            tdes.Clear()
            md5.Clear()
            tdes = Nothing
            md5 = Nothing
        End Try
        Return retString
    End Function

#End Region

#Region "Encrypt Method"

    ''' <summary>
    ''' Padding rounds up to 8 bytes, so 5 input bytes give 8 cipher bytes (12 Base64 characters)
    ''' and 8 input bytes give 16 (24 characters).
    ''' </summary>
    Public Function Encrypt(ByVal inString As String) As String
        Dim tdes As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider
        Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider
        Dim inputByteArray(-1) As Byte
        Try
            inputByteArray = System.Text.Encoding.UTF8.GetBytes(inString)
            tdes.Key = md5.ComputeHash(System.Text.Encoding.ASCII.GetBytes(lscryptoKey))
            tdes.IV = lbtVector
            Return System.Convert.ToBase64String(tdes.CreateEncryptor().TransformFinalBlock(inputByteArray, 0, inputByteArray.Length))
        Catch ce As CryptographicException
            Throw ce
        Catch fe As FormatException
            Throw fe
        Catch ex As Exception
            Throw ex
        Finally
            tdes.Clear()
            md5.Clear()
            tdes = Nothing
            md5 = Nothing
        End Try
    End Function

#End Region

End Class
