' Exercises the V4.1 converters: the V2.0 sample goes up to V4.1 in one call, and each older
' format is then produced from that graph and checked on one field. V4.01, V3.4.5, V3.4 and V3.2.2
' come straight from V4.1. V2.0 and V2.3 are reached by chaining V3.4, V4.0, V3.2, V3.1 and V3.0,
' and a direct V41toV20 call is checked as well. The remaining tests convert single V2.0 template
' entries through the section classes. They also check that MoveCollection writes into no more
' than the one slot the start index leaves open, both for users from V3.2.2 and for tracks into
' V5.3.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity

''' <summary>Part 049: V2.0 data up to V4.1, and V4.1 data down the formats that plug-in 001 writes.</summary>
Public Class V41ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV41AndDownThePluginsFormats()
        Dim v41Data As V41.CDeviceData = V20toV41.CConvertDevice.DataDataToV41(V23ConvertTests.NewV20Data())

        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V41.Address.CAbbr In v41Data.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("bob-pw", v41Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v41Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' Plug-in 001's ConvertToAllDataFormat: V4.01, V3.4.5, V3.4 and V3.2.2 straight from V4.1, then
        ' V3.4 on down through V4.0, V3.2, V3.1 and V3.0 to V2.0 and V2.3.
        Assert.Equal("sales@example.com", V41toV401.CConvertDevice.DataDataToV401(v41Data).Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice", V41toV345.CConvertDevice.DataDataToV345(v41Data).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V41toV322.CConvertDevice.DataDataToV322(v41Data).Authentication.TrackCollection(0).TrackSetting.TrackName)
        ' V3.4 is both a checked output and the input to V34toV40; every older format below hangs
        ' off this one result.
        Dim v34Data As V34.CDeviceData = V41toV34.CConvertDevice.DataDataToV34(v41Data)
        Dim v40Data As V40.CDeviceData = V34toV40.CConvertDevice.DataDataToV40(v34Data)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(V32toV31.CConvertDevice.DataDataToV31(V40toV32.CConvertDevice.DataDataToV32(v40Data)))
        Dim v20Data As V20.CDeviceData = V30toV20.CConvertDevice.DataDataToV20(v30Data)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("Accounting", v23Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' ConvertToV2DataFormat goes from V4.1 through V3.0 to V2.0.
        Dim direct As V20.CDeviceData = V41toV20.CConvertDevice.DataDataToV20(v41Data)
        ' The direct path still keeps entry order: index 2 is the box entry, with BoxID "7".
        Assert.Equal("7", direct.Address.AbbrCollection(2).SendConfiguration.AddressInfo.BoxMode.BoxID)
        Assert.Equal("alice-pw", direct.Authentication.UserCollection(0).AuthUserSetting.Password)
    End Sub

    <Fact>
    Public Sub TemplatesOfV20ReachV41ThroughTheSectionConverters()
        Dim source As V20.CDeviceData = V23ConvertTests.NewV20Data()
        ' With Nothing as the second argument the call still yields a converted user, just as the
        ' track converter below does.
        Dim user As V41.UserAuth.CUserInfo = V20toV41.UserAuth.CUser.ConvertItem(source.Authentication.UserCollection(0), Nothing)
        Assert.Equal("alice", user.AuthUserSetting.UserName)
        Dim track As V41.UserAuth.CTrackInfo = V20toV41.UserAuth.CTrack.ConvertItem(source.Authentication.TrackCollection(0), Nothing)
        Assert.Equal("Accounting", track.TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub AnEditedUserIsWrittenOverTheLastEntryWhenTheStartPointsAtIt()
        Dim v41Data As V41.CDeviceData = V20toV41.CConvertDevice.DataDataToV41(V23ConvertTests.NewV20Data())
        ' The source is the V3.2.2 user list derived from the same V4.1 data, so it holds alice
        ' then bob. dest is the live V4.1 list inside v41Data and is changed in place.
        Dim source As V322.UserAuth.CUserInfoCollection = V41toV322.CConvertDevice.DataDataToV322(v41Data).Authentication.UserCollection
        Dim dest As V41.UserAuth.CUserInfoCollection = v41Data.Authentication.UserCollection
        ' Appended marks index 1 as the open slot, and the placeholder name makes the overwrite
        ' visible.
        dest(1).EditFlag = V41.Common.CEnumDefine.EEditFlag.Appended
        dest(1).AuthUserSetting.UserName = "old"
        ' Both source users are edited, but the last entry is the one slot: the second is left out.
        source(0).EditFlag = V322.Common.CEnumDefine.EEditFlag.Modified
        source(1).EditFlag = V322.Common.CEnumDefine.EEditFlag.Appended

        ' Start index 1 is dest's last index, so only one slot is open. Source entries are taken
        ' in order: alice fills the slot, bob is left out, and the count is 1.
        Assert.Equal(1, V322toV41.UserAuth.CUser.MoveCollection(source, dest, 1))
        Assert.Equal("alice", dest(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub TracksMovedToV53FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source track fills it.
        Dim source As V41.UserAuth.CTrackInfoCollection = V20toV41.CConvertDevice.DataDataToV41(V23ConvertTests.NewV20Data()).Authentication.TrackCollection
        source(0).EditFlag = V41.Common.CEnumDefine.EEditFlag.Modified
        Dim dest As New V53.UserAuth.CTrackInfoCollection
        ' The one V5.3 destination entry is flagged Modified, and start 0 is its last index.
        dest.Add(New V53.UserAuth.CTrackInfo With {.EditFlag = V53.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V41toV53.UserAuth.CTrack.MoveCollection(source, dest, 0))
        Assert.Equal("Accounting", dest(0).TrackSetting.TrackName)
    End Sub

End Class
