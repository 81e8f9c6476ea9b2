Imports V2 = DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports V30 = DRADEVIO.bt.psa.v3.Library.FileImportLibV30

''' <summary>
''' 164 (V30) through its controller, with a v2 request of 142 carried over by SetV3DataObject.
''' </summary>
Public Class FileImportV30Tests

    ''' <summary>A v2 request for users from a CSV with a header and two records, written out as the CSV reader reads the file again.</summary>
    Friend Shared Function CsvUsersRequest(ByVal name As String, Optional ByVal text As String = Nothing) As V2.Data.CRequest
        If text Is Nothing Then text = "name,password,mail,track" & vbCrLf & "alice,pw1,alice@example.com,T1" & vbCrLf & "bob,pw2,bob@example.com,T2" & vbCrLf
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name & ".csv")
        IO.File.WriteAllText(path, text)
        Dim v2Request As New V2.Data.CRequest
        v2Request.ImportItem = V2.Constant.Fixed.EImportItem.USER
        v2Request.ImportData.FileName = path
        v2Request.ImportData.FileData = text
        v2Request.ImportData.FileLineData = text.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
        v2Request.ImportLimitSetting.Limit = V2.Constant.Fixed.ELimit.LIMIT_NO
        Return v2Request
    End Function

    <Fact>
    Public Sub CsvWithHeader_ImportsUsersIntoTheV30DataObject()
        Dim request As New V30.Data.CRequest
        request.SetV3DataObject(CsvUsersRequest("fileimport-v30-users"))
        Dim result As V30.Data.CResult
        Using driver As New WizardDriver(True)
            result = New V30.CFileImportController().Execute(request)
            Assert.DoesNotContain(driver.Titles, Function(t) String.IsNullOrEmpty(t))
        End Using

        Assert.Equal(V30.Constant.Fixed.EStatus.OK, result.Status)
        Dim users = result.DataObjectV30.DeviceData.Authentication.UserCollection
        Assert.Equal(2, users.Count)
        ' The header row is not imported; each field holds its own column.
        Assert.Equal("bob", users(1).AuthUserSetting.UserName)
        Assert.Equal("pw2", users(1).AuthUserSetting.Password)
        Assert.Equal("bob@example.com", users(1).AuthUserSetting.Address)
    End Sub

End Class
