Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity

''' <summary>Part 087: V2.0 and V5.0 data up to V5.4, and V5.4 data down to V3.0, V2.3 and V2.0.</summary>
Public Class V54ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV54AndDownToTheOlderFormats()
        Dim opt As New CAppOption
        Dim v54Data As V54.CDeviceData = V20toV54.CConvertDevice.DataDatatoV54(V23ConvertTests.NewV20Data(), opt, False)
        Assert.Equal("Sales", v54Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v54Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v54Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v30Data As V30.CDeviceData = V54toV30.CConvertDevice.DataDataToV30(v54Data, opt)
        ' Entry 1 is the fax entry, and its phone number survives the step to V3.0.
        Assert.Equal("0123456789", v30Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("alice", v30Data.Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v30Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v23Data As V23.CDeviceData = V54toV23.CConvertDevice.DataDataToV23(v54Data, opt)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V54toV20.CConvertDevice.DataDataToV20(v54Data, opt)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub ColourLimitsFollowTheMonochromeOptions()
        Dim v50Data As V50.CDeviceData = V20toV50.CConvertDevice.DataDataToV50(V23ConvertTests.NewV20Data(), New CAppOption)
        ' The V5.0 source starts with copy set to BlackOnly.
        v50Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.EnableCopy2 = "BlackOnly"
        ' With the flag True the V5.4 copy limit comes out "All"; with False below it stays
        ' "BlackOnly".
        Dim mono As V54.CDeviceData = V50toV54.CConvertDevice.DataDatatoV54(v50Data, New CAppOption, True)
        Assert.Equal("All", mono.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.EnableCopy2)
        Dim colour As V54.CDeviceData = V50toV54.CConvertDevice.DataDatatoV54(v50Data, New CAppOption, False)
        ' limit is taken from colour before UpdateCollection runs, and the assertions after each
        ' call see the new value, which shows the update works in place.
        Dim limit As V54.UserAuth.Parameter.CFunctionLimit = colour.Authentication.TrackCollection(0).TrackSetting.FunctionLimit
        Assert.Equal("BlackOnly", limit.EnableCopy2)

        ' With default options UpdateCollection turns the BlackOnly copy limit into "Off".
        AllToMonochrom.UserAuth.CTrack.UpdateCollection(colour.Authentication.TrackCollection, New CAppOption)
        Assert.Equal("Off", limit.EnableCopy2)
        ' The limit is set back to BlackOnly because the first call already changed it to "Off".
        limit.EnableCopy2 = "BlackOnly"
        ' With BulkFunctionConvertBluckOnlyIsTrue set, the same BlackOnly copy limit becomes "All"
        ' instead.
        AllToMonochrom.UserAuth.CTrack.UpdateCollection(colour.Authentication.TrackCollection, New CAppOption With {.BulkFunctionConvertBluckOnlyIsTrue = True})
        Assert.Equal("All", limit.EnableCopy2)
    End Sub

End Class
