Imports V32 = DRADEVIO.bt.psa.v3.Library.FileImportLibV32

''' <summary>
''' 103 (V32) through its controller, with a v2 request of 142 carried over by SetV3DataObject.
''' </summary>
Public Class FileImportV32Tests

    <Fact>
    Public Sub CsvWithHeader_ImportsUsersIntoTheV32DataObject()
        Dim request As New V32.Data.CRequest
        request.SetV3DataObject(FileImportV30Tests.CsvUsersRequest("fileimport-v32-users"))
        Dim result As V32.Data.CResult
        Using driver As New WizardDriver(True)
            result = New V32.CFileImportController().Execute(request)
            Assert.DoesNotContain(driver.Titles, Function(t) String.IsNullOrEmpty(t))
        End Using

        Assert.Equal(V32.Constant.Fixed.EStatus.OK, result.Status)
        Dim users = result.DataObjectV32.DeviceData.Authentication.UserCollection
        Assert.Equal(2, users.Count)
        ' The header row is not imported; each field holds its own column.
        Assert.Equal("bob", users(1).AuthUserSetting.UserName)
        Assert.Equal("pw2", users(1).AuthUserSetting.Password)
        Assert.Equal("bob@example.com", users(1).AuthUserSetting.Address)
    End Sub

End Class
