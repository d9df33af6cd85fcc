Imports System.Security.Cryptography
Imports System.Text

Namespace LDT
    ''' <summary>
    ''' Encrypts and decrypts the text kept in the licence files and registry values with TripleDES,
    ''' keyed from a key string. The cipher text is Base64; a wrong key raises CryptographicException.
    ''' </summary>
    Public NotInheritable Class Simple3Des
        Private ReadOnly TripleDes As New TripleDESCryptoServiceProvider

        Sub New(ByVal key As String)
            TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
            TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
        End Sub

        Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
            Using sha As New SHA256Managed
                Dim hash() As Byte = sha.ComputeHash(Encoding.Unicode.GetBytes(key))
                ReDim Preserve hash(length - 1)
                Return hash
            End Using
        End Function

        Public Function EncryptData(ByVal plaintext As String) As String
            Dim plaintextBytes() As Byte = Encoding.Unicode.GetBytes(plaintext)
            Return Convert.ToBase64String(TripleDes.CreateEncryptor().TransformFinalBlock(plaintextBytes, 0, plaintextBytes.Length))
        End Function

        Public Function DecryptData(ByVal encryptedtext As String) As String
            Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)
            Return Encoding.Unicode.GetString(TripleDes.CreateDecryptor().TransformFinalBlock(encryptedBytes, 0, encryptedBytes.Length))
        End Function
    End Class
End Namespace
