' Round-trips data through two encryption helpers. An object saved as XML with AES must not show
' its field values in the file, must load back field for field with the same key, and loads as
' Nothing with another key rather than throwing. A config byte array encrypted with an admin
' password must hide its plain text, decrypt to the same bytes with that password, and report
' False with any other.
Imports DRADEVIO.bt.psa.v2.Library.FileUtility
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController

''' <summary>125 CCryptoControl (through CXmlUtility) and 162 CCryptoController: encrypted files and config data.</summary>
Public Class CryptoTests
    Public Class Setting
        Public Name As String
        Public Port As Integer
    End Class

    <Fact>
    Public Sub XmlFileWithAesReadsBackOnlyWithItsKey()
        Dim file As String = Path.Combine(Path.GetTempPath(), "Libraries.Tests.CryptoTests.xml")
        Assert.True(CXmlUtility.SaveWithAES(file, New Setting With {.Name = "MFP-1", .Port = 50001}, "key-0123456789"))
        Assert.DoesNotContain("MFP-1", System.IO.File.ReadAllText(file))

        Dim loaded = CType(CXmlUtility.LoadFromFileWithAES(file, GetType(Setting), "key-0123456789"), Setting)
        Assert.Equal("MFP-1", loaded.Name)
        Assert.Equal(50001, loaded.Port)
        ' A wrong key shows up as a Nothing result, not as an exception.
        Assert.Null(CXmlUtility.LoadFromFileWithAES(file, GetType(Setting), "another-key-987"))
    End Sub

    <Fact>
    Public Sub MfpConfigDecryptsOnlyWithTheAdminPassword()
        Dim config As Byte() = Encoding.ASCII.GetBytes("CardType=FeliCa;Timeout=30")
        Dim controller As New CCryptoController()
        Dim encrypted As Byte() = Nothing
        Assert.True(controller.CreateMfpEnpryptoConfig(config, "12345678", encrypted))
        ' An IndexOf of -1 means the plain-text marker does not appear in the ASCII view of the
        ' encrypted bytes.
        Assert.Equal(-1, Encoding.ASCII.GetString(encrypted).IndexOf("FeliCa"))

        Dim decrypted As Byte() = Nothing
        Assert.True(controller.DecryptoAndCheckMfpConfigFile(encrypted, "12345678", decrypted))
        Assert.Equal(config, decrypted)
        Assert.False(controller.DecryptoAndCheckMfpConfigFile(encrypted, "87654321", decrypted))
    End Sub
End Class
