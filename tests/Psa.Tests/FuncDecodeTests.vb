Imports weltarel.Michigan.Common.Utility

''' <summary>166: the string cipher that the card-plugin configuration files use.</summary>
Public Class FuncDecodeTests
    <Fact>
    Public Sub StringCipherRoundTripsOnlyWithItsKey()
        Dim codec As New FuncDecode()
        Dim cipher = codec.StringCipher("reader=KeyboardEmulation", "secret")
        Assert.NotEqual("reader=KeyboardEmulation", cipher)
        Assert.Equal("reader=KeyboardEmulation", codec.StringDeciphe(cipher, "secret"))
        Assert.NotEqual("reader=KeyboardEmulation", codec.StringDeciphe(cipher, "other"))
    End Sub
End Class
