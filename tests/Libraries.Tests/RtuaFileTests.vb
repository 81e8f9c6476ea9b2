' Writes users to an encrypted .bin file with WriteFileController and reads them back with
' ReadFileController, both driven by DialogDriver, which types the file path and the key into
' their dialogs. Each user is a Hashtable of name, card type and card ID. The reader matches these
' against a device array of names and fills in the card data. A wrong key must stop before the
' wizard with the password error message and leave no result, and an upper-case .BIN extension
' must still be decrypted on read.
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Controller
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Utility

''' <summary>154: an encrypted RTUA user file written by WriteFileController and read by ReadFileController.</summary>
Public Class RtuaFileTests
    Private Shared Function User(ByVal name As String, ByVal cardId As String) As Hashtable
        Dim ht As New Hashtable
        ht("UserName") = name
        ht("CardType") = "Felica"
        ht("CardId") = cardId
        Return ht
    End Function

    <Fact>
    Public Sub BinFileReadsBackItsUsersOnlyWithItsKey()
        Dim file As String = Path.Combine(Path.GetTempPath(), "Libraries.Tests.rtua.bin")
        ' File.Delete does not throw for a missing file, so a first run needs no existence check.
        System.IO.File.Delete(file)
        Dim users As New List(Of Hashtable) From {User("alice", "0123456789ABCDEF"), User("bob", "FEDCBA9876543210")}
        Using driver As New DialogDriver(file, "rtua-key")
            Call New WriteFileController(users).Execute()
            ' The dialogs at positions 1 and 2 must be the key prompt and then the closing message
            ' box; the one at position 0 is not checked.
            Assert.Equal({"FSetCryptoKey", "MessageBoxForm"}, driver.Dialogs.GetRange(1, 2))
        End Using
        Assert.DoesNotContain("alice", System.IO.File.ReadAllText(file))

        ' The device holds both users without a card.
        Dim device As String(,) = {{"alice", ""}, {"bob", ""}}
        Dim reader As New ReadFileController(device, 8, "Felica")
        Using New DialogDriver(file, "rtua-key")
            reader.Execute()
        End Using
        Dim result As String(,) = reader.GetResultArray
        ' The result is indexed (field, user): dimension 1 counts the users, and rows 0, 1 and 2
        ' hold the name, the card ID and the card type.
        Assert.Equal(2, result.GetLength(1))
        ' The card type comes back in the reader's own spelling, not the one passed to the
        ' constructor.
        Assert.Equal({"alice", "0123456789ABCDEF", "FeliCa"}, {result(0, 0), result(1, 0), result(2, 0)})
        Assert.Equal({"bob", "FEDCBA9876543210", "FeliCa"}, {result(0, 1), result(1, 1), result(2, 1)})

        Dim refused As New ReadFileController(device, 8, "Felica")
        Using driver As New DialogDriver(file, "wrong-key")
            refused.Execute()
            Assert.DoesNotContain("FWizardMain", driver.Dialogs)
            ' Single also proves that exactly one message box was shown.
            Assert.Equal(ResourceUtility.GetResourceMessage("Message.PasswordError"), driver.Messages.Single())
        End Using
        Assert.Null(refused.GetResultArray)
    End Sub

    <Fact>
    Public Sub UpperCaseBinFileIsDecryptedOnRead()
        Dim file As String = Path.Combine(Path.GetTempPath(), "Libraries.Tests.upper.BIN")
        System.IO.File.Delete(file)
        Using New DialogDriver(file, "rtua-key")
            Call New WriteFileController(New List(Of Hashtable) From {User("alice", "0123456789ABCDEF")}).Execute()
        End Using
        Assert.DoesNotContain("alice", System.IO.File.ReadAllText(file))

        Dim reader As New ReadFileController({{"alice", ""}}, 8, "Felica")
        Using driver As New DialogDriver(file, "rtua-key")
            reader.Execute()
            Assert.Contains("FInputCryptoKey", driver.Dialogs)
        End Using
        ' Index (1, 0) is the card ID of the only user, following the layout above.
        Assert.Equal("0123456789ABCDEF", reader.GetResultArray(1, 0))
    End Sub
End Class
