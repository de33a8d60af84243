Imports Encrypted_Notes
Imports Xunit

''' <summary>
''' xUnit builds a new CryptTests for each test, so every test gets its own Crypt in Notes and none
''' sees another test's state.
''' </summary>
Public Class CryptTests
    Private ReadOnly Notes As New Crypt()

    <Fact>
    Public Sub TwoWayModesComeBackWithTheKey()
        ' Both two-way modes must meet the same rules, so one loop checks each of them.
        For Each Mode As Encryption_Type In {Encryption_Type.Two_Way_Encryption_None, Encryption_Type.Two_Way_Encryption_AES}
            Dim Sealed As String = Notes.Encrypt("my notes", "Xsecret12", Mode)
            Assert.StartsWith("ENC", Sealed)
            Assert.DoesNotContain("my notes", Sealed)
            ' Text that already starts with "ENC" must come back unchanged from Encrypt, so a
            ' sealed note is not sealed a second time.
            Assert.Equal(Sealed, Notes.Encrypt(Sealed, "Xsecret12", Mode))
            Assert.Equal("my notes", Notes.Decrypt(Sealed, "Xsecret12", Mode))
            ' ThrowsAny accepts any exception type, so the test only requires that a wrong key
            ' fails rather than returning altered text.
            Assert.ThrowsAny(Of Exception)(Sub() Notes.Decrypt(Sealed, "Xwrong123", Mode))
        Next
        ' DES takes 8 key bytes: a shorter key fails instead of giving "ENC" alone
        Assert.ThrowsAny(Of Exception)(Sub() Notes.Encrypt("my notes", "Xshort", Encryption_Type.Two_Way_Encryption_None))
    End Sub

    <Fact>
    Public Sub HashIsRepeatableAndTakesTheKeyAndPo()
        Dim Hash As String = Notes.Encrypt("my notes", "secret", Encryption_Type.One_Way_Encryption_Hash)
        Assert.Equal(Hash, Notes.Encrypt("my notes", "secret", Encryption_Type.One_Way_Encryption_Hash))
        Assert.NotEqual(Hash, Notes.Encrypt("my notes", "other", Encryption_Type.One_Way_Encryption_Hash))
        ' Passing 7 as the optional fifth argument must give a hash different from the one made
        ' without it.
        Assert.NotEqual(Hash, Notes.Encrypt("my notes", "secret", Encryption_Type.One_Way_Encryption_Hash, 7))
    End Sub

    <Fact>
    Public Sub CheckPWMatchesOnlyTheMasterPassword()
        Assert.True(Notes.CheckPW("master", "master"))
        Assert.False(Notes.CheckPW("guess", "master"))
    End Sub
End Class
