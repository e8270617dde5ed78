Imports System.Security.Cryptography

Partial Public NotInheritable Class TripleDesCipher
    Private tripleDES As New TripleDESCryptoServiceProvider

    Public Sub New(ByVal key As String)

        ' Initialize the crypto tool provider.
        tripleDES.Key = TruncateHash(key, tripleDES.KeySize \ 8)
        tripleDES.IV = TruncateHash(String.Empty, tripleDES.BlockSize \ 8)

    End Sub

    ''' <summary>
    ''' The SHA1 hash of the key's UTF-16 bytes, cut or padded with zeros to length bytes.
    ''' </summary>
    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim sha1 As New SHA1CryptoServiceProvider
        Dim hash() As Byte = sha1.ComputeHash(System.Text.Encoding.Unicode.GetBytes(key))
        ReDim Preserve hash(length - 1)
        Return hash
    End Function
End Class
