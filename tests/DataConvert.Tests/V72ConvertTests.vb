Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity

''' <summary>Part 044: V2.0 data up to V7.2, and V7.2 data down the part's own older formats.</summary>
Public Class V72ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV72AndDownTheOlderFormats()
        Dim opt As New CAppOption
        ' Every check in this test reads conversions of this one V7.2 object.
        Dim v72Data As V72.CDeviceData = V20toV72.CConvertDevice.DataDatatoV72(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v72Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v72Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v72Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Assert.Equal("Sales", V72toV71.CConvertDevice.DataDatatoV71(v72Data, opt, False).Address.AbbrCollection(0).Name)
        ' These are direct downward targets, each read on one field: V7.1 on addresses, V6.1.3 and
        ' V4.2 on users, and V5.5 and V3.4 on tracks.
        Assert.Equal("alice", V72toV613.CConvertDevice.DataDatatoV613(v72Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V72toV55.CConvertDevice.DataDataToV55(v72Data, opt, False).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("bob", V72toV42.CConvertDevice.DataDataToV42(v72Data, opt).Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V72toV34.CConvertDevice.DataDataToV34(v72Data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' V2.3 is reached through V3.0: V72toV30 with the app option, then V30toV23 without one.
        Dim v30Data As V30.CDeviceData = V72toV30.CConvertDevice.DataDataToV30(v72Data, opt)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        ' Below V3.1 the part drops e-mail and FTP entries (V72toV31's IsEnableSendMode): fax and box stay.
        Dim v20Data As V20.CDeviceData = V72toV20.CConvertDevice.DataDataToV20(v72Data, opt)
        ' With e-mail entries gone, the first V2.0 entry is the fax, so it is checked by phone
        ' number rather than by e-mail address.
        Assert.Equal(2, v20Data.Address.AbbrCollection.Count)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub PublicUserPrintRightsFollowItsLimitsDownTheOlderFormats()
        Dim opt As New CAppOption
        Dim v72Data As V72.CDeviceData = V20toV72.CConvertDevice.DataDatatoV72(V23ConvertTests.NewV20Data(), opt, False)
        ' Print and print-send are switched off and copy is set to BlackOnly, which leaves
        ' black-only copying as the only print-type right.
        Dim limit = v72Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
        limit.EnablePrint2 = "Off"
        limit.EnablePrintSend2 = "Off"
        limit.EnableCopy2 = "BlackOnly"
        Dim v322User = V72toV322.CConvertDevice.DataDataToV322(v72Data, opt).Authentication.AuthSetting.PublicUserSetting
        Dim v345User = V72toV345.CConvertDevice.DataDataToV345(v72Data, opt).Authentication.AuthSetting.PublicUserSetting
        Dim v421User = V72toV421.CConvertDevice.DataDataToV421(v72Data, opt).Authentication.AuthSetting.PublicUserSetting
        ' Or and And are evaluated fully here: no format may allow colour print, and all three
        ' must allow B/W print.
        Assert.False(v322User.ColorPrint.IsPrint Or v345User.ColorPrint.IsPrint Or v421User.ColorPrint.IsPrint)
        Assert.True(v322User.BwPrint.IsPrint And v345User.BwPrint.IsPrint And v421User.BwPrint.IsPrint)

        ' With copy also off, no print-type right remains. Only the V3.2.2 and V4.2.1 results are
        ' rebuilt and checked after this change.
        limit.EnableCopy2 = "Off"
        v322User = V72toV322.CConvertDevice.DataDataToV322(v72Data, opt).Authentication.AuthSetting.PublicUserSetting
        v421User = V72toV421.CConvertDevice.DataDataToV421(v72Data, opt).Authentication.AuthSetting.PublicUserSetting
        Assert.False(v322User.ColorPrint.IsPrint)
        Assert.False(v421User.ColorPrint.IsPrint)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnFunctionLimitsDownToV61()
        Dim opt As New CAppOption
        Dim v72Data As V72.CDeviceData = V20toV72.CConvertDevice.DataDatatoV72(V23ConvertTests.NewV20Data(), opt, False)
        ' The server scan limit is True and the public one False, so a V6.1 False can only come
        ' from the public user's own limit.
        v72Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableScan = "True"
        v72Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan = "False"
        Dim v61User = V72toV61.CConvertDevice.DataDataToV61(v72Data, opt, False).Authentication.AuthSetting.PublicUserSetting
        Assert.Equal("False", v61User.FunctionLimit.EnableScan)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnFunctionLimitsUpFromV61()
        Dim opt As New CAppOption
        ' The V6.1 source is made by taking V2.0 up to V7.2 and back down to V6.1, so the upward
        ' conversion starts from a shape this part produced itself.
        Dim v61Data = V72toV61.CConvertDevice.DataDataToV61(V20toV72.CConvertDevice.DataDatatoV72(V23ConvertTests.NewV20Data(), opt, False), opt, False)
        ' At V6.1 the copy limit takes On and Off. The server is set on and the public user off.
        v61Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "On"
        v61Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy = "Off"
        Dim v72User = V61toV72.CConvertDevice.DataDatatoV72(v61Data, opt, False).Authentication.AuthSetting.PublicUserSetting
        Assert.Equal("Off", v72User.FunctionLimit.EnableCopy)
    End Sub

    <Fact>
    Public Sub MoveCollectionUpToV72FillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: the first qualifying source user (or track) fills it, the others are left.
        Dim v42Users = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.CConvertDevice.DataDataToV42(V23ConvertTests.NewV20Data()).Authentication.UserCollection
        ' V4.2 users come from converting the V2.0 fixture and are all marked Appended, so both
        ' qualify.
        For Each user As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In v42Users
            user.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
        Next
        Dim users As New V72.UserAuth.CUserInfoCollection
        ' The lone V7.2 slot is Modified.
        users.Add(New V72.UserAuth.CUserInfo With {.EditFlag = V72.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V42toV72.UserAuth.CUser.MoveCollection(v42Users, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)

        Dim v41Tracks = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DataDataToV41(V23ConvertTests.NewV20Data()).Authentication.TrackCollection
        ' Only the first V4.1 track is marked Modified, which makes it the qualifying track. The
        ' destination slot is Appended.
        v41Tracks(0).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
        Dim tracks As New V72.UserAuth.CTrackInfoCollection
        tracks.Add(New V72.UserAuth.CTrackInfo With {.EditFlag = V72.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V41toV72.UserAuth.CTrack.MoveCollection(v41Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub AddressEntriesMovedUpToV72StopWhenTheSlotsRunOut()
        ' One destination slot and several qualifying source entries: the first fills the slot, the others are left.
        Dim opt As New CAppOption
        Dim v72Data As V72.CDeviceData = V20toV72.CConvertDevice.DataDatatoV72(V23ConvertTests.NewV20Data(), opt, False)

        ' The V4.0 source entries come from taking the V7.2 data down, and all are marked
        ' Modified.
        Dim v40Abbrs = V72toV40.CConvertDevice.DataDataToV40(v72Data, opt).Address.AbbrCollection
        For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr In v40Abbrs
            abbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim abbrs As New V72.Address.CAbbrCollection
        ' There is one Modified slot at start 0, so only the first entry, Sales, is moved.
        abbrs.Add(New V72.Address.CAbbr With {.EditFlag = V72.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V40toV72.Address.CAbbr.MoveCollection(v40Abbrs, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)

        ' The same check is repeated from V4.2.2 entries, with a new destination whose lone slot
        ' is Changed.
        Dim v422Abbrs = V72toV422.CConvertDevice.DataDataToV422(v72Data, opt).Address.AbbrCollection
        For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr In v422Abbrs
            abbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
        Next
        abbrs = New V72.Address.CAbbrCollection
        abbrs.Add(New V72.Address.CAbbr With {.EditFlag = V72.Common.CEnumDefine.EEditFlag.Changed})
        Assert.Equal(1, V422toV72.Address.CAbbr.MoveCollection(v422Abbrs, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)
    End Sub

End Class
