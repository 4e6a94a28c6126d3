''' <summary>
''' Encryption of user passwords (ADM_User.Pwd2): AES over UTF-8 text, Base64 out. It is
''' deterministic (key and IV come from the key text), because the login compares Encrypt(typed
''' password) with the stored value. Decrypt reverses Encrypt done with the same key.
''' </summary>
Public Class MyCrypt
    Private Const DefaultKey As String = "PayrollNet ADM_User Pwd2"

    Public Function Encrypt(ByVal text As String, Optional ByVal key As String = DefaultKey) As String
        Using aes As System.Security.Cryptography.Aes = NewAes(key)
            Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(text)
            Return Convert.ToBase64String(aes.CreateEncryptor.TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    Public Function Decrypt(ByVal text As String, Optional ByVal key As String = DefaultKey) As String
        Using aes As System.Security.Cryptography.Aes = NewAes(key)
            Dim data() As Byte = Convert.FromBase64String(text)
            Return System.Text.Encoding.UTF8.GetString(aes.CreateDecryptor.TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    Private Function NewAes(ByVal key As String) As System.Security.Cryptography.Aes
        Dim aes As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create
        Using sha As System.Security.Cryptography.SHA256 = System.Security.Cryptography.SHA256.Create
            Dim hash() As Byte = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(key))
            aes.Key = hash
            Dim iv(15) As Byte
            Array.Copy(sha.ComputeHash(hash), iv, 16)
            aes.IV = iv
        End Using
        Return aes
    End Function
End Class
