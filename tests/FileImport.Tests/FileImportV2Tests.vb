Imports V2 = DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

''' <summary>
''' User imports through 142's controller (the v2 library 004's wizards run), each file written
''' out, as the readers read it again by its name.
''' </summary>
Public Class FileImportV2Tests

    Private Shared Function Import(ByVal name As String, ByVal text As String) As V2.Data.CResult
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name)
        IO.File.WriteAllText(path, text)
        Dim request As New V2.Data.CRequest
        request.ImportItem = V2.Constant.Fixed.EImportItem.USER
        request.ImportData.FileName = path
        request.ImportData.FileData = text
        request.ImportData.FileLineData = text.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
        request.ImportLimitSetting.Limit = V2.Constant.Fixed.ELimit.LIMIT_NO
        Using driver As New WizardDriver(False)
            Return New V2.CFileImportController().Execute(request)
        End Using
    End Function

    <Fact>
    Public Sub Ldif_FoldedValueIsJoined_AndARejectedRecordLeavesNothingToTheNext()
        ' A value folded onto a continuation line with one leading space; a record without a name
        ' (refused) before one without an address.
        Dim result As V2.Data.CResult = Import("fileimport-v2-users.ldif",
            "dn: cn=alice,dc=example,dc=com" & vbCrLf & "cn: alice" & vbCrLf & "mail: alice@exam" & vbCrLf & " ple.com" & vbCrLf & vbCrLf &
            "dn: uid=noname,dc=example,dc=com" & vbCrLf & "mail: noname@example.com" & vbCrLf & vbCrLf &
            "dn: cn=bob,dc=example,dc=com" & vbCrLf & "cn: bob" & vbCrLf)
        Assert.Equal(V2.Constant.Fixed.EStatus.OK, result.Status)
        Dim users As CUserInfoCollection = result.DataObject.DeviceData.Authentication.UserCollection
        Assert.Equal(2, users.Count)
        Assert.Equal("alice@example.com", users(0).AuthUserSetting.Address)
        Assert.Equal("bob", users(1).AuthUserSetting.UserName)
        Assert.Equal("", users(1).AuthUserSetting.Address & "")
    End Sub

    <Fact>
    Public Sub Csv_LastFieldQuotedWithNoLineBreakAfterIt_KeepsNoQuote()
        ' Name and password; the file ends right after the closing quote.
        Dim result As V2.Data.CResult = Import("fileimport-v2-users.csv", "alice,pw1" & vbCrLf & "bob,""pw2""")
        Assert.Equal(V2.Constant.Fixed.EStatus.OK, result.Status)
        Dim users As CUserInfoCollection = result.DataObject.DeviceData.Authentication.UserCollection
        Assert.Equal(2, users.Count)
        Assert.Equal("pw2", users(1).AuthUserSetting.Password)
    End Sub

End Class
