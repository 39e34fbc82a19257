''' <summary>
''' These tests cover the shared Encryption helper and UserPreferences. Text survives EncryptData
''' and then DecryptData, and its encrypted form differs from the original. Base64 of plain Unicode
''' text that is no cipher decrypts to an empty string instead of throwing. A preference saved first
''' in memory and then with its last argument True survives SavePreferences and a fresh
''' FetchPreferences, in a temporary file deleted in Finally.
''' </summary>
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

    <Fact>
    Public Sub APreferenceFirstKeptInMemoryAndThenSavedToPersistIsWrittenToTheFile()
        Dim prefs = Path.Combine(Path.GetTempPath(), "prefs-" & Guid.NewGuid().ToString("N") & ".dat")
        Try
            Norrivo.Common.UserPreferences.FetchPreferences(prefs)
            Norrivo.Common.UserPreferences.SavePreference("Window", "left", False)
            Norrivo.Common.UserPreferences.SavePreference("Window", "left", True)
            Norrivo.Common.UserPreferences.SavePreference("Size", 1, False)
            Norrivo.Common.UserPreferences.SavePreference("Size", 2, True)
            Norrivo.Common.UserPreferences.SavePreferences(prefs)
            Norrivo.Common.UserPreferences.FetchPreferences(prefs)
            Assert.Equal("left", Norrivo.Common.UserPreferences.GetPreference("Window", ""))
            Assert.Equal(2, Norrivo.Common.UserPreferences.GetPreference("Size", 0))
        Finally
            File.Delete(prefs)
        End Try
    End Sub

End Class
