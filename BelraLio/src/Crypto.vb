Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Symmetric encryption for the password file. The AES key and IV are derived from the key text,
''' so the same key and bytes always encrypt to the same result, and Decrypt undoes Encrypt.
''' </summary>
Friend Module Crypto

    Public Function Encrypt(ByVal key As String, ByVal data As Byte()) As Byte()
        Using cipher As Aes = CreateCipher(key), transform As ICryptoTransform = cipher.CreateEncryptor()
            Return transform.TransformFinalBlock(data, 0, data.Length)
        End Using
    End Function

    Public Function Decrypt(ByVal key As String, ByVal data As Byte()) As Byte()
        Using cipher As Aes = CreateCipher(key), transform As ICryptoTransform = cipher.CreateDecryptor()
            Return transform.TransformFinalBlock(data, 0, data.Length)
        End Using
    End Function

    Private Function CreateCipher(ByVal key As String) As Aes
        Dim derived As New Rfc2898DeriveBytes(key, Encoding.ASCII.GetBytes("BelraLio"), 1000)
        Dim cipher As Aes = Aes.Create()
        cipher.Key = derived.GetBytes(32)
        cipher.IV = derived.GetBytes(16)
        Return cipher
    End Function

    Public Function ConvertToHexString(ByVal data As Byte()) As String
        Return BitConverter.ToString(data).Replace("-", "")
    End Function

    Public Function ConvertFromHexString(ByVal hex As String) As Byte()
        Dim data(hex.Length \ 2 - 1) As Byte
        For i As Integer = 0 To data.Length - 1
            data(i) = Convert.ToByte(hex.Substring(i * 2, 2), 16)
        Next
        Return data
    End Function

    ''' <summary>
    ''' Turns a fixed text into the key text that CheckPass hashes: the characters in reverse order.
    ''' </summary>
    Public Function ScrambleKey(ByVal key As String) As String
        Return StrReverse(key)
    End Function

End Module
