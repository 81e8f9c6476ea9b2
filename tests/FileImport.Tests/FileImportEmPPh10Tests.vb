Imports EmP = DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth

''' <summary>
''' 068 (EmPPh10) through its controller: a CSV with a header, and a device read from a .bin file.
''' </summary>
Public Class FileImportEmPPh10Tests

    Private Shared Function Request(ByVal item As EImportItem, ByVal path As String, ByVal text As String, Optional ByVal device As CDevice = Nothing) As EmP.Data.CRequest
        Dim r As New EmP.Data.CRequest
        r.ImportItem = item
        r.ImportLimitSetting.Limit = ELimit.LIMIT_NO
        r.ImportData.FileName = path
        r.ImportData.FileData = text
        r.ImportData.FileLineData = text.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
        r.ImportData.Device = device
        Return r
    End Function

    Private Shared Function DeviceWithUser(ByVal name As String, ByVal flag As CEnumDefine.EEditFlag) As CDevice
        Dim device As New CDevice
        Dim user As New CUserInfo
        user.Name = name
        user.Address = name & "@example.com"
        user.EditFlag = flag
        device.DeviceDataB02.Authentication.UserCollection.Add(user)
        Return device
    End Function

    <Fact>
    Public Sub CsvWithHeader_ImportsUsersIntoTheEmPPh10DataObject()
        ' The CSV reader reads the file again by its name, so the file is written out.
        Dim text As String = "name,password,mail,track" & vbCrLf & "alice,pw1,alice@example.com,T1" & vbCrLf & "bob,pw2,bob@example.com,T2" & vbCrLf
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "fileimport-emp-users.csv")
        IO.File.WriteAllText(path, text)
        Dim result As EmP.Data.CResult
        Using driver As New WizardDriver(True)
            result = New EmP.CFileImportController().Execute(Request(EImportItem.USER, path, text))
            Assert.DoesNotContain(driver.Titles, Function(t) String.IsNullOrEmpty(t))
        End Using

        Assert.Equal(EStatus.OK, result.Status)
        Dim users = result.DataObjectEmPPh10.DeviceData.Authentication.UserCollection
        Assert.Equal(2, users.Count)
        ' The header row is not imported; each field holds its own column (EmPPh10 users have no mail field).
        Assert.Equal("bob", users(1).Name)
        Assert.Equal("pw2", users(1).Password)
        Assert.Equal(CEnumDefine.EEditFlag.Appended, users(1).EditFlag)
    End Sub

    <Fact>
    Public Sub BinDevice_ItsRegisteredUsersImport()
        Dim result As EmP.Data.CResult
        Using driver As New WizardDriver(False)
            result = New EmP.CFileImportController().Execute(Request(EImportItem.USER, "C:\data\device.bin", "",
                DeviceWithUser("ann", CEnumDefine.EEditFlag.Registered)))
        End Using

        Assert.Equal(EStatus.OK, result.Status)
        Assert.Equal(EFileClass.BIN, result.FileClass)
        Assert.Equal("ann", result.DataObjectEmPPh10.DeviceData.Authentication.UserCollection(0).Name)
    End Sub

    <Fact>
    Public Sub FileCheck_RefusesWhatTheFileCannotGive()
        Dim run = Function(r As EmP.Data.CRequest) New EmP.CFileImportController().Execute(r).Status
        ' A device whose only user is deleted has nothing to import.
        Assert.Equal(EStatus.ERROR_FILE_TARGET_NOTHING, run(Request(EImportItem.USER, "C:\data\device.bin", "",
            DeviceWithUser("old", CEnumDefine.EEditFlag.Deleted))))
        ' Nor has a device without user authentication.
        Dim noAuth As CDevice = DeviceWithUser("ann", CEnumDefine.EEditFlag.Registered)
        noAuth.DeviceDataB02.Authentication.AuthSetting.UserMode.AuthType = "None"
        Assert.Equal(EStatus.ERROR_FILE_TARGET_NOTHING, run(Request(EImportItem.USER, "C:\data\device.bin", "", noAuth)))
        ' Password-only tracks are asked of a device that keeps name and password.
        Dim tracks As EmP.Data.CRequest = Request(EImportItem.TRACK, "C:\data\device.bin", "", New CDevice)
        tracks.TrackRequestItems.TrackTypePassword = True
        Assert.Equal(EStatus.ERROR_FILE_TARGET_NOTHING, run(tracks))
        ' A .bin without its device, and a file of no known class.
        Assert.Equal(EStatus.ERROR_FILE_FORMAT, run(Request(EImportItem.USER, "C:\data\device.bin", "")))
        Assert.Equal(EStatus.ERROR_FILE_FORMAT, run(Request(EImportItem.USER, "C:\data\list.xyz", "")))
    End Sub

End Class
