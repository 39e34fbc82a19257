Public Class EncryptionTests

    <Fact>
    Public Sub ProjectFileEncryptionRoundTripsWithTheEmptyPassword()
        Dim encryption As New Norrivo.Common.Encryption()
        Dim text = "<SynchronisationProject><Name>Ä project</Name></SynchronisationProject>"
        Dim secret = encryption.EncryptData(text, "")
        Assert.NotEqual(text, secret)
        Assert.Equal(text, encryption.DecryptData(secret, ""))
    End Sub

    <Fact>
    Public Sub DecryptingTextThatIsNoCipherAnswersEmpty()
        Dim encryption As New Norrivo.Common.Encryption()
        Dim noCipher = Convert.ToBase64String(System.Text.Encoding.Unicode.GetBytes("plain text, no cipher!!!"))
        Assert.Equal("", encryption.DecryptData(noCipher, ""))
    End Sub

End Class
