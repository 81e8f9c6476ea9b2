' Converts the V2.0 fixture up to V5.3 and then down into a spread of older formats, checking one
' known value for each target. The V3.1 result first has its address list replaced by the output
' of the separate address converter, and is then carried on by the V3.0 and V2.3 steps. A second
' fact sets the monochrome flag on the V5.3 to V5.2.1 conversion. With that flag, an "All" copy
' limit becomes "BlackOnly" unless BulkFunctionConvertTrueIsColor keeps it, while "Off" stays
' "Off". A third fact checks that MoveCollection into V3.1 tracks fills one slot and reports one
' move.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity

''' <summary>Part 052: V2.0 data up to V5.3, and V5.3 data down the formats that SdkLibV53's bulk copy writes.</summary>
Public Class V53ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV53AndDownTheBulkCopyFormats()
        Dim opt As New CAppOption
        Dim v53Data As V53.CDeviceData = V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v53Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v53Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v53Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' SdkLibV53's bulk-copy source: the V5.x and V4.x formats straight from V5.3 (device data and
        ' address list), then V3.1 on down through V3.0 and V2.3, and the V2.0 data.
        Assert.Equal("alice", V53toV521.CConvertDevice.DataDataToV521(v53Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        ' Address lists have their own converter, which takes and returns a whole collection, so
        ' index 0 is read from the converted list rather than from device data.
        Assert.Equal("Sales", V53toV52.Address.CAbbr.Convert(v53Data.Address.AbbrCollection)(0).Name)
        Assert.Equal("Accounting", V53toV50.CConvertDevice.DataDataToV50(v53Data, opt, False).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("bob", V53tov511s.CConvertDevice.DataDatatov511s(v53Data, opt).Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V53toV422.CConvertDevice.DataDataToV422(v53Data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        ' Index 1 is the fax entry, which this address conversion keeps.
        Assert.Equal("Office fax", V53toV41.Address.CAbbr.Convert(v53Data.Address.AbbrCollection)(1).Name)
        Assert.Equal("alice-pw", V53toV34.CConvertDevice.DataDataToV34(v53Data, opt).Authentication.UserCollection(0).AuthUserSetting.Password)
        ' The device conversion to V3.1 is followed by replacing its address list with the address
        ' converter's output, so the V3.0 and V2.3 steps below work on those entries.
        Dim v31Data As V31.CDeviceData = V53toV31.CConvertDevice.DataDataToV31(v53Data, opt)
        v31Data.Address.AbbrCollection = V53toV31.Address.CAbbr.Convert(v53Data.Address.AbbrCollection)
        ' The V3.1 to V3.0 and V3.0 to V2.3 steps take no option argument, unlike every step that
        ' starts from V5.3.
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        ' The e-mail address of entry 0 and alice's password must survive all three chained steps,
        ' so this checks the chain as a whole.
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V53toV20.CConvertDevice.DataDataToV20(v53Data, opt)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub ColourLimitsOfATrackBecomeBlackOnlyForAMonochromeDevice()
        Dim v53Data As V53.CDeviceData = V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), New CAppOption, False)
        ' Copy is set to full colour and print to off, so the two assertions cover one value that
        ' the monochrome flag changes and one it leaves alone.
        v53Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.EnableCopy2 = "All"
        v53Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.EnablePrint2 = "Off"

        ' The third argument True asks for monochrome limits: "All" drops to "BlackOnly", while
        ' "Off" has nothing to reduce and stays "Off".
        Dim mono = V53toV521.CConvertDevice.DataDataToV521(v53Data, New CAppOption, True).Authentication.TrackCollection(0).TrackSetting.FunctionLimit
        Assert.Equal("BlackOnly", mono.EnableCopy2)
        Assert.Equal("Off", mono.EnablePrint2)

        ' BulkFunctionConvertTrueIsColor keeps the colour limit on a monochrome device.
        Dim keep = V53toV521.CConvertDevice.DataDataToV521(v53Data, New CAppOption With {.BulkFunctionConvertTrueIsColor = True}, True).Authentication.TrackCollection(0).TrackSetting.FunctionLimit
        Assert.Equal("All", keep.EnableCopy2)
    End Sub

    <Fact>
    Public Sub TracksMovedToV31FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source track fills it, and a
        ' second qualifying track finds no slot left and is not moved.
        Dim source As V53.UserAuth.CTrackInfoCollection = V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), New CAppOption, False).Authentication.TrackCollection
        source(0).EditFlag = V53.Common.CEnumDefine.EEditFlag.Modified
        ' Adding source(0) again puts the same track object into the list twice, so both entries
        ' share the name Accounting and the Modified flag.
        source.Add(source(0))
        Dim dest As New V31.UserAuth.CTrackInfoCollection
        dest.Add(New V31.UserAuth.CTrackInfo With {.EditFlag = V31.Common.CEnumDefine.EEditFlag.Modified})
        ' With start position 0 and a one-slot destination the count is 1, and the slot now holds
        ' the Accounting track.
        Assert.Equal(1, V53toV31.UserAuth.CTrack.MoveCollection(source, dest, 0))
        Assert.Equal("Accounting", dest(0).TrackSetting.TrackName)
    End Sub

End Class
