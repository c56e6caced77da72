Imports System.Text
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Every helper encodes text as UTF-16 little-endian (Encoding.Unicode), two bytes per character,
''' and returns Base64. A stored digest matches one computed elsewhere only if that side hashes the
''' same UTF-16 bytes rather than UTF-8. The same input always yields the same string, so results
''' can be compared directly.
''' </summary>
Public Module Security

    ''''''''''''''''''''''''''''''''''
    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter
    ''' by using the MD5 algorithm.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringMD5(ByVal PlainTextString As String) As String
        ' A Nothing argument makes GetBytes throw ArgumentNullException. An empty string hashes
        ' zero bytes and still returns a full-length digest.
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        Dim Md5Provider As New MD5CryptoServiceProvider
        Dim MD5HashResult() As Byte = Md5Provider.ComputeHash(CipherTextBuffer)
        ' MD5 yields 16 bytes, so the result is always 24 Base64 characters ending in "==".
        Return Convert.ToBase64String(MD5HashResult)
    End Function

    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter,
    ''' using HMAC_MD5 on the crypto text, keyed with the Salt.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<param name="Salt">The arbitrary "salt" to use in the encryption.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringHMACMD5(ByVal PlainTextString As String, ByVal Salt As String) As String
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        ' The salt becomes the HMAC key as UTF-16 bytes, so "ab" is a 4-byte key. A Nothing salt
        ' throws. MD5 uses 64-byte blocks, so a salt longer than 32 characters is hashed down
        ' before it is used as the key.
        Dim HMACMD5 As New HMACMD5(Encoding.Unicode.GetBytes(Salt))
        Dim HMACMD5HashResult() As Byte = HMACMD5.ComputeHash(CipherTextBuffer)
        ' HMAC output has the length of the underlying hash: 16 bytes, or 24 Base64 characters.
        Return Convert.ToBase64String(HMACMD5HashResult)
    End Function

    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter,
    ''' using HMACSHA1 on the crypto text, keyed with the Salt.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<param name="Salt">The arbitrary "salt" to use in the encryption.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringHMACSHA1(ByVal PlainTextString As String, ByVal Salt As String) As String
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        ' SHA-1 also uses 64-byte blocks, so salts over 32 characters are hashed first. The result
        ' is 20 bytes, or 28 Base64 characters.
        Dim HMACSHA1 As New HMACSHA1(Encoding.Unicode.GetBytes(Salt))
        Dim HMACSHA1HashResult() As Byte = HMACSHA1.ComputeHash(CipherTextBuffer)
        Return Convert.ToBase64String(HMACSHA1HashResult)
    End Function

    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter,
    ''' using HMACSHA256 on the crypto text, keyed with the Salt.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<param name="Salt">The arbitrary "salt" to use in the encryption.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringHMACSHA256(ByVal PlainTextString As String, ByVal Salt As String) As String
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        ' This uses 64-byte blocks, so a salt over 32 characters is hashed first. The result is 32
        ' bytes, or 44 Base64 characters with one "=".
        Dim HMACSHA256 As New HMACSHA256(Encoding.Unicode.GetBytes(Salt))
        Dim HMACSHA256HashResult() As Byte = HMACSHA256.ComputeHash(CipherTextBuffer)
        Return Convert.ToBase64String(HMACSHA256HashResult)
    End Function

    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter,
    ''' using HMACSHA384 on the crypto text, keyed with the Salt.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<param name="Salt">The arbitrary "salt" to use in the encryption.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringHMACSHA384(ByVal PlainTextString As String, ByVal Salt As String) As String
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        ' SHA-384 works on 128-byte blocks, so a salt of up to 64 characters is used as the key
        ' unchanged. The result is 48 bytes, or 64 Base64 characters with no padding.
        Dim HMACSHA384 As New HMACSHA384(Encoding.Unicode.GetBytes(Salt))
        Dim HMACSHA384HashResult() As Byte = HMACSHA384.ComputeHash(CipherTextBuffer)
        Return Convert.ToBase64String(HMACSHA384HashResult)
    End Function

    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter,
    ''' using HMACSHA512 on the crypto text, keyed with the Salt.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<param name="Salt">The arbitrary "salt" to use in the encryption.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringHMACSHA512(ByVal PlainTextString As String, ByVal Salt As String) As String
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        ' This uses 128-byte blocks, like SHA-384. The result is 64 bytes, or 88 Base64
        ' characters.
        Dim HMACSHA512 As New HMACSHA512(Encoding.Unicode.GetBytes(Salt))
        Dim HMACSHA512HashResult() As Byte = HMACSHA512.ComputeHash(CipherTextBuffer)
        Return Convert.ToBase64String(HMACSHA512HashResult)
    End Function

    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter,
    ''' using HMACRIPEMD160 on the crypto text, keyed with the Salt.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<param name="Salt">The arbitrary "salt" to use in the encryption.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringHMACRIPEMD160(ByVal PlainTextString As String, ByVal Salt As String) As String
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        Dim HMACRIPEMD160 As New HMACRIPEMD160(Encoding.Unicode.GetBytes(Salt))
        Dim HMACRIPEMDHashResult() As Byte = HMACRIPEMD160.ComputeHash(CipherTextBuffer)
        Return Convert.ToBase64String(HMACRIPEMDHashResult)
    End Function

    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter,
    ''' using SHA1.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringSHA1(ByVal PlainTextString As String) As String
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        ' The local has the same name as the type, so the type is written in full. Create is
        ' Shared, so calling it through the not-yet-assigned local is resolved on the type and
        ' does not fail.
        Dim SHA1 As System.Security.Cryptography.SHA1 = SHA1.Create()
        Dim SHA1HashResult() As Byte = SHA1.ComputeHash(CipherTextBuffer)
        Return Convert.ToBase64String(SHA1HashResult)
    End Function

    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter,
    ''' using SHA256.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringSHA256(ByVal PlainTextString As String) As String
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        Dim SHA256 As System.Security.Cryptography.SHA256 = SHA256.Create()
        ' The SHA-256 result is 32 bytes, or 44 Base64 characters.
        Dim SHA256HashResult() As Byte = SHA256.ComputeHash(CipherTextBuffer)
        Return Convert.ToBase64String(SHA256HashResult)
    End Function

    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter,
    ''' using SHA384.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringSHA384(ByVal PlainTextString As String) As String
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        Dim SHA384 As System.Security.Cryptography.SHA384 = SHA384.Create()
        ' The SHA-384 result is 48 bytes, or 64 Base64 characters.
        Dim SHA384HashResult() As Byte = SHA384.ComputeHash(CipherTextBuffer)
        Return Convert.ToBase64String(SHA384HashResult)
    End Function

    '''<summary>
    ''' Performs a one-way encryption of the PlainTextString parameter,
    ''' using SHA512.
    '''</summary>
    '''<param name="PlainTextString">The string to encrypt.</param>
    '''<returns>The encrypted string.</returns>
    '''<remarks></remarks>
    Public Function EncryptStringSHA512(ByVal PlainTextString As String) As String
        Dim CipherTextBuffer() As Byte = Encoding.Unicode.GetBytes(PlainTextString)
        Dim SHA512 As System.Security.Cryptography.SHA512 = SHA512.Create()
        ' The SHA-512 result is 64 bytes, or 88 Base64 characters.
        Dim SHA512HashResult() As Byte = SHA512.ComputeHash(CipherTextBuffer)
        Return Convert.ToBase64String(SHA512HashResult)
    End Function

End Module
