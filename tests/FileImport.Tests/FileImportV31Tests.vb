Imports V31 = DRADEVIO.bt.psa.v3.Library.FileImportLibV31

''' <summary>
''' 056 (V31) through its controller, with a v2 request of 142 carried over by SetV3DataObject.
''' </summary>
Public Class FileImportV31Tests

    <Fact>
    Public Sub CsvWithHeader_ImportsUsersIntoTheV31DataObject()
        Dim request As New V31.Data.CRequest
        request.SetV3DataObject(FileImportV30Tests.CsvUsersRequest("fileimport-v31-users"))
        Dim result As V31.Data.CResult
        Using driver As New WizardDriver(True)
            result = New V31.CFileImportController().Execute(request)
            Assert.DoesNotContain(driver.Titles, Function(t) String.IsNullOrEmpty(t))
        End Using

        Assert.Equal(V31.Constant.Fixed.EStatus.OK, result.Status)
        Dim users = result.DataObjectV31.DeviceData.Authentication.UserCollection
        Assert.Equal(2, users.Count)
        ' The header row is not imported; each field holds its own column.
        Assert.Equal("bob", users(1).AuthUserSetting.UserName)
        Assert.Equal("pw2", users(1).AuthUserSetting.Password)
        Assert.Equal("bob@example.com", users(1).AuthUserSetting.Address)
    End Sub

End Class
