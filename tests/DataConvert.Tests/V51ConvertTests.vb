' Checks the V5.1 converters. A V2.0 fixture is lifted to V5.1, taken down to V3.0, V2.3, V2.0,
' V3.4 and V4.0.1, and brought back up from V4.0.1. Every conversion call here takes a CAppOption,
' and the colour tests show that this option steers how BlackOnly function limits turn into older
' or monochrome forms. Those tests set limit strings by hand and read back the converted strings
' or flags. The last test drives MoveCollection against one slot, and it shows that a missing auth
' setting makes the whole V3.0 conversion throw.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity

''' <summary>Part 145: data up to V5.1 (older versions through V5.0) and down to V4.0.1, V3.4, V3.0, V2.3 and V2.0.</summary>
Public Class V51ConvertTests

    ''' <summary>
    ''' Lifts the V2.0 fixture with a default option, so each test that uses it starts from the same
    ''' V5.1 values.
    ''' </summary>
    Private Shared Function NewV51Data() As V51.CDeviceData
        Return V20tov51.CConvertDevice.DataDataTov51(V23ConvertTests.NewV20Data(), New CAppOption)
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV51AndDownTheOlderVersions()
        Dim v51Data As V51.CDeviceData = NewV51Data()
        Assert.Equal("Sales", v51Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v51Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v51Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim opt As New CAppOption
        ' One default option object is reused for every downward call in this test, so they all
        ' run with the same settings.
        Dim v30Data As V30.CDeviceData = v51toV30.CConvertDevice.DataDataToV30(v51Data, opt)
        Assert.Equal("sales@example.com", v30Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v30Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", v30Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
        Dim v23Data As V23.CDeviceData = v51toV23.CConvertDevice.DataDataToV23(v51Data, opt)
        Assert.Equal("bob", v23Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Dim v20Data As V20.CDeviceData = v51toV20.CConvertDevice.DataDataToV20(v51Data, opt)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v34Data = v51toV34.CConvertDevice.DataDataToV34(v51Data, opt)
        Assert.Equal("Office fax", v34Data.Address.AbbrCollection(1).Name)
        Assert.Equal("alice", v34Data.Authentication.UserCollection(0).AuthUserSetting.UserName)
        Dim v401Data = v51toV401.CConvertDevice.DataDataToV401(v51Data, opt)
        Assert.Equal("bob", v401Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v401Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' Back up from V4.0.1 through V5.0.
        Dim again As V51.CDeviceData = V401tov51.CConvertDevice.DataDataTov51(v401Data, opt)
        Assert.Equal("sales@example.com", again.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("Accounting", again.Authentication.TrackCollection(0).TrackSetting.TrackName)
        ' After the round trip the first user carries EditFlag Appended. A change to how V4.0.1
        ' users are flagged on the way up would fail here.
        Assert.Equal(V51.Common.CEnumDefine.EEditFlag.Appended, again.Authentication.UserCollection(0).EditFlag)
    End Sub

    <Fact>
    Public Sub ColourLimitsBecomeMonochromeOnes()
        Dim opt As New CAppOption
        ' Starts from V5.0 so that V50tov51 is the step that meets the BlackOnly print limit set
        ' on the first user.
        Dim v50Data = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V20toV50.CConvertDevice.DataDataToV50(V23ConvertTests.NewV20Data(), opt)
        v50Data.Authentication.UserCollection(0).AuthUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"
        Dim v51Data As V51.CDeviceData = V50tov51.CConvertDevice.DataDataTov51(v50Data, opt)
        ' With a default option, BlackOnly becomes All on the way into V5.1.
        Assert.Equal("All", v51Data.Authentication.UserCollection(0).AuthUserSetting.FunctionLimit.EnablePrint2)

        Dim user As V51.UserAuth.CUserInfo = v51Data.Authentication.UserCollection(1)
        user.AuthUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly"
        user.AuthUserSetting.FunctionLimit.EnablePrint2 = "ColorOnly"
        ' UpdateCollection rewrites the limits in place on the collection's objects, so the user
        ' reference taken earlier sees the result: BlackOnly copy becomes All and ColorOnly print
        ' becomes Off.
        AllToV51Monochrom.UserAuth.CUser.UpdateCollection(v51Data.Authentication.UserCollection, opt)
        Assert.Equal("All", user.AuthUserSetting.FunctionLimit.EnableCopy2)
        Assert.Equal("Off", user.AuthUserSetting.FunctionLimit.EnablePrint2)
    End Sub

    <Fact>
    Public Sub BlackOnlyPrintOfAUserFollowsTheBulkOptionDownToV30()
        Dim v51Data As V51.CDeviceData = NewV51Data()
        v51Data.Authentication.UserCollection(0).AuthUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"

        ' With the default option, a BlackOnly print limit yields print not allowed in V3.0.
        Dim denied = v51toV30.CConvertDevice.DataDataToV30(v51Data, New CAppOption).Authentication.UserCollection(0).AuthUserSetting.FunctionLimit
        Assert.False(denied.IsEnablePrint)
        ' With the same data and BulkFunctionConvertBluckOnlyIsTrue set, the result flips to print
        ' allowed.
        Dim allowed = v51toV30.CConvertDevice.DataDataToV30(v51Data, New CAppOption With {.BulkFunctionConvertBluckOnlyIsTrue = True}).Authentication.UserCollection(0).AuthUserSetting.FunctionLimit
        Assert.True(allowed.IsEnablePrint)
    End Sub

    <Fact>
    Public Sub MoveCollectionIntoV30FillsAStartOnTheLastSlotAndAFailedStepDownIsPassedOn()
        ' One V3.0 slot, the start on it: the first of the two added V5.1 users fills it.
        Dim v51Data As V51.CDeviceData = NewV51Data()
        Dim users As New V30.UserAuth.CUserInfoCollection
        ' The slot is flagged Deleted and start index 0 sits on it, so it is the only place a user
        ' can go. The result of 1 matches one moved user.
        users.Add(New V30.UserAuth.CUserInfo With {.EditFlag = V30.Common.CEnumDefine.EEditFlag.Deleted})
        Assert.Equal(1, v51toV30.UserAuth.CUser.MoveCollection(v51Data.Authentication.UserCollection, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)

        ' Authentication without its auth setting: the V3.0 data is not returned as if converted.
        v51Data.Authentication.AuthSetting = Nothing
        ' ThrowsAny accepts any exception type, so only the failure itself is pinned, not which
        ' exception carries it.
        Assert.ThrowsAny(Of Exception)(Function() v51toV30.CConvertDevice.DataDataToV30(v51Data, New CAppOption))
    End Sub

End Class
