' Converts a V4.0 address book, tracks and users to Thm3 collections with the per-part
' CreateCollection converters and back, checking fields and edit flags on each side. Tracks are
' converted before users because user conversion takes the track collection and links each user to
' a track by name. MoveCollection in each direction is checked to fill free slots from a start
' index and return how many records it moved. The last test checks how CABUDeviceInformation reads
' its string switches.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports Thm3 = DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3
Imports DRADEVIO.bt.psa.v2.Thm3Ph10DataConvert

''' <summary>Part 093: V4.0 address book, users and tracks to a Thames3 device's data and back.</summary>
Public Class Thm3Ph10ConvertTests

    <Fact>
    Public Sub V40DataGoesToThames3AndBack()
        Dim v40Data As V40.CDeviceData = V40ConvertTests.NewV40Data()
        ' Gives the first user the name of the sample's first track so the converted user links to
        ' it.
        v40Data.Authentication.UserCollection(0).AuthUserSetting.TrackName = "Accounting"
        ' Device information with nothing set is passed to the address book conversion, together
        ' with the G3 fax type choice.
        Dim info As New Thm3.ABU.Data.Info.Parameter.CABUDeviceInformation

        Dim abbrs As Thm3.ABU.Data.CABUDataCollection = V40ToThm3Ph10.Abbr.CAbbr.CreateCollection(v40Data.Address.AbbrCollection, info, V40ToThm3Ph10.Abbr.CAbbr.SelectFaxType.IsG3)
        Dim tracks As Thm3.Auth.Data.CTrackDataCollection = V40ToThm3Ph10.Auth.CTrack.CreateCollection(v40Data.Authentication.TrackCollection)
        Dim users As Thm3.Auth.Data.CUserDataCollection = V40ToThm3Ph10.Auth.CUser.CreateCollection(v40Data.Authentication.UserCollection, tracks)

        Assert.Equal("Sales", abbrs(0).Info.TanName)
        Assert.Equal("sales@example.com", abbrs(0).Abbr.SendInfo.EmailToPC.Address)
        ' EditMode is compared as an Integer, so the enum value is converted with CInt.
        Assert.Equal(CInt(Thm3.ABU.Data.Info.CABUDataInfo.EEditMode.Add), abbrs(0).EditMode)
        Assert.Equal("Accounting", tracks(0).TrackName)
        Assert.Equal("bob-pw", users(1).UserPassword)
        ' A converted user is a new record on the device, linked to its track by name.
        Assert.Equal(DRADEVIO.bt.psa.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.Appended, users(0).EditFlag)
        ' A record flagged Appended counts as one to add.
        Assert.True(users(0).IsAddData())
        Assert.Equal("Accounting", users(0).BelongTrackName)

        ' The reverse converters take only the Thm3 collections, with no device information or
        ' tracks.
        Dim backAbbrs As V40.Address.CAbbrCollection = Thm3Ph10ToV40.Abbr.CAbbr.CreateCollection(abbrs)
        Dim backUsers As V40.UserAuth.CUserInfoCollection = Thm3Ph10ToV40.Auth.CUser.CreateCollection(users)
        Dim backTracks As V40.UserAuth.CTrackInfoCollection = Thm3Ph10ToV40.Auth.CTrack.CreateCollection(tracks)

        Assert.Equal("Sales", backAbbrs(0).Name)
        Assert.Equal("sales@example.com", backAbbrs(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        ' A Thm3 entry in Add mode comes back as an Appended V4.0 record.
        Assert.Equal(V40.Common.CEnumDefine.EEditFlag.Appended, backAbbrs(0).EditFlag)
        Assert.Equal("alice-pw", backUsers(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", backTracks(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub UsersMovedEitherWayFillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' Two users to move, one free slot, the start on it: the first user fills it.
        Dim v40Data As V40.CDeviceData = V40ConvertTests.NewV40Data()
        Dim tracks As Thm3.Auth.Data.CTrackDataCollection = V40ToThm3Ph10.Auth.CTrack.CreateCollection(v40Data.Authentication.TrackCollection)
        Dim users As Thm3.Auth.Data.CUserDataCollection = V40ToThm3Ph10.Auth.CUser.CreateCollection(v40Data.Authentication.UserCollection, tracks)

        Dim v40Users As New V40.UserAuth.CUserInfoCollection
        ' One Appended V4.0 record is the only slot, and the start index is 0.
        v40Users.Add(New V40.UserAuth.CUserInfo With {.EditFlag = V40.Common.CEnumDefine.EEditFlag.Appended})
        ' The return value is the number of users moved: two candidates, but one slot, so 1.
        Assert.Equal(1, Thm3Ph10ToV40.Auth.CUser.MoveCollection(users, v40Users, 0))
        Assert.Equal("alice", v40Users(0).AuthUserSetting.UserName)

        For Each user As V40.UserAuth.CUserInfo In v40Data.Authentication.UserCollection
            ' Marking every V4.0 user Modified makes them all candidates to move.
            user.EditFlag = V40.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim slots As New Thm3.Auth.Data.CUserDataCollection
        ' A NotRegistered Thm3 record is a free slot.
        slots.Add(New Thm3.Auth.Data.Info.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.NotRegistered})
        ' Again two candidates and one slot from index 0, so exactly one user moves.
        Assert.Equal(1, V40ToThm3Ph10.Auth.CUser.MoveCollection(v40Data.Authentication.UserCollection, slots, 0, tracks))
        Assert.Equal("alice", slots(0).UserName)
    End Sub

    ''' <summary>
    ''' The device information the conversion is handed: e-mail and network fax each read their own
    ''' switches, and a negative pause limit (which the device may hold) reads as unset.
    ''' </summary>
    <Fact>
    Public Sub Thames3DeviceInformationReadsEachModesOwnSwitchesAndANegativePauseLimitAsUnset()
        ' The LAN_FAX switch is off while e-mail stays on, and MODE795_07 holds a negative pause
        ' limit.
        Dim info As New Thm3.ABU.Data.Info.Parameter.CABUDeviceInformation With {.LAN_FAX = "0", .MODE476_0 = "0", .MODE795_07 = "-1"}
        Assert.True(info.IsEnabledComMode("E-mail", False))
        Assert.False(info.IsEnabledComMode("LAN-FAX", False))
        ' A negative pause limit comes back as MODE_NOTHING.
        Assert.Equal(Thm3.ABU.Data.Info.Parameter.CABUDeviceInformation.MODE_NOTHING, info.GetPauseLimit())
    End Sub

End Class
