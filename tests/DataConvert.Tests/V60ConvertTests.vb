' Drives the V6.0 converters from test fixtures and checks that known values survive each
' conversion. The round-trip test builds V6.0 data from the V2.0 fixture of V23ConvertTests, then
' reads that one object into older formats, some directly and some through a V3.0 and V2.3 chain.
' The other tests build small objects by hand to check the derived authentication mode, that a
' security copy is independent of its source, how MoveCollection fills one pre-placed slot, and
' where an Active Directory domain with an empty entry lands. The class holds no fields, so the
' tests share no state.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity

''' <summary>Part 104: V2.0 data up to V6.0, and V6.0 data down the part's own older formats.</summary>
Public Class V60ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV60AndDownTheOlderFormats()
        Dim opt As New CAppOption
        ' The expected Sales, bob-pw and Accounting are the fixture's values, so these checks show
        ' that the first address, the second user's password and the first track carried over.
        Dim v60Data As V60.CDeviceData = V20toV60.CConvertDevice.DataDatatoV60(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v60Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v60Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v60Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' Every down-conversion reads the same v60Data, and the later assertions still expect the
        ' fixture's values from it.
        Assert.Equal("alice", V60toV52.CConvertDevice.DataDataToV52(v60Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V60toV41.CConvertDevice.DataDataToV41(v60Data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Dim v30Data As V30.CDeviceData = V60toV30.CConvertDevice.DataDataToV30(v60Data, opt)
        ' The V3.0-to-V2.3 step takes no option, so V2.3 is reached in two hops, with alice's
        ' password checked at the end.
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V60toV20.CConvertDevice.DataDataToV20(v60Data, opt)
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub V60DeviceAndExtensionServerAuthWithAccountTrackingIsADeviceServerTrackMode()
        Dim setting As New V60.UserAuth.CAuthSetting
        setting.AuthMode.AuthType = "DeviceAndExtServer"
        setting.TrackMode.TrackType = "AccountPassword"

        ' AuthenticateMode is never assigned here, so DeviceServerTrack must come from the two
        ' type strings set above.
        Assert.Equal(V60.UserAuth.CAuthSetting.EAuthMode.DeviceServerTrack, setting.AuthenticateMode)
    End Sub

    <Fact>
    Public Sub V60SecurityCopyKeepsItsOwnHddOverwrite()
        Dim security As New V60.AdminSetting.Permanent.CSecurity
        ' Editing the copy must leave the original at its default Off, and Equals must then
        ' compare contents and report a difference.
        Dim edited As V60.AdminSetting.Permanent.CSecurity = security.Copy()
        edited.HddOverwrite.HddOverwrite = "On"

        Assert.Equal("Off", security.HddOverwrite.HddOverwrite)
        Assert.False(security.Equals(edited))
    End Sub

    <Fact>
    Public Sub TracksAndUsersMovedToV60FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' One destination slot, the start on it: the first qualifying source entry fills it, the others are left.
        Dim v30Data As V30.CDeviceData = V31ConvertTests.NewV30Data()
        v30Data.Authentication.TrackCollection(0).EditFlag = V30.Common.CEnumDefine.EEditFlag.Registered
        For Each user As V30.UserAuth.CUserInfo In v30Data.Authentication.UserCollection
            user.EditFlag = V30.Common.CEnumDefine.EEditFlag.Appended
        Next
        Dim second As New V30.UserAuth.CTrackInfo
        second.TrackSetting.TrackName = "Sales"
        second.EditFlag = V30.Common.CEnumDefine.EEditFlag.Registered
        ' The added Sales track is Registered like Accounting, so two source tracks compete for
        ' the single destination slot.
        v30Data.Authentication.TrackCollection.Add(second)
        Dim tracks As New V60.UserAuth.CTrackInfoCollection
        tracks.Add(New V60.UserAuth.CTrackInfo With {.EditFlag = V60.Common.CEnumDefine.EEditFlag.Appended})
        ' Start index 0 points at the one Appended slot; the expected result is 1, with that slot
        ' holding Accounting.
        Assert.Equal(1, V30toV60.UserAuth.CTrack.MoveCollection(v30Data.Authentication.TrackCollection, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)

        Dim users As New V60.UserAuth.CUserInfoCollection
        users.Add(New V60.UserAuth.CUserInfo With {.EditFlag = V60.Common.CEnumDefine.EEditFlag.Appended})
        ' Users take a CAppOption as well; with every user Appended, alice, the first one, is
        ' expected in the slot.
        Assert.Equal(1, V30toV60.UserAuth.CUser.MoveCollection(v30Data.Authentication.UserCollection, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub ActiveDirectoryDomainWithEmptyEntryConvertsUnregisteredToV60()
        Dim v30Data As V30.CDeviceData = V31ConvertTests.NewV30Data()
        v30Data.Authentication.AuthSetting.AuthMode.AuthType = "Server"
        Dim server = v30Data.Authentication.AuthSetting.AuthMode.ServerSetting
        server.ServerType = "ActiveDirectory"
        server.ActiveDirectoryDomainInfoList.Add(New V30.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = "2", .Entry = "", .ActiveDirectoryDomain = "branch.example"})

        ' The added domain has Index 2 and an empty Entry, and the test expects it as the second
        ' server-list item, with its domain as ServerName and IsEntryInfo False.
        Dim servers = V30toV60.CConvertDevice.DataDatatoV60(v30Data, New CAppOption, False).Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
        Assert.Equal("branch.example", servers(1).ServerName)
        Assert.False(servers(1).IsEntryInfo)
    End Sub

End Class
