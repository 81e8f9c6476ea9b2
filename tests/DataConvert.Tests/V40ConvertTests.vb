' Verifies the V4.0 converter set: the V2.0 sample goes up to V4.0 in one call, then down through
' V3.2, V3.1 and V3.0 to both V2.0 and V2.3. A direct V4.0-to-V2.0 conversion is checked
' alongside. NewV40Data supplies the starting graph for the round-trip and track-move tests. One
' test enters from V3.1, built from the V3.0 sample in V31ConvertTests, and another drives the
' V32toV40 track MoveCollection with EditFlag values set by hand.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity

''' <summary>Part 072: V2.0 data up to V4.0, and V4.0 data down the chain that plug-in 172 and the newer converters call.</summary>
Public Class V40ConvertTests

    ''' <summary>
    ''' Friend Shared, so other test classes in the same assembly can also start from V4.0 data.
    ''' </summary>
    Friend Shared Function NewV40Data() As V40.CDeviceData
        Return V20toV40.CConvertDevice.DataDataToV40(V23ConvertTests.NewV20Data())
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV40AndDownTheChainToV20()
        Dim v40Data As V40.CDeviceData = NewV40Data()

        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V40.Address.CAbbr In v40Data.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("bob", v40Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v40Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' The order of the plug-in's ConvertToAllDataFormat: V4.0, V3.2, V3.1, V3.0, then V2.0 and V2.3.
        Dim v32Data As V32.CDeviceData = V40toV32.CConvertDevice.DataDataToV32(v40Data)
        Assert.Equal("sales@example.com", v32Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v32Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        ' Only the second user's flag is pinned after the downgrade; the first user's flag is left
        ' unchecked.
        Assert.Equal(V32.Common.CEnumDefine.EEditFlag.Appended, v32Data.Authentication.UserCollection(1).EditFlag)
        Assert.Equal("10", v32Data.Authentication.TrackCollection(0).TrackSetting.TrackID)
        ' A V3.2 user with counters gets the twenty licence groups, numbered "1" to "20".
        Assert.Equal("20", v32Data.Authentication.UserCollection(0).AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(19).ReferGroupNo)

        ' Each step accepts only the previous step's type, so the order V3.2, V3.1, V3.0 is fixed.
        ' v30Data then feeds both the V2.0 and the V2.3 converters.
        Dim v31Data As V31.CDeviceData = V32toV31.CConvertDevice.DataDataToV31(v32Data)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v20Data As V20.CDeviceData = V30toV20.CConvertDevice.DataDataToV20(v30Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)

        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob-pw", v20Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("7", v23Data.Address.AbbrCollection(2).SendConfiguration.AddressInfo.BoxMode.BoxID)

        ' ConvertToV2DataFormat goes straight from V4.0 to V2.0.
        Dim direct As V20.CDeviceData = V40toV20.CConvertDevice.DataDataToV20(v40Data)
        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V20.Address.CAbbr In direct.Address.AbbrCollection Select a.Name).ToArray())
        ' AuthNo comes through as the string "2" for the second user, bob.
        Assert.Equal("2", direct.Authentication.UserCollection(1).AuthUserSetting.AuthNo)
    End Sub

    <Fact>
    Public Sub V31DataReachesV40ThroughV32()
        ' The V3.1 input is made by upgrading the V3.0 sample, and the asserts below expect the
        ' same values as the V2.0 sample: box 7, user alice, track ID 10.
        Dim v31Data As V31.CDeviceData = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.CConvertDevice.DataDataToV31(V31ConvertTests.NewV30Data())

        Dim v40Data As V40.CDeviceData = V31toV40.CConvertDevice.DataDataToV40(v31Data)

        Assert.Equal("7", v40Data.Address.AbbrCollection(2).SendConfiguration.AddressInfo.BoxMode.BoxID)
        Assert.Equal("alice", v40Data.Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("10", v40Data.Authentication.TrackCollection(0).TrackSetting.TrackID)
    End Sub

    <Fact>
    Public Sub TracksMovedFromV32FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source track fills it.
        Dim source As V32.UserAuth.CTrackInfoCollection = V40toV32.CConvertDevice.DataDataToV32(NewV40Data()).Authentication.TrackCollection
        source(0).EditFlag = V32.Common.CEnumDefine.EEditFlag.Modified
        Dim dest As New V40.UserAuth.CTrackInfoCollection
        ' Here the single destination slot is flagged Modified rather than Appended, and the move
        ' into it still counts 1.
        dest.Add(New V40.UserAuth.CTrackInfo With {.EditFlag = V40.Common.CEnumDefine.EEditFlag.Modified})
        ' The arguments are source, destination and start index. 0 is both the first and the last
        ' destination index, so only one slot is open.
        Assert.Equal(1, V32toV40.UserAuth.CTrack.MoveCollection(source, dest, 0))
        Assert.Equal("Accounting", dest(0).TrackSetting.TrackName)
    End Sub

End Class
