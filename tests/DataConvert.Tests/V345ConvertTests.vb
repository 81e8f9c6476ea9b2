' Checks that the shared V2.0 sample reaches V3.4.5 in one step. It then follows V3.4.5 data down
' the formats the comments name: straight to V3.4, V3.2.2 and V4.0; then from V4.0 through V3.2,
' V3.1 and V3.0 to V2.0 and V2.3; and straight to V2.0. It also calls the V2.0 to V3.4.5 user and
' track converters on single items. One test moves V5.3 address entries into a prepared V4.0
' collection.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity

''' <summary>Part 132: V2.0 data up to V3.4.5, and V3.4.5 data down the formats that plug-in 169 writes.</summary>
Public Class V345ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV345AndDownThePluginsFormats()
        ' A single call takes the V2.0 sample to V3.4.5.
        Dim v345Data As V345.CDeviceData = V20toV345.CConvertDevice.DataDataToV345(V23ConvertTests.NewV20Data())

        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V345.Address.CAbbr In v345Data.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("bob-pw", v345Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v345Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' Plug-in 169's ConvertToAllDataFormat: V3.4 and V3.2.2 straight from V3.4.5, then V4.0 and on
        ' down through V3.2, V3.1 and V3.0 to V2.0 and V2.3.
        Assert.Equal("alice", V345toV34.CConvertDevice.DataDataToV34(v345Data).Authentication.UserCollection(0).AuthUserSetting.UserName)
        ' V3.4 and V3.2.2 are each converted straight from the V3.4.5 object, not from one
        ' another.
        Assert.Equal("Accounting", V345toV322.CConvertDevice.DataDataToV322(v345Data).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Dim v40Data As V40.CDeviceData = V345toV40.CConvertDevice.DataDataToV40(v345Data)
        ' The nested calls run from the inside out: V4.0 to V3.2, then V3.2 to V3.1, then V3.1 to
        ' V3.0.
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(V32toV31.CConvertDevice.DataDataToV31(V40toV32.CConvertDevice.DataDataToV32(v40Data)))
        ' The same V3.0 object feeds both the V2.0 and the V2.3 conversions.
        Dim v20Data As V20.CDeviceData = V30toV20.CConvertDevice.DataDataToV20(v30Data)
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("Accounting", v23Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' ConvertToV2DataFormat.
        Dim direct As V20.CDeviceData = V345toV20.CConvertDevice.DataDataToV20(v345Data)
        Assert.Equal("0123456789", direct.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("alice-pw", direct.Authentication.UserCollection(0).AuthUserSetting.Password)
    End Sub

    <Fact>
    Public Sub TemplatesOfV20ReachV345ThroughTheSectionConverters()
        Dim source As V20.CDeviceData = V23ConvertTests.NewV20Data()
        ' ConvertItem converts a single user, with Nothing as the second argument. Here it
        ' converts the second user of the sample.
        Dim user As V345.UserAuth.CUserInfo = V20toV345.UserAuth.CUser.ConvertItem(source.Authentication.UserCollection(1), Nothing)
        Assert.Equal("bob", user.AuthUserSetting.UserName)
        Dim track As V345.UserAuth.CTrackInfo = V20toV345.UserAuth.CTrack.ConvertItem(source.Authentication.TrackCollection(0), Nothing)
        Assert.Equal("Accounting", track.TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub AddressesMovedFromV53ToV40FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source entry fills it (the others are deleted).
        Dim source As V53.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, False).Address.AbbrCollection
        For Each abbr As V53.Address.CAbbr In source
            ' Every source entry is first flagged Deleted, then only the first one is flagged
            ' Modified.
            abbr.EditFlag = V53.Common.CEnumDefine.EEditFlag.Deleted
        Next
        source(0).EditFlag = V53.Common.CEnumDefine.EEditFlag.Modified
        Dim dest As New V40.Address.CAbbrCollection
        ' The single destination slot is flagged Registered, and the start index 0 is that slot.
        dest.Add(New V40.Address.CAbbr With {.EditFlag = V40.Common.CEnumDefine.EEditFlag.Registered})
        ' The expected count is 1, and the slot receives the Modified first entry.
        Assert.Equal(1, V53toV40.Address.CAbbr.MoveCollection(source, dest, 0))
        Assert.Equal("Sales", dest(0).Name)
    End Sub

End Class
