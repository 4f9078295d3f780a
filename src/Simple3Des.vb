Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' TripleDES による文字列の暗号化・復号（結果は Base64）。鍵と IV は key のハッシュから作る
''' </summary>
Public Class Simple3Des
    Private TripleDes As New TripleDESCryptoServiceProvider

    Public Sub New(ByVal key As String)
        ' The key string's UTF-16 bytes are hashed with SHA-1, which gives 20 bytes. The default
        ' 24-byte key takes these plus four zero bytes added by ReDim Preserve, and the 8-byte IV
        ' takes the first 8, so key and IV overlap.
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash(key, TripleDes.BlockSize \ 8)
    End Sub

    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim hash() As Byte = New SHA1CryptoServiceProvider().ComputeHash(Encoding.Unicode.GetBytes(key))
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    Public Function EncryptData(ByVal plaintext As String) As String
        Dim bytes() As Byte = Encoding.Unicode.GetBytes(plaintext)
        Return Convert.ToBase64String(TripleDes.CreateEncryptor().TransformFinalBlock(bytes, 0, bytes.Length))
    End Function

    Public Function DecryptData(ByVal encryptedtext As String) As String
        Dim bytes() As Byte = Convert.FromBase64String(encryptedtext)
        ' Decryption needs the same key string. A different key or altered text usually fails the
        ' padding check and throws, and text that is not Base64 throws FormatException.
        Return Encoding.Unicode.GetString(TripleDes.CreateDecryptor().TransformFinalBlock(bytes, 0, bytes.Length))
    End Function
End Class
