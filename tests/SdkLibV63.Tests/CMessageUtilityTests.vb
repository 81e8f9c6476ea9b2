' Feeds CMessageUtility fixed reply strings and settings, then checks the values it stores: card
' auth data from a reply and from a file, part status entries, and the web service message.
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports System.Threading.Tasks
Imports DRADEVIO.bt.psa.v4.Utility

''' <summary>
''' SdkLibV63's message utility, as its sequences call it with a device's replies and settings.
''' </summary>
Public Class CMessageUtilityTests

    <Fact>
    Public Sub MultipleCardAuthDataIsStoredAtItsOwnLength()
        Dim users As New Device.UserAuth.CUserInfoCollection
        users.Add(New Device.UserAuth.CUserInfo)
        ' AuthNo 1 matches the reply's AuthUserData, so the reply's auth data goes to this user.
        users(0).AuthUserSetting.AuthNo = "1"
        Dim reply As String = "<AppResGetUserAuth><AuthUserData><AuthNo>1</AuthNo><AuthData>AQID</AuthData></AuthUserData></AppResGetUserAuth>"
        Dim user As New Device.UserAuth.CUserInfo
        Dim file As String = Path.GetTempFileName()
        ' The bytes 1, 2 and 3; SetAuthData must give the same hex text from the file as the reply
        ' path gives.
        System.IO.File.WriteAllBytes(file, New Byte() {1, 2, 3})
        Dim count As Integer = 0
        ' From a reply of the device, and from the file the device sent. Sized to Integer.MaxValue
        ' bytes, the data never came back.
        Dim reading As Task = Task.Run(Sub()
                                           count = CMessageUtility.SetUserPackageAuthDataList("CardAuth", "Multiple", reply, "urn:test", users, "")
                                           CMessageUtility.SetAuthData("<AppResGetAuthData><AuthNo>1</AuthNo><DeviceAuthMethod>CardAuth</DeviceAuthMethod><CardType>Multiple</CardType></AppResGetAuthData>", "urn:test", file, user)
                                       End Sub)
        ' The 30 second limit on Wait turns a hang in either call into a failed assertion.
        Assert.True(reading.Wait(TimeSpan.FromSeconds(30)))
        System.IO.File.Delete(file)
        ' One user was filled from the reply.
        Assert.Equal(1, count)
        Assert.Equal("010203", users(0).UserAuthData.AuthData)
        Assert.Equal("010203", user.UserAuthData.AuthData)
    End Sub

    <Fact>
    Public Sub PartStatusFieldsAreEachEntrysOwnText()
        Dim adf As New Device.AdminInfo.PartStatus.CAdfStatus
        Assert.True(CMessageUtility.SetDevicePartsStatus_Adf("<Adf><Type>Dadf</Type><Open>true</Open></Adf>", "urn:test", adf))
        ' Open is kept as the reply's text, not turned into a Boolean.
        Assert.Equal("true", adf.Open)

        Dim toners As New Device.AdminInfo.PartStatus.CTonerStatusList
        Assert.True(CMessageUtility.SetDevicePartsStatus_Toner("<Toner><TonerStatusList><TonerStatus><Exist>true</Exist></TonerStatus><TonerStatus><Color>Black</Color><Exist>true</Exist></TonerStatus></TonerStatusList></Toner>", "urn:test", toners))
        ' The first toner has no Color and must read empty, not the next entry's Black.
        Assert.Equal("", toners(0).Color)
        Assert.Equal("Black", toners(1).Color)
    End Sub

    <Fact>
    Public Sub WebServiceMessageWithoutProxiesKeepsTheSettings()
        Dim network As New Device.AdminSetting.CDeviceNetworkSetting
        network.WebService.WebService.VerificationStrength.CN = "On"
        Dim message As String = CMessageUtility.GetDeviceNetworkSetting_WebService(network, "urn:test")
        Assert.Contains("WebService", message)
        ' Building the message must leave the CN setting as it was.
        Assert.Equal("On", network.WebService.WebService.VerificationStrength.CN)
    End Sub

End Class
