Imports System.Windows.Forms
Imports V2 = DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports V40 = DRADEVIO.bt.psa.v3.Library.FileImportLibV40
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed

''' <summary>
''' 165 (V40) through its controller, the request built as 169 builds it (a v2 request carried
''' over by SetV3DataObject): a tab-delimited text, an LDIF file and empty files, each written
''' out, as the readers read the file again by its name.
''' </summary>
Public Class FileImportTextLdifTests

    ''' <summary>Imports text written to a file of that name; onTick also runs on each tick of the wizard's message loop.</summary>
    Private Shared Function Run(ByVal name As String, ByVal text As String, ByVal item As V2.Constant.Fixed.EImportItem, ByVal build As Action(Of V2.Data.CRequest), ByRef driver As WizardDriver, Optional ByVal onTick As Action(Of WizardDriver) = Nothing) As V40.Data.CResult
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name)
        IO.File.WriteAllText(path, text)
        Dim v2Request As New V2.Data.CRequest
        v2Request.ImportItem = item
        v2Request.ImportData.FileName = path
        v2Request.ImportData.FileData = text
        v2Request.ImportData.FileLineData = text.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
        v2Request.ImportLimitSetting.Limit = V2.Constant.Fixed.ELimit.LIMIT_NO
        If build IsNot Nothing Then build(v2Request)
        Dim request As New V40.Data.CRequest
        request.SetV3DataObject(v2Request)
        Dim d As New WizardDriver(False)
        driver = d
        Using ticker As New Timer With {.Interval = 100}
            AddHandler ticker.Tick, Sub() If onTick IsNot Nothing Then onTick(d)
            ticker.Start()
            Try
                Return New V40.CFileImportController().Execute(request)
            Finally
                d.Dispose()
            End Try
        End Using
    End Function

    <Fact>
    Public Sub TabText_ThreeRecordsImportAsAddressesAndAsTracks()
        Dim driver As WizardDriver = Nothing
        ' Address book, e-mail send mode: name, search key and address in their own columns.
        Dim abbr As V40.Data.CResult = Run("fileimport-abbr.txt",
            "Ann Lee" & vbTab & "ann" & vbTab & "ann@example.com" & vbCrLf &
            "Bob Kim" & vbTab & "bob" & vbTab & "bob@example.com" & vbCrLf &
            "Cy Ito" & vbTab & "ito" & vbTab & "cy@example.com" & vbCrLf,
            V2.Constant.Fixed.EImportItem.ABBR, Sub(r) r.AbbrRequestItems.SendModeOptions.Email = True, driver)
        Assert.Equal(EStatus.OK, abbr.Status)
        Assert.Equal(EFileClass.TEXT, abbr.FileClass)
        Assert.Equal(3, abbr.DeviceData.AbbrCollection.Count)
        ' The collections are VB Collections, counted from 1.
        Dim third As Hashtable = CType(abbr.DeviceData.AbbrCollection(3), Hashtable)
        Assert.Equal("Cy Ito", third(EAbbrKey.AbbrName))
        ' The search key column gives the index group of its text.
        Assert.Equal("Ghi", third(EAbbrKey.SerchKey))
        Assert.Equal("cy@example.com", third(EAbbrKey.EmailToInfo))
        Assert.Equal(ESendMode.Email, third(EAbbrKey.SendMode))

        ' Tracks by name: name and password.
        Dim track As V40.Data.CResult = Run("fileimport-track.txt",
            "Sales" & vbTab & "1111" & vbCrLf & "Service" & vbTab & "2222" & vbCrLf & "Support" & vbTab & "3333" & vbCrLf,
            V2.Constant.Fixed.EImportItem.TRACK, Nothing, driver)
        Assert.Equal(EStatus.OK, track.Status)
        Assert.Equal(3, track.DeviceData.TrackCollection.Count)
        Dim second As Hashtable = CType(track.DeviceData.TrackCollection(2), Hashtable)
        Assert.Equal("Service", second(ETrackKey.TrackName))
        Assert.Equal("2222", second(ETrackKey.TrackPassword))
        Assert.Equal(EEditFlag.Registered, second(ETrackKey.EditFlag))
    End Sub

    <Fact>
    Public Sub Ldif_UsersImportWithTheirAttributes()
        Dim driver As WizardDriver = Nothing
        Dim result As V40.Data.CResult = Run("fileimport-users.ldif",
            "dn: cn=alice,ou=Sales,dc=example,dc=com" & vbCrLf & "cn: alice" & vbCrLf & "mail: alice@example.com" & vbCrLf & "ou: Sales" & vbCrLf & vbCrLf &
            "dn: cn=bob,ou=Service,dc=example,dc=com" & vbCrLf & "cn: bob" & vbCrLf & "mail: bob@example.com" & vbCrLf & "ou: Service" & vbCrLf,
            V2.Constant.Fixed.EImportItem.USER, Nothing, driver)
        Assert.Equal(EStatus.OK, result.Status)
        Assert.Equal(EFileClass.LDIF, result.FileClass)
        Assert.Equal(2, result.DeviceData.UserCollection.Count)
        ' The default attributes: cn for the name, mail for the address.
        Dim second As Hashtable = CType(result.DeviceData.UserCollection(2), Hashtable)
        Assert.Equal("bob", second(EUserKey.UserName))
        Assert.Equal("bob@example.com", second(EUserKey.Address))
    End Sub

    <Fact>
    Public Sub EmptyFile_CsvEndsWithNoStatus_LdifWarnsAndStaysOnItsPage()
        Dim driver As WizardDriver = Nothing
        ' An empty CSV: the delimiter page has no row to select, and the controller answers the
        ' exception with NONE, no file class and no data.
        Dim csv As V40.Data.CResult = Run("fileimport-empty.csv", "", V2.Constant.Fixed.EImportItem.USER, Nothing, driver)
        Assert.Equal(EStatus.NONE, csv.Status)
        Assert.Equal(EFileClass.NONE, csv.FileClass)
        Assert.Null(csv.DeviceData)
        Assert.DoesNotContain("FCsvTextItemSetting", driver.Dialogs)

        ' An empty LDIF: Next on the attribute page warns that there is nothing to read and stays
        ' there; the user then cancels the wizard.
        Dim ldif As V40.Data.CResult = Run("fileimport-empty.ldif", "", V2.Constant.Fixed.EImportItem.USER, Nothing, driver,
            Sub(d)
                If d.Messages.Count <> 1 OrElse Application.OpenForms.Count = 0 Then Return
                Dim page As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                If page.GetType().Name <> "FLdifItemSetting" OrElse Not page.Visible Then Return
                Dim cancel As Button = CType(page.Controls.Find("btnCancel", True)(0), Button)
                page.BeginInvoke(New MethodInvoker(AddressOf cancel.PerformClick))
                d.Messages.Add("cancel")
            End Sub)
        Assert.Equal(EStatus.CANCEL, ldif.Status)
        Assert.DoesNotContain("FFileImportSelectRecord", driver.Dialogs)
        ' The warning, the cancel, and the question that confirms it.
        Assert.Equal(3, driver.Messages.Count)
    End Sub

End Class
