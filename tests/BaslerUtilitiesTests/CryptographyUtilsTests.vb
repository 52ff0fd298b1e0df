''' <summary>
''' Symmetric encryption of stored text.
''' </summary>
Public Class CryptographyUtilsTests

    <Fact>
    Public Sub KeyBetweenLegalSizesIsUsable()
        ' The key has 20 characters, between Rijndael's 16- and 24-byte key sizes, and the round
        ' trip is still expected to succeed.
        Using crypto As New CryptographyUtils(CryptographyUtils.EncryptionType.Rijndael, "twenty-char-key-0123", "sixteen-byte-iv!")
            Assert.Equal("settings", crypto.Decrypt(crypto.Encrypt("settings")))
        End Using
    End Sub

End Class
