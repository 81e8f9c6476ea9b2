Imports V23 = DRADEVIO.bt.psa.v2.Library.FileImportLibV23

''' <summary>
''' 129 (V23) through its controller, with a v2 request of 142 carried over by SetV2DataObject.
''' </summary>
Public Class FileImportV23Tests

    <Fact>
    Public Sub CsvWithHeader_ImportsUsersIntoTheV23DataObject()
        Dim request As New V23.Data.CRequest
        request.SetV2DataObject(FileImportV30Tests.CsvUsersRequest("fileimport-v23-users"))
        Dim result As V23.Data.CResult
        Using driver As New WizardDriver(True)
            result = New V23.CFileImportController().Execute(request)
            Assert.DoesNotContain(driver.Titles, Function(t) String.IsNullOrEmpty(t))
        End Using

        Assert.Equal(V23.Constant.Fixed.EStatus.OK, result.Status)
        Dim users = result.DataObjectV23.DeviceData.Authentication.UserCollection
        Assert.Equal(2, users.Count)
        ' The header row is not imported; each field holds its own column.
        Assert.Equal("bob", users(1).AuthUserSetting.UserName)
        Assert.Equal("pw2", users(1).AuthUserSetting.Password)
        Assert.Equal("bob@example.com", users(1).AuthUserSetting.Address)
    End Sub

End Class
