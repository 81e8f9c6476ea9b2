' Each test drives the V31 import controller end to end: it builds a v2 user request, carries it
' into a V31 request with SetV3DataObject, and calls Execute while a WizardDriver clicks through
' the wizard pages. The driver must be created before Execute and disposed after it, since its
' timer answers each modal page as it opens. Its flag decides whether the delimiter page treats
' the first row as a header. Results are read back from the user collection of DataObjectV31.
Imports V2 = DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports V31 = DRADEVIO.bt.psa.v3.Library.FileImportLibV31

''' <summary>
''' 056 (V31) through its controller, with a v2 request of 142 carried over by SetV3DataObject.
''' </summary>
Public Class FileImportV31Tests

    <Fact>
    Public Sub CsvWithHeader_ImportsUsersIntoTheV31DataObject()
        Dim request As New V31.Data.CRequest
        ' CsvUsersRequest writes its text to the temp folder, because the CSV reader reads the
        ' file again by name; the default text is a header row and two records.
        request.SetV3DataObject(FileImportV30Tests.CsvUsersRequest("fileimport-v31-users"))
        Dim result As V31.Data.CResult
        ' True ticks the header-row box on the delimiter page, so only alice and bob become users.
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

    <Fact>
    Public Sub SecondExecuteOnOneController_StartsAgainOnTheFirstPage()
        ' One controller serves both runs, so the second Execute must open the delimiter page
        ' again rather than carry on from where the first one ended.
        Dim controller As New V31.CFileImportController
        For Each name As String In {"fileimport-v31-first", "fileimport-v31-second"}
            Dim request As New V31.Data.CRequest
            request.SetV3DataObject(FileImportV30Tests.CsvUsersRequest(name))
            ' A fresh driver for each run, since its Dialogs list and its record of handled forms
            ' belong to a single import.
            Using driver As New WizardDriver(True)
                Dim result As V31.Data.CResult = controller.Execute(request)
                Assert.Contains("FCsvTextDelimiterSetting", driver.Dialogs)
                Assert.Equal(V31.Constant.Fixed.EStatus.OK, result.Status)
                Assert.Equal(2, result.DataObjectV31.DeviceData.Authentication.UserCollection.Count)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub StructuredText_UsersImportWhenOnlyALaterRecordHasAName()
        ' Records end at a line with the delimiter, code 12; the first has no name.
        Dim text As String = "InternetAddress: anon@example.com" & vbCrLf & ChrW(12) & vbCrLf & "FirstName: bob" & vbCrLf & "InternetAddress: bob@example.com" & vbCrLf
        Dim v2Request As New V2.Data.CRequest
        v2Request.ImportItem = V2.Constant.Fixed.EImportItem.USER
        ' Nothing is written at this path; the text reaches the request only through FileData and
        ' FileLineData.
        v2Request.ImportData.FileName = IO.Path.Combine(IO.Path.GetTempPath(), "fileimport-v31-structured")
        v2Request.ImportData.FileData = text
        ' CRLF is folded to LF and the trailing LF trimmed before splitting, so this text gives
        ' exactly four lines (anon's address, the code-12 line, bob's name, bob's address) with no
        ' empty last element.
        v2Request.ImportData.FileLineData = text.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
        v2Request.ImportLimitSetting.Limit = V2.Constant.Fixed.ELimit.LIMIT_NO
        Dim request As New V31.Data.CRequest
        request.SetV3DataObject(v2Request)
        Dim result As V31.Data.CResult
        ' False leaves the header box unticked; the structured-text page is activated if needed
        ' and then only has Next clicked.
        Using driver As New WizardDriver(False)
            result = New V31.CFileImportController().Execute(request)
        End Using

        Assert.Equal(V31.Constant.Fixed.EStatus.OK, result.Status)
        ' A record without a name is not listed, so only bob's is imported.
        Dim users = result.DataObjectV31.DeviceData.Authentication.UserCollection
        Assert.Equal(1, users.Count)
        Assert.Equal("bob", users(0).AuthUserSetting.UserName)
        Assert.Equal("bob@example.com", users(0).AuthUserSetting.Address)
    End Sub

End Class
