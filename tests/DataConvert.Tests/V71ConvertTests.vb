' Uses xUnit facts to take V2.0 data up to V7.1 and then down to many older formats, each checked
' on one address, user or track field. Below V3.4 it follows a nested chain of single-step
' converters down to V3.0, V2.3 and V2.0. Other facts check several things: public-user limits
' stay apart from server limits across V6.0, V7.1 and V6.6; an Active Directory domain with no
' entry becomes a non-entry authentication server; MoveCollection in several directions moves one
' entry into a single slot at the start index; and black-only or absent copy rights give no colour
' print below V7.1.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity

''' <summary>Part 077: V2.0 data up to V7.1, and V7.1 data down the formats plug-in 035 saves.</summary>
Public Class V71ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV71AndDownTheOlderFormats()
        Dim opt As New CAppOption
        ' This V7.1 object is the source for every downward call in this test.
        Dim v71Data As V71.CDeviceData = V20toV71.CConvertDevice.DataDatatoV71(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v71Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v71Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v71Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' These are direct downward targets, each read on one field: V7.0 on addresses, V6.1.2 and
        ' V4.2 on users, and V5.1.5s on tracks.
        Assert.Equal("Sales", V71toV70.CConvertDevice.DataDatatoV70(v71Data, opt, False).Address.AbbrCollection(0).Name)
        Assert.Equal("alice", V71toV612.CConvertDevice.DataDatatoV612(v71Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V71toV515s.CConvertDevice.DataDatatoV515s(v71Data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("bob", V71toV42.CConvertDevice.DataDataToV42(v71Data, opt).Authentication.UserCollection(1).AuthUserSetting.UserName)

        ' The plug-in's chain below V3.4: V3.4 -> V4.0 -> V3.2 -> V3.1 -> V3.0 -> V2.3 and V2.0.
        Dim v34Data = V71toV34.CConvertDevice.DataDataToV34(v71Data, opt)
        ' The nested calls run innermost first (V3.4 to V4.0, then V3.2, V3.1 and V3.0), and none
        ' of these steps takes the app option.
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(V32toV31.CConvertDevice.DataDataToV31(
            V40toV32.CConvertDevice.DataDataToV32(V34toV40.CConvertDevice.DataDataToV40(v34Data))))
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        ' V2.0 is reached twice in this test: here from the chained V3.0 data, and below through a
        ' single V7.1 to V2.0 call.
        Assert.Equal("Accounting", V30toV20.CConvertDevice.DataDataToV20(v30Data).Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v20Data As V20.CDeviceData = V71toV20.CConvertDevice.DataDataToV20(v71Data, opt)
        ' The e-mail destination must survive the direct V7.1 to V2.0 path.
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub ThePublicUserKeepsItsOwnLimitsFromV60()
        Dim opt As New CAppOption
        Dim v60Data = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V20toV60.CConvertDevice.DataDatatoV60(V23ConvertTests.NewV20Data(), opt, False)
        ' The server and public values are set opposite each other. A converter that copied the
        ' server value into the public user would turn the expected False into True.
        v60Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableScan = "True"
        v60Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan = "False"

        Dim v71User = V60toV71.CConvertDevice.DataDatatoV71(v60Data, opt, False).Authentication.AuthSetting.PublicUserSetting
        Assert.Equal("False", v71User.FunctionLimit.EnableScan)

        ' And back down from V7.1.
        Dim v71Data = V60toV71.CConvertDevice.DataDatatoV71(v60Data, opt, False)
        ' The server scan limit is on again at V7.1, so a V6.6 public user showing False can only
        ' have come from its own limit.
        v71Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableScan = "True"
        Assert.Equal("False", V71toV66.CConvertDevice.DataDatatoV66(v71Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
    End Sub

    <Fact>
    Public Sub ActiveDirectoryDomainWithEmptyEntryConvertsUnregisteredFromV31()
        Dim v31Data = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.CConvertDevice.DataDataToV31(V31ConvertTests.NewV30Data())
        ' Server authentication with an Active Directory server type makes the domain list the
        ' input for the V7.1 authentication server list.
        v31Data.Authentication.AuthSetting.AuthMode.AuthType = "Server"
        Dim server = v31Data.Authentication.AuthSetting.AuthMode.ServerSetting
        server.ServerType = "ActiveDirectory"
        ' The added domain sets only Index 2, an Entry with no value, and a domain name.
        server.ActiveDirectoryDomainInfoList.Add(New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = "2", .Entry = "", .ActiveDirectoryDomain = "branch.example"})

        ' The asserts read the second element of the converted server list. It must carry the
        ' domain as ServerName and report IsEntryInfo False, since the domain's Entry was left
        ' unfilled.
        Dim servers = V31toV71.CConvertDevice.DataDatatoV71(v31Data, New CAppOption).Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
        Assert.Equal("branch.example", servers(1).ServerName)
        Assert.False(servers(1).IsEntryInfo)
    End Sub

    <Fact>
    Public Sub MoveCollectionFillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: the first qualifying source entry fills it, the others are left.
        Dim v322Abbrs = V322ConvertTests.NewV322Data().Address.AbbrCollection
        ' All V3.2.2 entries are marked Registered, so each one qualifies for V322toV71.
        For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr In v322Abbrs
            abbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
        Next
        Dim abbrs As New V71.Address.CAbbrCollection
        ' This time the lone V7.1 slot is Appended.
        abbrs.Add(New V71.Address.CAbbr With {.EditFlag = V71.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V322toV71.Address.CAbbr.MoveCollection(v322Abbrs, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)

        Dim v40Users = V40ConvertTests.NewV40Data().Authentication.UserCollection
        ' V4.0 users are marked Appended. The destination slot is Appended too, and index 0 is the
        ' start.
        For Each user As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo In v40Users
            user.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
        Next
        Dim users As New V71.UserAuth.CUserInfoCollection
        users.Add(New V71.UserAuth.CUserInfo With {.EditFlag = V71.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V40toV71.UserAuth.CUser.MoveCollection(v40Users, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
        Dim v322Users = V322ConvertTests.NewV322Data().Authentication.UserCollection
        ' The same one-slot check is run with V3.2.2 users as the source.
        For Each user As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo In v322Users
            user.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
        Next
        Dim usersFromV322 As New V71.UserAuth.CUserInfoCollection
        usersFromV322.Add(New V71.UserAuth.CUserInfo With {.EditFlag = V71.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V322toV71.UserAuth.CUser.MoveCollection(v322Users, usersFromV322, 0, New CAppOption))
        Assert.Equal("alice", usersFromV322(0).AuthUserSetting.UserName)

        ' Down to V5.3 too: one destination slot, the start on it, two V7.1 users.
        Dim v71Users = V20toV71.CConvertDevice.DataDatatoV71(V23ConvertTests.NewV20Data(), New CAppOption, False).Authentication.UserCollection
        ' Every V7.1 user is marked Registered, so both alice and bob qualify for the single V5.3
        ' slot; only alice gets in.
        For Each user As V71.UserAuth.CUserInfo In v71Users
            user.EditFlag = V71.Common.CEnumDefine.EEditFlag.Registered
        Next
        Dim v53Users As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
        v53Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V71toV53.UserAuth.CUser.MoveCollection(v71Users, v53Users, 0, New CAppOption))
        Assert.Equal("alice", v53Users(0).AuthUserSetting.UserName)
        ' Down from V7.1: one destination slot, the start on it, two qualifying users.
        Dim v71UsersToV66 = V20toV71.CConvertDevice.DataDatatoV71(V23ConvertTests.NewV20Data(), New CAppOption, False).Authentication.UserCollection
        ' The source users are marked Appended this time, against one Appended V6.6 slot.
        For Each user As V71.UserAuth.CUserInfo In v71UsersToV66
            user.EditFlag = V71.Common.CEnumDefine.EEditFlag.Appended
        Next
        Dim v66Users As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
        v66Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V71toV66.UserAuth.CUser.MoveCollection(v71UsersToV66, v66Users, 0, New CAppOption))
        Assert.Equal("alice", v66Users(0).AuthUserSetting.UserName)
        ' Addresses down to V6.3: one destination slot, the start on it, two V7.1 entries.
        Dim v71Abbrs = V20toV71.CConvertDevice.DataDatatoV71(V23ConvertTests.NewV20Data(), New CAppOption, False).Address.AbbrCollection
        ' A copy of the first entry is appended so the source holds at least two entries competing
        ' for the lone V6.3 slot.
        v71Abbrs.Add(v71Abbrs(0).Copy())
        For Each abbr As V71.Address.CAbbr In v71Abbrs
            abbr.EditFlag = V71.Common.CEnumDefine.EEditFlag.Registered
        Next
        Dim v63Abbrs As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
        v63Abbrs.Add(New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered})
        ' Start 0 and one slot mean a count of 1, with Sales as the entry moved.
        Assert.Equal(1, V71toV63.Address.CAbbr.MoveCollection(v71Abbrs, v63Abbrs, 0))
        Assert.Equal("Sales", v63Abbrs(0).Name)
    End Sub

    <Fact>
    Public Sub NewAndUnchangedUsersMovedDownToV62FillItsNewAndModifiedSlots()
        ' A new and an unchanged V7.1 user onto a V6.2 list with a new and a modified slot.
        Dim opt As New CAppOption
        Dim users = V20toV71.CConvertDevice.DataDatatoV71(V23ConvertTests.NewV20Data(), opt, False).Authentication.UserCollection
        ' alice is new (Appended) and bob unchanged (Registered). The V6.2 list offers an Appended
        ' slot followed by a Modified slot.
        users(0).EditFlag = V71.Common.CEnumDefine.EEditFlag.Appended
        users(1).EditFlag = V71.Common.CEnumDefine.EEditFlag.Registered
        Dim v62Users As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection
        v62Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended})
        v62Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified})
        ' With start 0, two slots and two qualifying users, the count is 2 and order is kept:
        ' alice goes into the first slot and bob into the second.
        Assert.Equal(2, V71toV62.UserAuth.CUser.MoveCollection(users, v62Users, 0, opt))
        Assert.Equal("alice", v62Users(0).AuthUserSetting.UserName)
        Assert.Equal("bob", v62Users(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub PublicUserGetsNoColourPrintFromBlackOnlyOrAllOffLimitsBelowV71()
        ' Black-only copying gives black-and-white printing and no colour; all print-type limits off give neither.
        Dim opt As New CAppOption
        Dim v71Data As V71.CDeviceData = V20toV71.CConvertDevice.DataDatatoV71(V23ConvertTests.NewV20Data(), opt, False)
        Dim limit = v71Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
        ' Print and print-send are off in both rounds, so copy is the only print-type limit that
        ' varies.
        limit.EnablePrint2 = "Off"
        limit.EnablePrintSend2 = "Off"
        For Each copy In {"BlackOnly", "Off"}
            limit.EnableCopy2 = copy
            ' Each round converts again into four older formats that express the public user's
            ' rights as ColorPrint and BwPrint flags.
            Dim v322User = V71toV322.CConvertDevice.DataDataToV322(v71Data, opt).Authentication.AuthSetting.PublicUserSetting
            Dim v345User = V71toV345.CConvertDevice.DataDataToV345(v71Data, opt).Authentication.AuthSetting.PublicUserSetting
            Dim v421User = V71toV421.CConvertDevice.DataDataToV421(v71Data, opt).Authentication.AuthSetting.PublicUserSetting
            Dim v422User = V71toV422.CConvertDevice.DataDataToV422(v71Data, opt).Authentication.AuthSetting.PublicUserSetting
            ' Or is the non-short-circuit Boolean operator, so every one of the four formats must
            ' lack colour print.
            Assert.False(v322User.ColorPrint.IsPrint Or v345User.ColorPrint.IsPrint Or v421User.ColorPrint.IsPrint Or v422User.ColorPrint.IsPrint)
            ' For BlackOnly, all four formats must allow B/W print. For Off, the conjunction must
            ' be False, and a single format denying B/W print is enough to satisfy that.
            Assert.Equal(copy = "BlackOnly", v322User.BwPrint.IsPrint And v345User.BwPrint.IsPrint And v421User.BwPrint.IsPrint And v422User.BwPrint.IsPrint)
        Next
    End Sub

End Class
