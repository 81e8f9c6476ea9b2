Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity

''' <summary>Part 069: V2.0 data up to V7.0, and V7.0 data down the part's own older formats.</summary>
Public Class V70ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV70AndDownTheOlderFormats()
        Dim opt As New CAppOption
        Dim v70Data As V70.CDeviceData = V20toV70.CConvertDevice.DataDatatoV70(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v70Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v70Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v70Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Assert.Equal("Sales", V70toV31.CConvertDevice.DataDataToV31(v70Data, opt).Address.AbbrCollection(0).Name)
        Dim v30Data As V30.CDeviceData = V70toV30.CConvertDevice.DataDataToV30(v70Data, opt)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V70toV20.CConvertDevice.DataDataToV20(v70Data, opt)
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

End Class
