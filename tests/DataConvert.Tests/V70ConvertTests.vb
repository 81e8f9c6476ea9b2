' Uses xUnit facts to check that V2.0 device data converted up to V7.0 keeps its address entries,
' users and tracks, and that the V7.0 result converts back down to V3.1, to V3.0 and on to V2.3,
' and to V2.0 with the same values. Further facts check four things: V4.1 public-user limits
' survive the climb to V7.0 without touching the server-level ones; MoveCollection fills only the
' destination slots that are open from the start index; and card data held only in a user's second
' area still yields an auth-data record.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports V70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity

''' <summary>Part 069: V2.0 data up to V7.0, and V7.0 data down the part's own older formats.</summary>
Public Class V70ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV70AndDownTheOlderFormats()
        Dim opt As New CAppOption
        ' One CAppOption is shared by every conversion that takes one. The V2.0 source comes from
        ' the V23ConvertTests fixture, and the asserts below read its first entry, second user and
        ' first track.
        Dim v70Data As V70.CDeviceData = V20toV70.CConvertDevice.DataDatatoV70(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v70Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v70Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v70Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Assert.Equal("Sales", V70toV31.CConvertDevice.DataDataToV31(v70Data, opt).Address.AbbrCollection(0).Name)
        ' V2.3 is reached in two steps: V7.0 to V3.0 with the app option, then V3.0 to V2.3
        ' without one.
        Dim v30Data As V30.CDeviceData = V70toV30.CConvertDevice.DataDataToV30(v70Data, opt)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        ' V7.0 to V2.0 is a single call, and the first entry's e-mail destination must survive it,
        ' so this path keeps e-mail entries.
        Dim v20Data As V20.CDeviceData = V70toV20.CConvertDevice.DataDataToV20(v70Data, opt)
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub ThePublicUserKeepsItsOwnLimitsFromV41()
        ' Starting from V4.1 rather than V7.0 lets the test set the public user's own limits in
        ' the older shape before converting up.
        Dim v41Data As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DataDataToV41(V23ConvertTests.NewV20Data())
        ' The server-level limits stay off; the public user's own are on.
        With v41Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
            .IsEnableAuthDevice = True
            .IsEnableMobilePrint = True
            .IsEnableUsbRead = True
            .IsEnableWebBrowser = True
        End With

        ' Web browser is on for the public user but must stay off at server level, so the
        ' converter has to keep the two limit sets apart instead of copying one into the other.
        With V41toV70.CConvertDevice.DataDatatoV70(v41Data, New CAppOption).Authentication.AuthSetting
            Assert.False(.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser)
            Assert.True(.PublicUserSetting.FunctionLimit.IsEnableAuthDevice)
            Assert.True(.PublicUserSetting.FunctionLimit.IsEnableMobilePrint)
            Assert.True(.PublicUserSetting.FunctionLimit.IsEnableUsbRead)
            Assert.True(.PublicUserSetting.FunctionLimit.IsEnableWebBrowser)
        End With
    End Sub

    <Fact>
    Public Sub MoveCollectionFillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: the first qualifying source entry fills it, the others are left.
        Dim v30Abbrs = V31ConvertTests.NewV30Data().Address.AbbrCollection
        ' Every V3.0 entry is marked Registered, so each one qualifies for moving.
        For Each abbr As V30.Address.CAbbr In v30Abbrs
            abbr.EditFlag = V30.Common.CEnumDefine.EEditFlag.Registered
        Next
        Dim abbrs As New V70.Address.CAbbrCollection
        ' This is the only destination slot and start index 0 points at it, so at most one entry
        ' can be moved and the return must be 1.
        abbrs.Add(New V70.Address.CAbbr With {.EditFlag = V70.Common.CEnumDefine.EEditFlag.Registered})
        Assert.Equal(1, V30toV70.Address.CAbbr.MoveCollection(v30Abbrs, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)

        ' V7.0 users, both unchanged, down onto one V4.2.1 Update slot.
        Dim opt As New CAppOption
        ' These users come from the V2.0 to V7.0 conversion, with alice first and bob second.
        Dim v70Users = V20toV70.CConvertDevice.DataDatatoV70(V23ConvertTests.NewV20Data(), opt, False).Authentication.UserCollection
        v70Users(0).EditFlag = V70.Common.CEnumDefine.EEditFlag.Registered
        v70Users(1).EditFlag = v70Users(0).EditFlag
        Dim users As New V421.UserAuth.CUserInfoCollection
        ' Here the lone destination slot is Modified rather than Registered, and it must still
        ' take the first user, alice.
        users.Add(New V421.UserAuth.CUserInfo With {.EditFlag = V421.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V70toV421.UserAuth.CUser.MoveCollection(v70Users, users, 0, opt))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub AUserWithCardDataOnlyInTheSecondAreaGivesAnAuthDataRecord()
        Dim user As V70.UserAuth.CUserInfo = V20toV70.CConvertDevice.DataDatatoV70(V23ConvertTests.NewV20Data(), New CAppOption, False).Authentication.UserCollection(0)
        ' The card data sits only in the second area: the first area is set to Nothing and
        ' AuthDataArea names the second.
        With user.UserAuthData
            .AuthDataType = V70.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
            .AuthData = Nothing
            .AuthData2 = "0123456789ABCDEF"
            .AuthDataArea = V70.UserAuth.Parameter.CUserAuthData.BIO_AuthDataArea_SecondArea
        End With
        ' HasAuthData and the record builder take the admin-setting enum, which is a different
        ' type from the enum on UserAuthData, although both are Felica here.
        Dim felica = V70.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
        Assert.True(user.HasAuthData(felica))

        ' The record is tab-separated. The test checks for one run of tab-delimited fields and
        ' that the record ends with the area name SecondArea, even though AuthData is Nothing.
        Dim record As String = user.GetAuthDataPackageDataRecord("CardAuth", felica, "")
        Assert.Contains(vbTab & "8" & vbTab & "ASNFZ4mrze8=" & vbTab, record)
        Assert.EndsWith("SecondArea", record)
    End Sub

End Class
