Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity

''' <summary>Part 012: V2.0 data up to V6.3, and V6.3 data down the formats that SdkLibV63's bulk copy writes.</summary>
Public Class V63ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV63AndDownTheBulkCopyFormats()
        Dim opt As New CAppOption
        Dim v63Data As V63.CDeviceData = V20toV63.CConvertDevice.DataDatatoV63(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v63Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v63Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v63Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' SdkLibV63's bulk-copy source: V6.2 and V5.3 with the monochrome flag, then V3.1 (device data
        ' and address list), V3.0 and V2.3, and the V2.0 data.
        Assert.Equal("alice", V63toV62.CConvertDevice.DataDatatoV62(v63Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Sales", V63toV62.Address.CAbbr.Convert(v63Data.Address.AbbrCollection)(0).Name)
        Assert.Equal("Accounting", V63toV53.CConvertDevice.DataDataToV53(v63Data, opt, False).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Dim v31Data As V31.CDeviceData = V63toV31.CConvertDevice.DataDataToV31(v63Data, opt)
        v31Data.Address.AbbrCollection = V63toV31.Address.CAbbr.Convert(v63Data.Address.AbbrCollection)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V63toV20.CConvertDevice.DataDataToV20(v63Data, opt)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

End Class
