Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity

''' <summary>Part 158: V2.0 data up to V4.2, and V4.2 data down the formats that SdkLibV42 and plug-in 038 write.</summary>
Public Class V42ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV42AndDownTheBulkCopyAndPluginFormats()
        Dim v42Data As V42.CDeviceData = V20toV42.CConvertDevice.DataDataToV42(V23ConvertTests.NewV20Data())

        ' The V5.3 hub's V53toV42 leaves fax and box entries out of V4.2.
        Assert.Equal({"Sales"}, (From a As V42.Address.CAbbr In v42Data.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("bob-pw", v42Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v42Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' SdkLibV42's bulk-copy source: V4.1, V4.01, V3.4.5, V3.4, V3.2.2, V4.0, V3.2 and V3.1 straight
        ' from V4.2 (device data and address list), then V3.1 on down to V3.0 and V2.3.
        Assert.Equal("alice", V42toV41.CConvertDevice.DataDataToV41(v42Data).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("sales@example.com", V42toV401.Address.CAbbr.Convert(v42Data.Address.AbbrCollection)(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("Accounting", V42toV345.CConvertDevice.DataDataToV345(v42Data).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("bob", V42toV322.CConvertDevice.DataDataToV322(v42Data).Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("sales@example.com", V42toV32.Address.CAbbr.Convert(v42Data.Address.AbbrCollection)(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Dim v31Data As V31.CDeviceData = V42toV31.CConvertDevice.DataDataToV31(v42Data)
        v31Data.Address.AbbrCollection = V42toV31.Address.CAbbr.Convert(v42Data.Address.AbbrCollection)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Sales", v23Data.Address.AbbrCollection(0).Name)

        ' Plug-in 038's ConvertToAllDataFormat: V3.4 from V4.2, then V4.0, V3.2, V3.1 and V3.0 to V2.0.
        Dim v34Data As V34.CDeviceData = V42toV34.CConvertDevice.DataDataToV34(v42Data)
        Dim v40Data As V40.CDeviceData = V34toV40.CConvertDevice.DataDataToV40(v34Data)
        Dim v20Data As V20.CDeviceData = V30toV20.CConvertDevice.DataDataToV20(V31toV30.CConvertDevice.DataDataToV30(V32toV31.CConvertDevice.DataDataToV31(V40toV32.CConvertDevice.DataDataToV32(v40Data))))
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' ConvertToV2DataFormat and the bulk copy's V2.0 data go from V4.2 through V3.0 to V2.0.
        Dim direct As V20.CDeviceData = V42toV20.CConvertDevice.DataDataToV20(v42Data)
        Assert.Equal("sales@example.com", direct.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", direct.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", direct.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub TemplatesOfV20ReachV42ThroughTheSectionConverters()
        Dim source As V20.CDeviceData = V23ConvertTests.NewV20Data()
        Assert.Equal("Sales", V20toV42.Address.CAbbr.ConvertItem(source.Address.AbbrCollection(0), Nothing).Name)
        Assert.Equal("alice", V20toV42.UserAuth.CUser.ConvertItem(source.Authentication.UserCollection(0), Nothing).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V20toV42.UserAuth.CTrack.ConvertItem(source.Authentication.TrackCollection(0), Nothing).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub TracksMovedToV53FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source track fills it.
        Dim source As V42.UserAuth.CTrackInfoCollection = V20toV42.CConvertDevice.DataDataToV42(V23ConvertTests.NewV20Data()).Authentication.TrackCollection
        source(0).EditFlag = V42.Common.CEnumDefine.EEditFlag.Modified
        Dim dest As New V53.UserAuth.CTrackInfoCollection
        dest.Add(New V53.UserAuth.CTrackInfo With {.EditFlag = V53.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V42toV53.UserAuth.CTrack.MoveCollection(source, dest, 0, False))
        Assert.Equal("Accounting", dest(0).TrackSetting.TrackName)
    End Sub

End Class
