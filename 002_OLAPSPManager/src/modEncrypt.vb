Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts the licence XML that modLicense keeps in the registry value "linfo", and decrypts it
''' back to the same text.
''' </summary>
Module modEncrypt

    ''' <summary>
    ''' Both fncEncrypt and fncDecrypt build their cipher here, so both derive the same key from
    ''' STRPRODUCTNAME; its 16-byte MD5 hash serves as the TripleDES key. ECB needs no IV, so equal
    ''' text always gives equal output.
    ''' </summary>
    Private Function GetCipher() As TripleDES
        Dim objCipher As TripleDES = TripleDES.Create()
        objCipher.Key = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(STRPRODUCTNAME))
        objCipher.Mode = CipherMode.ECB
        objCipher.Padding = PaddingMode.PKCS7
        Return objCipher
    End Function

    Public Function fncEncrypt(ByVal strText As String) As String
        Dim bytText As Byte() = Encoding.UTF8.GetBytes(strText)
        Using objCipher As TripleDES = GetCipher()
            ' Base64 turns the encrypted bytes into text a string value can hold.
            Return Convert.ToBase64String(objCipher.CreateEncryptor().TransformFinalBlock(bytText, 0, bytText.Length))
        End Using
    End Function

    Public Function fncDecrypt(ByVal strEncrypted As String) As String
        ' Text that is not Base64, or was made with another key, can throw here or at the padding
        ' check; nothing in this function catches it.
        Dim bytEncrypted As Byte() = Convert.FromBase64String(strEncrypted)
        Using objCipher As TripleDES = GetCipher()
            Return Encoding.UTF8.GetString(objCipher.CreateDecryptor().TransformFinalBlock(bytEncrypted, 0, bytEncrypted.Length))
        End Using
    End Function

End Module
