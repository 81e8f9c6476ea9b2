' Checks V6.1 conversions by building V6.1 data from the V2.0 sample and reading the same user,
' track and abbreviation values back out of each format it is converted into. One test takes a
' single V6.1 object down several routes, one test converts V6.0 data up after setting two limit
' flags, and one test drives the V3.2-to-V6.1 MoveCollection methods against a list with one free
' slot. Each test builds its own data, so the tests share no state.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports ConvV60 = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity

''' <summary>Part 110: V2.0 data up to V6.1, V6.1 data down the part's own older formats, and V6.0 data up to V6.1.</summary>
Public Class V61ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV61AndDownTheOlderFormats()
        Dim opt As New CAppOption
        Dim v61Data As V61.CDeviceData = V20toV61.CConvertDevice.DataDatatoV61(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v61Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v61Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v61Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Assert.Equal("alice", V61toV54.CConvertDevice.DataDataToV54(v61Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V61toV422.CConvertDevice.DataDataToV422(v61Data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        ' The address list is converted separately with CAbbr.Convert and replaces the V3.1
        ' AbbrCollection. The email address asserted after the V2.3 step therefore comes through
        ' that list conversion.
        Dim v31Data As V31.CDeviceData = V61toV31.CConvertDevice.DataDataToV31(v61Data, opt)
        v31Data.Address.AbbrCollection = V61toV31.Address.CAbbr.Convert(v61Data.Address.AbbrCollection)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        ' V6.1 also goes straight to V2.0 without the V3.x and V2.3 steps. Reading user index 1
        ' checks that list order survives.
        Dim v20Data As V20.CDeviceData = V61toV20.CConvertDevice.DataDataToV20(v61Data, opt)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub FileUploadAndDownloadLimitsReachV61ApartFromV60()
        Dim opt As New CAppOption
        Dim v60Data As V60.CDeviceData = ConvV60.V20toV60.CConvertDevice.DataDatatoV60(V23ConvertTests.NewV20Data(), opt, False)
        ' Upload is set only on a user and download only on a track. The asserts can then tell
        ' whether either flag leaks across to the other kind of entry.
        v60Data.Authentication.UserCollection(0).AuthUserSetting.FunctionLimit.IsEnableFileUpload = True
        v60Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.IsEnableFileDownload = True

        Dim v61Data As V61.CDeviceData = V60toV61.CConvertDevice.DataDataToV61(v60Data, opt, False)

        ' The user must keep upload without gaining download, and the track the reverse. A
        ' converter that copied one flag into both would fail one of these four asserts.
        Dim userLimit = v61Data.Authentication.UserCollection(0).AuthUserSetting.FunctionLimit
        Assert.True(userLimit.IsEnableFileUpload)
        Assert.False(userLimit.IsEnableFileDownload)
        Dim trackLimit = v61Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit
        Assert.False(trackLimit.IsEnableFileUpload)
        Assert.True(trackLimit.IsEnableFileDownload)
    End Sub

    <Fact>
    Public Sub TracksAndUsersMovedFromV32ToV61FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' The V6.1 list's last entry is its only free slot: the first of two qualifying V3.2
        ' entries fills it, and the second finds no slot left.
        Dim opt As New CAppOption
        Dim v32Data As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.CConvertDevice.DataDataToV32(V31ConvertTests.NewV30Data())
        Dim tracks As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection = v32Data.Authentication.TrackCollection
        tracks(0).EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
        ' Adding the first track again puts the same object in the list twice. That gives two
        ' Modified entries competing for one slot.
        tracks.Add(tracks(0))
        ' The destination list is built from the two-entry list. Entry 0 is marked Deleted, and
        ' entry 1 becomes the free slot, named "free" so that an overwrite is visible.
        Dim destTracks As V61.UserAuth.CTrackInfoCollection = V32toV61.UserAuth.CTrack.CreateCollection(tracks)
        destTracks(0).EditFlag = V61.Common.CEnumDefine.EEditFlag.Deleted
        destTracks(1).EditFlag = V61.Common.CEnumDefine.EEditFlag.Modified
        destTracks(1).TrackSetting.TrackName = "free"
        ' Starting at index 1 skips the Deleted entry. A return of 1 means the second Accounting
        ' entry found no place.
        Assert.Equal(1, V32toV61.UserAuth.CTrack.MoveCollection(tracks, destTracks, 1))
        Assert.Equal("Accounting", destTracks(1).TrackSetting.TrackName)

        Dim users As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection = v32Data.Authentication.UserCollection
        users(0).EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
        users(1).EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
        Dim destUsers As V61.UserAuth.CUserInfoCollection = V32toV61.UserAuth.CUser.CreateCollection(users, opt)
        destUsers(0).EditFlag = V61.Common.CEnumDefine.EEditFlag.Deleted
        destUsers(1).EditFlag = V61.Common.CEnumDefine.EEditFlag.Appended
        destUsers(1).AuthUserSetting.UserName = "free"
        ' alice, the first qualifying user, fills slot 1, and bob stays unmoved.
        Assert.Equal(1, V32toV61.UserAuth.CUser.MoveCollection(users, destUsers, 1, opt))
        Assert.Equal("alice", destUsers(1).AuthUserSetting.UserName)
    End Sub

End Class
