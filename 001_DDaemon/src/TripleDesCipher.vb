Imports System.Security.Cryptography

Partial Public NotInheritable Class TripleDesCipher
    Private tripleDES As New TripleDESCryptoServiceProvider

    Public Sub New(ByVal key As String)

        ' Initialize the crypto tool provider.
        tripleDES.Key = TruncateHash(key, tripleDES.KeySize \ 8)
        tripleDES.IV = TruncateHash(String.Empty, tripleDES.BlockSize \ 8)

    End Sub
End Class
