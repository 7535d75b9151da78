Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Global.Eltelix.Encryption

  ''' <summary>
  ''' Symmetric encoding of the stored LO options, transaction data and the database key (RADIX).
  ''' AES-256-CBC with the key taken from the SHA-256 of the key text; the random IV is written in
  ''' front of the cipher text and the whole is Base64. Without a key the provider uses its own
  ''' fixed key text, which is what the stored database key is encoded with.
  ''' </summary>
  Public Class SymmetricEncryptionProvider

    Private Const DefaultKeyText As String = "Eltelix.Encryption.SymmetricEncryptionProvider"
    Private ReadOnly _key As Byte()

    Public Sub New()
      Me.New(DefaultKeyText)
    End Sub

    Public Sub New(ByVal key As String)
      Using sha As SHA256 = SHA256.Create()
        _key = sha.ComputeHash(Encoding.UTF8.GetBytes(If(key, String.Empty)))
      End Using
    End Sub

    Public Function EncryptToString(ByVal value As String) As String
      Using aes As Aes = Aes.Create()
        aes.Key = _key
        aes.GenerateIV()
        Using output As New MemoryStream()
          output.Write(aes.IV, 0, aes.IV.Length)
          Using crypto As New CryptoStream(output, aes.CreateEncryptor(), CryptoStreamMode.Write)
            Dim data As Byte() = Encoding.UTF8.GetBytes(value)
            crypto.Write(data, 0, data.Length)
          End Using
          Return Convert.ToBase64String(output.ToArray())
        End Using
      End Using
    End Function

    Public Function Decrypt(ByVal value As String) As String
      Dim data As Byte() = Convert.FromBase64String(value)
      Using aes As Aes = Aes.Create()
        aes.Key = _key
        Dim iv(15) As Byte
        Array.Copy(data, iv, 16)
        aes.IV = iv
        Using input As New MemoryStream(data, 16, data.Length - 16)
          Using crypto As New CryptoStream(input, aes.CreateDecryptor(), CryptoStreamMode.Read)
            Using reader As New StreamReader(crypto, Encoding.UTF8)
              Return reader.ReadToEnd()
            End Using
          End Using
        End Using
      End Using
    End Function

  End Class

End Namespace
