' Checks that the shared V2.0 sample reaches V3.4 in one step. It then follows V3.4 data down the
' chains that the comments name: to V3.2.2; to V4.0, then through V3.2, V3.1 and V3.0 to V2.3; and
' straight to V2.0, V3.1 and V3.2. The box entry in the sample shows which targets keep it: V2.0
' keeps it, while V4.0 and V3.1 drop it. One test moves tracks into a prepared V4.0 collection.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity

''' <summary>Part 090: V2.0 data up to V3.4, and V3.4 data down the chains that plug-in 173 and SdkLibV34 call.</summary>
Public Class V34ConvertTests

    Friend Shared Function NewV34Data() As V34.CDeviceData
        ' A single call goes from V2.0 to V3.4, and other tests reuse this sample.
        Return V20toV34.CConvertDevice.DataDataToV34(V23ConvertTests.NewV20Data())
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV34AndDownThePluginChain()
        Dim v34Data As V34.CDeviceData = NewV34Data()

        ' All three sample entries, including the box entry, are expected in V3.4.
        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V34.Address.CAbbr In v34Data.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("alice-pw", v34Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", v34Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' The order of the plug-in's ConvertToAllDataFormat: V3.4, V3.2.2, V4.0, V3.2, V3.1, V3.0, then V2.0 and V2.3.
        Dim v322Data As V322.CDeviceData = V34toV322.CConvertDevice.DataDataToV322(v34Data)
        Assert.Equal("bob", v322Data.Authentication.UserCollection(1).AuthUserSetting.UserName)

        ' V34toV40 leaves box, WebDAV and group entries out of the V4.0 address book.
        Dim v40Data As V40.CDeviceData = V34toV40.CConvertDevice.DataDataToV40(v34Data)
        ' Only the e-mail and fax entries are expected here, so the fax stays at index 1.
        Assert.Equal({"Sales", "Office fax"}, (From a As V40.Address.CAbbr In v40Data.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("0123456789", v40Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        ' The Appended flag from the V2.0 sample is expected to reach V4.0 unchanged.
        Assert.Equal(V40.Common.CEnumDefine.EEditFlag.Appended, v40Data.Authentication.UserCollection(1).EditFlag)

        ' This chain starts from the V4.0 data, so the box entry dropped there does not come back
        ' at V2.3.
        Dim v32Data As V32.CDeviceData = V40toV32.CConvertDevice.DataDataToV32(v40Data)
        Dim v31Data As V31.CDeviceData = V32toV31.CConvertDevice.DataDataToV31(v32Data)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("10", v23Data.Authentication.TrackCollection(0).TrackSetting.TrackID)

        ' ConvertToV2DataFormat goes from V3.4 to V2.0 in one call.
        Dim v20Data As V20.CDeviceData = V34toV20.CConvertDevice.DataDataToV20(v34Data)
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("2", v20Data.Authentication.UserCollection(1).AuthUserSetting.AuthNo)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub BulkCopySourceTakesV31AndV32()
        Dim v34Data As V34.CDeviceData = NewV34Data()

        Dim v31Data As V31.CDeviceData = V34toV31.CConvertDevice.DataDataToV31(v34Data)
        ' The direct V3.4 to V3.1 conversion is also expected to drop the box entry.
        Assert.Equal({"Sales", "Office fax"}, (From a As V31.Address.CAbbr In v31Data.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("bob-pw", v31Data.Authentication.UserCollection(1).AuthUserSetting.Password)

        Dim v32Data As V32.CDeviceData = V34toV32.CConvertDevice.DataDataToV32(v34Data)
        ' In V3.2, index 1 still holds the fax entry with its phone number.
        Assert.Equal("0123456789", v32Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("10", v32Data.Authentication.TrackCollection(0).TrackSetting.TrackID)
    End Sub

    <Fact>
    Public Sub TracksMovedToV40FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source track fills it.
        Dim source As V34.UserAuth.CTrackInfoCollection = V20toV34.CConvertDevice.DataDataToV34(V23ConvertTests.NewV20Data()).Authentication.TrackCollection
        ' The source track and the single destination slot are both flagged Modified.
        source(0).EditFlag = V34.Common.CEnumDefine.EEditFlag.Modified
        Dim dest As New V40.UserAuth.CTrackInfoCollection
        dest.Add(New V40.UserAuth.CTrackInfo With {.EditFlag = V40.Common.CEnumDefine.EEditFlag.Modified})
        ' The start index 0 is the only destination slot, and the expected count is 1.
        Assert.Equal(1, V34toV40.UserAuth.CTrack.MoveCollection(source, dest, 0))
        Assert.Equal("Accounting", dest(0).TrackSetting.TrackName)
    End Sub

End Class
