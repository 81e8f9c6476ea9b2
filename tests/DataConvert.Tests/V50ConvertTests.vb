' Tests the V5.0 converters, which unlike the older sets take a CAppOption on device conversions
' and on user CreateCollection and MoveCollection. The round-trip test lifts the V2.0 sample to
' V5.0 and produces each bulk-copy format from it. On the way it patches the V3.1 address list
' from the section converter before stepping on to V3.0 and V2.3. Two tests show that options and
' limits change the results: BulkFunctionConvertBluckOnlyIsTrue decides how a black-only print
' right lands in V3.1, and the public user's colour and black rights in older formats follow its
' V5.0 limits. The remaining tests drive MoveCollection in both directions, each starting at the
' destination's last index so that only one slot is open.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity

''' <summary>Part 053: V2.0 data up to V5.0, and V5.0 data down the formats that SdkLibV50's bulk copy writes.</summary>
Public Class V50ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV50AndDownTheBulkCopyFormats()
        ' One default option object is shared by every call in this test, so all formats are
        ' converted under the same settings.
        Dim opt As New CAppOption
        Dim v50Data As V50.CDeviceData = V20toV50.CConvertDevice.DataDataToV50(V23ConvertTests.NewV20Data(), opt)

        Assert.Equal("Sales", v50Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v50Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v50Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' SdkLibV50's bulk-copy source: the V4.x formats and V3.2 straight from V5.0 (device data and
        ' address list), then V3.1 on down through V3.0 and V2.3, and the V2.0 data.
        Assert.Equal("alice", V50toV422.CConvertDevice.DataDataToV422(v50Data, opt).Authentication.UserCollection(0).AuthUserSetting.UserName)
        ' Only the address list goes through the V4.0 section converter here, and the fax entry
        ' keeps its place at index 1.
        Assert.Equal("Office fax", V50toV40.Address.CAbbr.Convert(v50Data.Address.AbbrCollection)(1).Name)
        Dim v32Data = V50toV32.CConvertDevice.DataDataToV32(v50Data, opt)
        Assert.Equal("bob", v32Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v32Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("Sales", V50toV32.Address.CAbbr.Convert(v50Data.Address.AbbrCollection)(0).Name)
        Dim v31Data As V31.CDeviceData = V50toV31.CConvertDevice.DataDataToV31(v50Data, opt)
        ' The V3.1 address list is replaced by the section converter's result before V3.0 and V2.3
        ' are built from it.
        v31Data.Address.AbbrCollection = V50toV31.Address.CAbbr.Convert(v50Data.Address.AbbrCollection)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        ' V2.0 is produced by its own direct call from v50Data rather than from v30Data.
        Dim v20Data As V20.CDeviceData = V50toV20.CConvertDevice.DataDataToV20(v50Data, opt)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub BlackOnlyPrintOfAUserFollowsTheBulkOption()
        Dim v50Data As V50.CDeviceData = V20toV50.CConvertDevice.DataDataToV50(V23ConvertTests.NewV20Data(), New CAppOption)
        ' EnablePrint2 takes string values. V3.1 has only the boolean IsEnablePrint, so a
        ' black-only right has to end up as either True or False.
        v50Data.Authentication.UserCollection(0).AuthUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"

        ' With a default option, the black-only right maps to no print right.
        Dim denied = V50toV31.CConvertDevice.DataDataToV31(v50Data, New CAppOption).Authentication.UserCollection(0).AuthUserSetting.FunctionLimit
        Assert.False(denied.IsEnablePrint)
        ' The two calls differ only in this option, and setting it maps the same black-only right
        ' to True.
        Dim allowed = V50toV31.CConvertDevice.DataDataToV31(v50Data, New CAppOption With {.BulkFunctionConvertBluckOnlyIsTrue = True}).Authentication.UserCollection(0).AuthUserSetting.FunctionLimit
        Assert.True(allowed.IsEnablePrint)
    End Sub

    <Fact>
    Public Sub MovingTracksStartsOnTheLastSlotAndStopsWhenSlotsRunOut()
        Dim tracks As V50.UserAuth.CTrackInfoCollection = V20toV50.CConvertDevice.DataDataToV50(V23ConvertTests.NewV20Data(), New CAppOption).Authentication.TrackCollection
        ' tracks(0) is Registered and a copy of it is appended, giving two V5.0 tracks, so
        ' CreateCollection builds a two-entry V3.1 destination from them.
        tracks(0).EditFlag = V50.Common.CEnumDefine.EEditFlag.Registered
        tracks.Add(tracks(0).Copy())
        Dim dest As V31.UserAuth.CTrackInfoCollection = V50toV31.UserAuth.CTrack.CreateCollection(tracks)
        ' Index 0 is Registered and index 1 is Appended with a blank name, so starting at 1, the
        ' last index, leaves exactly one open slot.
        dest(0).EditFlag = V31.Common.CEnumDefine.EEditFlag.Registered
        dest(1).EditFlag = V31.Common.CEnumDefine.EEditFlag.Appended
        dest(1).TrackSetting.TrackName = ""

        ' Both source tracks could fill that slot, but the count stops at 1 once it is used.
        Assert.Equal(1, V50toV31.UserAuth.CTrack.MoveCollection(tracks, dest, 1))
        Assert.Equal("Accounting", dest(1).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub TrackMovesIntoAnAddedLastEntryAndFillsNoMoreThanItsSlots()
        Dim v50Tracks As V50.UserAuth.CTrackInfoCollection = V20toV50.CConvertDevice.DataDataToV50(V23ConvertTests.NewV20Data(), New CAppOption).Authentication.TrackCollection
        v50Tracks(0).TrackSetting.TrackName = "Old"
        ' The single V5.0 track becomes an Appended entry named Old, so a successful move replaces
        ' the name.
        v50Tracks(0).EditFlag = V50.Common.CEnumDefine.EEditFlag.Appended
        ' Two V2.3 tracks for the one added entry, which is also the last one: the first fills it.
        Dim v23Tracks As V23.UserAuth.CTrackInfoCollection = V30ConvertTests.NewV23Data().Authentication.TrackCollection
        ' Adding the first V2.3 track a second time gives two sources for one slot.
        v23Tracks.Add(v23Tracks(0))

        ' Start 0 is both the first and the last index of the one-entry V5.0 list: one track
        ' moves, and Accounting overwrites Old.
        Assert.Equal(1, V23toV50.UserAuth.CTrack.MoveCollection(v23Tracks, v50Tracks, 0))
        Assert.Equal("Accounting", v50Tracks(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub UsersCheckedInFromTheLastEntryFillItsSlotAndNoFurther()
        ' The V5.0 list's last entry is the only Add slot from the start on: the first V2.0 user
        ' fills it, and the second finds no slot left.
        Dim opt As New CAppOption
        Dim users As V20.UserAuth.CUserInfoCollection = V23ConvertTests.NewV20Data().Authentication.UserCollection
        ' The destination is built from the same V2.0 users under the same option, so it holds two
        ' entries, alice then bob.
        Dim dest As V50.UserAuth.CUserInfoCollection = V20toV50.UserAuth.CUser.CreateCollection(users, opt)
        dest(1).EditFlag = V50.Common.CEnumDefine.EEditFlag.Appended
        dest(1).AuthUserSetting.UserName = "free"

        ' User moves take the option as a fourth argument. Start 1 is the last index, so alice
        ' takes the slot and the count is 1.
        Assert.Equal(1, V20toV50.UserAuth.CUser.MoveCollection(users, dest, 1, opt))
        Assert.Equal("alice", dest(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub AnAddressMoveStartingOnTheLastEntryFillsItAndStopsThere()
        ' Up through V3.0: the V5.0 list's only free slot is its last entry, and all three V2.0
        ' entries qualify for it.
        Dim v50Abbrs = V20toV50.CConvertDevice.DataDataToV50(V23ConvertTests.NewV20Data(), New CAppOption).Address.AbbrCollection
        ' The third entry is flagged Appended, and the source comes from a second NewV20Data call,
        ' so the write into index 2 shows as Sales replacing Scans.
        v50Abbrs(2).EditFlag = V50.Common.CEnumDefine.EEditFlag.Appended
        Assert.Equal(1, V20toV50.Address.CAbbr.MoveCollection(V23ConvertTests.NewV20Data().Address.AbbrCollection, v50Abbrs, 2))
        Assert.Equal("Sales", v50Abbrs(2).Name)

        ' Down to V3.1 likewise.
        Dim v31Abbrs = V50toV31.Address.CAbbr.Convert(v50Abbrs)
        v31Abbrs(2).EditFlag = V31.Common.CEnumDefine.EEditFlag.Modified
        v31Abbrs(2).Name = "Old"
        Assert.Equal(1, V50toV31.Address.CAbbr.MoveCollection(v50Abbrs, v31Abbrs, 2))
        Assert.Equal("Sales", v31Abbrs(2).Name)
    End Sub

    <Fact>
    Public Sub UsersAndTracksMovedFromTheLastEntryFillItsSlotAndNoFurther()
        ' Each move starts on the destination's last entry, its only slot, and both source
        ' entries qualify for it: the first fills it, the second finds no slot left.
        Dim opt As New CAppOption
        Dim v50Data As V50.CDeviceData = V20toV50.CConvertDevice.DataDataToV50(V23ConvertTests.NewV20Data(), opt)
        Dim tracks = v50Data.Authentication.TrackCollection
        tracks.Add(tracks(0).Copy())
        ' Both source lists are created from the two V5.0 tracks before tracks(1) is changed. They
        ' are flagged Registered for V3.2.2 and Appended for V4.01, and each flag still lets one
        ' track move.
        Dim v322Tracks = V50toV322.UserAuth.CTrack.CreateCollection(tracks)
        v322Tracks(0).EditFlag = V322.Common.CEnumDefine.EEditFlag.Registered
        v322Tracks(1).EditFlag = V322.Common.CEnumDefine.EEditFlag.Registered
        Dim v401Tracks = V50toV401.UserAuth.CTrack.CreateCollection(tracks)
        v401Tracks(0).EditFlag = V401.Common.CEnumDefine.EEditFlag.Appended
        v401Tracks(1).EditFlag = V401.Common.CEnumDefine.EEditFlag.Appended
        ' tracks(1) is reset to Modified with a blank name before each move, so each assert sees
        ' only that move's own write.
        tracks(1).EditFlag = V50.Common.CEnumDefine.EEditFlag.Modified
        tracks(1).TrackSetting.TrackName = ""
        Assert.Equal(1, V322toV50.UserAuth.CTrack.MoveCollection(v322Tracks, tracks, 1))
        Assert.Equal("Accounting", tracks(1).TrackSetting.TrackName)
        tracks(1).EditFlag = V50.Common.CEnumDefine.EEditFlag.Modified
        tracks(1).TrackSetting.TrackName = ""
        Assert.Equal(1, V401toV50.UserAuth.CTrack.MoveCollection(v401Tracks, tracks, 1))
        Assert.Equal("Accounting", tracks(1).TrackSetting.TrackName)

        ' Users up from V3.4 and V4.2, and down to V5.1.1s.
        Dim users = v50Data.Authentication.UserCollection
        ' Both V5.0 users are Registered before the V5.1.1s, V3.4 and V4.2 lists are derived from
        ' them.
        users(0).EditFlag = V50.Common.CEnumDefine.EEditFlag.Registered
        users(1).EditFlag = V50.Common.CEnumDefine.EEditFlag.Registered
        Dim v511sUsers = V50toV511s.UserAuth.CUser.CreateCollection(users, opt)
        ' Only the V5.1.1s list's last entry is marked Modified, and the move starts there.
        v511sUsers(1).EditFlag = V511s.Common.CEnumDefine.EEditFlag.Modified
        Assert.Equal(1, V50toV511s.UserAuth.CUser.MoveCollection(users, v511sUsers, 1, opt))
        Assert.Equal("alice", v511sUsers(1).AuthUserSetting.UserName)
        Dim v34Users = V50toV34.UserAuth.CUser.CreateCollection(users, opt)
        v34Users(0).EditFlag = V34.Common.CEnumDefine.EEditFlag.Registered
        v34Users(1).EditFlag = V34.Common.CEnumDefine.EEditFlag.Registered
        Dim v42Users = V50toV42.UserAuth.CUser.CreateCollection(users, opt)
        v42Users(0).EditFlag = V42.Common.CEnumDefine.EEditFlag.Registered
        v42Users(1).EditFlag = V42.Common.CEnumDefine.EEditFlag.Registered
        ' users(1) becomes the open slot, named free, only after v34Users and v42Users were
        ' created, and it is reset the same way before the V4.2 move.
        users(1).EditFlag = V50.Common.CEnumDefine.EEditFlag.Modified
        users(1).AuthUserSetting.UserName = "free"
        Assert.Equal(1, V34toV50.UserAuth.CUser.MoveCollection(v34Users, users, 1, opt))
        Assert.Equal("alice", users(1).AuthUserSetting.UserName)
        users(1).EditFlag = V50.Common.CEnumDefine.EEditFlag.Modified
        users(1).AuthUserSetting.UserName = "free"
        Assert.Equal(1, V42toV50.UserAuth.CUser.MoveCollection(v42Users, users, 1, opt))
        Assert.Equal("alice", users(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub PublicUserColourRightsFollowItsLimitsDownTheOlderFormats()
        Dim opt As New CAppOption
        Dim v50Data As V50.CDeviceData = V20toV50.CConvertDevice.DataDataToV50(V23ConvertTests.NewV20Data(), opt)
        ' limit is the V5.0 public user's FunctionLimit, so each assignment below changes v50Data
        ' before the conversions read it.
        Dim limit = v50Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
        limit.EnablePrint2 = "Off"
        limit.EnablePrintSend2 = "Off"
        limit.EnableCopy2 = "BlackOnly"
        limit.EnableScan2 = "BlackOnly"
        limit.EnableFaxSend2 = "Off"
        Dim v322User = V50toV322.CConvertDevice.DataDataToV322(v50Data, opt).Authentication.AuthSetting.PublicUserSetting
        Dim v345User = V50toV345.CConvertDevice.DataDataToV345(v50Data, opt).Authentication.AuthSetting.PublicUserSetting
        Dim v421User = V50toV421.CConvertDevice.DataDataToV421(v50Data, opt).Authentication.AuthSetting.PublicUserSetting
        Dim v422User = V50toV422.CConvertDevice.DataDataToV422(v50Data, opt).Authentication.AuthSetting.PublicUserSetting
        ' With EnablePrint2 and EnablePrintSend2 Off, none of V3.2.2, V3.4.5, V4.2.1 or V4.2.2
        ' grants colour print.
        Assert.False(v322User.ColorPrint.IsPrint Or v345User.ColorPrint.IsPrint Or v421User.ColorPrint.IsPrint Or v422User.ColorPrint.IsPrint)
        ' Black print is still granted in all four formats while EnableCopy2 is BlackOnly.
        Assert.True(v322User.BwPrint.IsPrint And v345User.BwPrint.IsPrint And v421User.BwPrint.IsPrint And v422User.BwPrint.IsPrint)
        ' Colour send is denied in both V3.0 and V4.2.1 with fax send Off and scan BlackOnly.
        Assert.False(V50toV30.CConvertDevice.DataDataToV30(v50Data, opt).Authentication.AuthSetting.PublicUserSetting.ColorSend.IsSend)
        Assert.False(v421User.ColorSend.IsSend)

        ' Worked case: with EnableCopy2 turned Off as well, V3.4.5 and V4.2.1 lose colour print,
        ' and V4.2.1 also loses black print. Copy was the only limit changed, so V4.2.1's black
        ' print right above followed the BlackOnly copy limit.
        limit.EnableCopy2 = "Off"
        v345User = V50toV345.CConvertDevice.DataDataToV345(v50Data, opt).Authentication.AuthSetting.PublicUserSetting
        v421User = V50toV421.CConvertDevice.DataDataToV421(v50Data, opt).Authentication.AuthSetting.PublicUserSetting
        Assert.False(v345User.ColorPrint.IsPrint Or v421User.ColorPrint.IsPrint Or v421User.BwPrint.IsPrint)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnFunctionLimitsUpFromV41()
        Dim v41Data = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DataDataToV41(V23ConvertTests.NewV20Data())
        ' The server setting allows the web browser while the public user's own limit does not.
        ' The V5.0 public user must keep False, so its limit is not taken from the server setting.
        v41Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = True
        v41Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = False
        Dim v50User = V41toV50.CConvertDevice.DataDataToV50(v41Data, New CAppOption).Authentication.AuthSetting.PublicUserSetting
        Assert.False(v50User.FunctionLimit.IsEnableWebBrowser)
    End Sub

End Class
