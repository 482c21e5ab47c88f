''' <summary>
''' Tests clsCrypto64 with the key "testkey1". Encrypting must change the text, and decrypting with
''' the same key must bring it back. Decrypt, given text that is not Base64, must return the message
''' of the FormatException that Convert.FromBase64String throws for that text, without throwing
''' itself.
''' </summary>
Public Class CryptoTests

    <Fact>
    Public Sub EncryptedTextDecryptsWithTheSameKey()
        Dim clsCrypto As New clsCrypto64
        Dim strCipher As String = clsCrypto.Encrypt("Summer album 2004", "testkey1")
        Assert.NotEqual("Summer album 2004", strCipher)
        Assert.Equal("Summer album 2004", clsCrypto.Decrypt(strCipher, "testkey1"))
    End Sub

    <Fact>
    Public Sub DecryptOfNoCipherReturnsTheErrorMessage()
        Dim strMessage As String = Assert.Throws(Of FormatException)(Function() Convert.FromBase64String("not a cipher!")).Message
        Assert.Equal(strMessage, New clsCrypto64().Decrypt("not a cipher!", "testkey1"))
    End Sub

End Class
