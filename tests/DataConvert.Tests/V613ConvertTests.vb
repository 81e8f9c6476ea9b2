Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity

''' <summary>Part 094: V2.0 data up to V6.1.3, and V6.1.3 data down the formats that plugin 176 (IT5 Ph42) writes.</summary>
Public Class V613ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV613AndDownThePluginFormats()
        Dim opt As New CAppOption
        Dim v613Data As V613.CDeviceData = V20toV613.CConvertDevice.DataDatatoV613(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v613Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v613Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v613Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' ConvertToAllDataFormat: the V6.x and V5.x formats with the monochrome flag, the older ones
        ' without, then V3.4 -> V4.0 -> V3.2 -> V3.1 -> V3.0 -> V2.3 / V2.0.
        Assert.Equal("alice", V613toV612.CConvertDevice.DataDatatoV612(v613Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V613toV62.CConvertDevice.DataDatatoV62(v613Data, opt, False).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("Sales", V613toV515s.CConvertDevice.DataDatatoV515s(v613Data, opt).Address.AbbrCollection(0).Name)
        Dim v34Data As V34.CDeviceData = V613toV34.CConvertDevice.DataDataToV34(v613Data, opt)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(V32toV31.CConvertDevice.DataDataToV31(V40toV32.CConvertDevice.DataDataToV32(V34toV40.CConvertDevice.DataDataToV40(v34Data))))
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", V30toV20.CConvertDevice.DataDataToV20(v30Data).Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' ConvertToV2DataFormat: V6.1.3 straight to V2.0.
        Dim v20Data As V20.CDeviceData = V613toV20.CConvertDevice.DataDataToV20(v613Data, opt)
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub V20UserMoveGivesTheOtherFunctionLimitToTheSlotsItFills()
        ' alice and bob (both Appended, "other functions" allowed) onto a V6.1.3 list whose slots
        ' are entries 1 and 2; entry 0 is no slot and stays as it was.
        Dim v20Users As V20.UserAuth.CUserInfoCollection = V23ConvertTests.NewV20Data().Authentication.UserCollection
        For Each user As V20.UserAuth.CUserInfo In v20Users
            user.AuthUserSetting.FunctionLimit.IsEnableOther = True
        Next
        Dim users As New V613.UserAuth.CUserInfoCollection
        users.Add(New V613.UserAuth.CUserInfo With {.EditFlag = V613.Common.CEnumDefine.EEditFlag.Registered})
        users.Add(New V613.UserAuth.CUserInfo With {.EditFlag = V613.Common.CEnumDefine.EEditFlag.Appended})
        users.Add(New V613.UserAuth.CUserInfo With {.EditFlag = V613.Common.CEnumDefine.EEditFlag.Appended})

        Assert.Equal(2, V20toV613.UserAuth.CUser.MoveCollection(v20Users, users, 0, New CAppOption))
        Assert.Equal("bob", users(2).AuthUserSetting.UserName)
        Assert.True(users(2).AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
        Assert.True(users(1).AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
        Assert.False(users(0).AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
    End Sub

    <Fact>
    Public Sub AbbrMoveFillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' The three V4.0 abbreviations onto a V6.1.3 list whose one slot is also its last entry.
        Dim abbrs As New V613.Address.CAbbrCollection
        abbrs.Add(New V613.Address.CAbbr With {.EditFlag = V613.Common.CEnumDefine.EEditFlag.Add})

        Assert.Equal(1, V40toV613.Address.CAbbr.MoveCollection(V40ConvertTests.NewV40Data().Address.AbbrCollection, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)
    End Sub

End Class
