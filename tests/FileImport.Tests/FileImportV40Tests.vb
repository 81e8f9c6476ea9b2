Imports V2 = DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports V40 = DRADEVIO.bt.psa.v3.Library.FileImportLibV40
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed

''' <summary>
''' 165 (V40) through its controller, with the request built as 004 builds it: a v2 request of 142
''' carried over by SetV3DataObject. These cases stop at the file check, before any screen opens.
''' </summary>
Public Class FileImportV40Tests

    Private Shared Function Run(ByVal fileName As String, ByVal item As V2.Constant.Fixed.EImportItem, ByVal build As Action(Of V2.Data.CRequest), Optional ByVal text As String = "") As V40.Data.CResult
        Dim v2Request As New V2.Data.CRequest
        v2Request.ImportItem = item
        v2Request.ImportData.FileName = fileName
        v2Request.ImportData.FileData = text
        v2Request.ImportData.FileLineData = text.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
        v2Request.ImportLimitSetting.Limit = V2.Constant.Fixed.ELimit.LIMIT_NO
        If build IsNot Nothing Then build(v2Request)
        Dim request As New V40.Data.CRequest
        request.SetV3DataObject(v2Request)
        Return New V40.CFileImportController().Execute(request)
    End Function

    <Fact>
    Public Sub CsvWithHeader_ImportsUsersWithTheirFields()
        Dim result As V40.Data.CResult
        Using driver As New WizardDriver(True)
            ' The CSV reader reads the file again by its name, so the file is written out.
            Dim text As String = "name,password,mail,track" & vbCrLf & "alice,pw1,alice@example.com,T1" & vbCrLf & "bob,pw2,bob@example.com,T2" & vbCrLf
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "fileimport-users.csv")
            IO.File.WriteAllText(path, text)
            result = Run(path, V2.Constant.Fixed.EImportItem.USER, Nothing, text)
            ' Each wizard page takes its title from the library's strings.
            Assert.DoesNotContain(driver.Titles, Function(t) String.IsNullOrEmpty(t))
        End Using
        Assert.Equal(EStatus.OK, result.Status)
        Assert.Equal(2, result.DeviceData.UserCollection.Count)
        ' The header row is not imported; each field holds its own column.
        Dim second As Hashtable = CType(result.DeviceData.UserCollection(2), Hashtable)
        Assert.Equal("bob", second(EUserKey.UserName))
        Assert.Equal("pw2", second(EUserKey.Password))
        Assert.Equal("bob@example.com", second(EUserKey.Address))
        Assert.Equal(EEditFlag.Registered, second(EUserKey.EditFlag))
    End Sub

    <Fact>
    Public Sub CsvUsers_ImportThroughTheFileSelecterUnderListSelection()
        ' List selection opens the file selecter page, which offers users no send mode. With a
        ' card type set, the third page is the item page, not the record page.
        Dim r As V2.Data.CRequest = FileImportV30Tests.CsvUsersRequest("fileimport-v40-list")
        r.ImportLimitSetting.Limit = V2.Constant.Fixed.ELimit.LIST_SELECT
        r.ImportLimitSetting.ListStartRowCount = 2
        Dim request As New V40.Data.CRequest
        request.SetV3DataObject(r)
        request.CardType = ECardType.Mifare
        Dim result As V40.Data.CResult
        Using driver As New WizardDriver(True)
            result = New V40.CFileImportController().Execute(request)
            Assert.Contains("FFileImportFileSelecter", driver.Dialogs)
        End Using
        Assert.Equal(EStatus.OK, result.Status)
        Assert.Equal(2, result.DeviceData.UserCollection.Count)
    End Sub

    <Fact>
    Public Sub CsvUsers_WithBlankCardIdsAreNoDuplicatesOfEachOther()
        ' Card IDs are the fourth field, which both users leave blank.
        Dim r As V2.Data.CRequest = FileImportV30Tests.CsvUsersRequest("fileimport-v40-cards", "name,password,mail,card" & vbCrLf & "alice,pw1,alice@example.com," & vbCrLf & "bob,pw2,bob@example.com," & vbCrLf)
        Dim request As New V40.Data.CRequest
        request.SetV3DataObject(r)
        request.IsImportCardId = True
        Dim result As V40.Data.CResult
        Using driver As New WizardDriver(True)
            result = New V40.CFileImportController().Execute(request)
        End Using
        Assert.Equal(EStatus.OK, result.Status)
        Assert.Equal(2, result.DeviceData.UserCollection.Count)
    End Sub

    <Fact>
    Public Sub StructuredText_UsersImportWhenOnlyALaterRecordHasAName()
        ' Records end at a line with the delimiter, code 12; the first has no name.
        Dim text As String = "InternetAddress: anon@example.com" & vbCrLf & ChrW(12) & vbCrLf & "FirstName: bob" & vbCrLf & "InternetAddress: bob@example.com" & vbCrLf
        Dim result As V40.Data.CResult
        Using driver As New WizardDriver(False)
            result = Run(IO.Path.Combine(IO.Path.GetTempPath(), "fileimport-v40-structured"), V2.Constant.Fixed.EImportItem.USER, Nothing, text)
        End Using
        Assert.Equal(EStatus.OK, result.Status)
        ' A record without a name is not listed, so only bob's is imported.
        Assert.Equal(1, result.DeviceData.UserCollection.Count)
        Dim user As Hashtable = CType(result.DeviceData.UserCollection(1), Hashtable)
        Assert.Equal("bob", user(EUserKey.UserName))
        Assert.Equal("bob@example.com", user(EUserKey.Address))
    End Sub

    <Fact>
    Public Sub FileCheck_RefusesWhatTheRequestCannotTake()
        ' A file of no known class.
        Assert.Equal(EStatus.ERROR_FILE_FORMAT, Run("C:\data\list.xyz", V2.Constant.Fixed.EImportItem.ABBR, Nothing).Status)
        ' An address book from CSV with every send mode off.
        Assert.Equal(EStatus.ERROR_FILE_TARGET_NOTHING, Run("C:\data\list.csv", V2.Constant.Fixed.EImportItem.ABBR, Nothing).Status)
        ' Password-only tracks from LDIF.
        Assert.Equal(EStatus.ERROR_UNSUPPORTED_FILE_FORMAT, Run("C:\data\list.ldif", V2.Constant.Fixed.EImportItem.TRACK,
            Sub(r) r.TrackRequestItems.TrackTypePassword = True).Status)
        ' Users from LDIF under server authentication.
        Assert.Equal(EStatus.ERROR_UNSUPPORTED_FILE_FORMAT, Run("C:\data\list.ldif", V2.Constant.Fixed.EImportItem.USER,
            Sub(r) r.UserRequestItems.AuthTypeServer = True).Status)
    End Sub

End Class
