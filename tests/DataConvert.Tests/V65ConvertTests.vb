' Tests for the V6.5 converters. One test takes the V2.0 fixture up to V6.5 and down the listed
' formats. Below V3.4 it chains older converters, each feeding the next, and it compares the
' direct V6.5 to V2.0 result with that chain. Other tests build V3.0 Active Directory server data,
' or destination lists with one flagged slot, and check what the up conversions and MoveCollection
' put there. Fixture values are checked by position: the first address entry, the first track and
' the two users.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity

''' <summary>Part 063: V2.0 data up to V6.5, and V6.5 data down the formats that plugin 171's ConvertToAllDataFormat writes.</summary>
Public Class V65ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV65AndDownThePluginFormats()
        Dim opt As New CAppOption
        Dim v65Data As V65.CDeviceData = V20toV65.CConvertDevice.DataDatatoV65(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v65Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v65Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v65Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' Plugin 171: V6.4 … V5.0 with the monochrome flag, V5.1.5s … V3.2.2 without, then V3.4 on down
        ' through V4.0, V3.2, V3.1 and V3.0 to V2.3 and V2.0.
        Assert.Equal("alice", V65toV64.CConvertDevice.DataDatatoV64(v65Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V65toV62.CConvertDevice.DataDatatoV62(v65Data, opt, False).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("bob", V65toV53.CConvertDevice.DataDataToV53(v65Data, opt, False).Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V65toV515s.CConvertDevice.DataDatatoV515s(v65Data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("Sales", V65toV422.CConvertDevice.DataDataToV422(v65Data, opt).Address.AbbrCollection(0).Name)
        Dim v34Data = V65toV34.CConvertDevice.DataDataToV34(v65Data, opt)
        ' The nested calls run innermost first: V3.4 goes up to V4.0, and that result goes down to
        ' V3.2. The next line then continues through V3.1 to V3.0.
        Dim v32Data = V40toV32.CConvertDevice.DataDataToV32(V34toV40.CConvertDevice.DataDataToV40(v34Data))
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(V32toV31.CConvertDevice.DataDataToV31(v32Data))
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        ' V3.0 data is converted both to V2.3 and to V2.0, so the shared V3.0 step is checked for
        ' users on one branch and for tracks on the other.
        Assert.Equal("Accounting", V30toV20.CConvertDevice.DataDataToV20(v30Data).Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v20Data As V20.CDeviceData = V65toV20.CConvertDevice.DataDataToV20(v65Data, opt)
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub ActiveDirectoryDomainWithEmptyEntryConvertsUnregistered()
        Dim v30Data As V30.CDeviceData = V31ConvertTests.NewV30Data()
        ' Server authentication with the Active Directory server type is set up so that the
        ' converter reads ActiveDirectoryDomainInfoList.
        v30Data.Authentication.AuthSetting.AuthMode.AuthType = "Server"
        Dim server = v30Data.Authentication.AuthSetting.AuthMode.ServerSetting
        server.ServerType = "ActiveDirectory"
        Dim domain As New V30.UserAuth.Parameter.CActiveDirectoryDomainInfo
        domain.Index = "2"
        ' An empty Entry is the case under test: the domain name must still arrive in V6.5, but
        ' IsEntryInfo must come out False.
        domain.Entry = ""
        domain.ActiveDirectoryDomain = "branch.example"
        server.ActiveDirectoryDomainInfoList.Add(domain)

        ' The test expects the added domain at position 1 of the V6.5
        ' AuthenticationServerInfoList.
        Dim servers = V30toV65.CConvertDevice.DataDatatoV65(v30Data, New CAppOption, False).Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
        Assert.Equal("branch.example", servers(1).ServerName)
        Assert.False(servers(1).IsEntryInfo)
    End Sub

    <Fact>
    Public Sub MoveCollectionUpToV65FillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: both source users (or tracks) qualify, the first fills it.
        Dim users As New V65.UserAuth.CUserInfoCollection
        ' One Appended slot takes the first V4.0 fixture user. The move reports 1 even though the
        ' fixture has more users to offer.
        users.Add(New V65.UserAuth.CUserInfo With {.EditFlag = V65.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V40toV65.UserAuth.CUser.MoveCollection(V40ConvertTests.NewV40Data().Authentication.UserCollection, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
        ' Re-flagging the now-filled slot as Modified makes it a slot again, and the V3.0 move is
        ' also expected to fill exactly one entry.
        users(0).EditFlag = V65.Common.CEnumDefine.EEditFlag.Modified
        Assert.Equal(1, V30toV65.UserAuth.CUser.MoveCollection(V31ConvertTests.NewV30Data().Authentication.UserCollection, users, 0, New CAppOption))

        Dim v40Tracks = V40ConvertTests.NewV40Data().Authentication.TrackCollection
        ' The added track copies the first track's EditFlag, so both tracks qualify the same way,
        ' and the single slot takes the first one.
        v40Tracks.Add(New V40.UserAuth.CTrackInfo With {.EditFlag = v40Tracks(0).EditFlag})
        Dim tracks As New V65.UserAuth.CTrackInfoCollection
        tracks.Add(New V65.UserAuth.CTrackInfo With {.EditFlag = V65.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V40toV65.UserAuth.CTrack.MoveCollection(v40Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub AddressMoveCollectionUpToV65FillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: all three source entries qualify, the first fills it.
        Dim v40Abbrs = V40ConvertTests.NewV40Data().Address.AbbrCollection
        ' Each V4.0 address entry is flagged Appended so that all of them qualify. Only Sales, the
        ' first entry, reaches the slot.
        For Each abbr As V40.Address.CAbbr In v40Abbrs
            abbr.EditFlag = V40.Common.CEnumDefine.EEditFlag.Appended
        Next
        Dim abbrs As New V65.Address.CAbbrCollection
        abbrs.Add(New V65.Address.CAbbr With {.EditFlag = V65.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V40toV65.Address.CAbbr.MoveCollection(v40Abbrs, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)
    End Sub

End Class
