' Checks that FuncDecode's string and byte ciphers round-trip only under the key they were
' enciphered with. Even a one-character string such as "0" survives the trip.
Imports weltarel.Michigan.Common.Utility

''' <summary>166: the string cipher that the card-plugin configuration files use.</summary>
Public Class FuncDecodeTests
    <Fact>
    Public Sub StringCipherRoundTripsOnlyWithItsKey()
        Dim codec As New FuncDecode()
        Dim cipher = codec.StringCipher("reader=KeyboardEmulation", "secret")
        Assert.NotEqual("reader=KeyboardEmulation", cipher)
        Assert.Equal("reader=KeyboardEmulation", codec.StringDeciphe(cipher, "secret"))
        ' The same ciphertext deciphered with a different key must not give back the plaintext, so
        ' a key-independent transform would fail here.
        Assert.NotEqual("reader=KeyboardEmulation", codec.StringDeciphe(cipher, "other"))
    End Sub

    <Fact>
    Public Sub ZeroRoundTripsAndAFileUnderAnotherKeyGivesNothing()
        Dim codec As New FuncDecode()
        Assert.Equal("0", codec.StringDeciphe(codec.StringCipher("0", "secret"), "secret"))
        Dim cipher = codec.FileCipher(System.Text.Encoding.UTF8.GetBytes("user,1234"), "secret")
        Assert.Equal("user,1234", System.Text.Encoding.UTF8.GetString(codec.FileDeciphe(cipher, "secret")))
        ' Unlike the string form, the byte form returns Nothing for a wrong key instead of
        ' returning garbled data.
        Assert.Null(codec.FileDeciphe(cipher, "other"))
    End Sub
End Class
