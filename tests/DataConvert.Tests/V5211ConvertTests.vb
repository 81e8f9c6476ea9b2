Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity

''' <summary>Part 009: V2.0 data up to V5.2.1.1 and down to the older formats.</summary>
Public Class V5211ConvertTests

    Private Shared Function NewV5211Data() As V5211.CDeviceData
        Return V20tov5211.CConvertDevice.DataDatatov5211(V23ConvertTests.NewV20Data(), New CAppOption, False)
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV5211AndDownAgain()
        Dim data As V5211.CDeviceData = NewV5211Data()
        Assert.Equal("Sales", data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim opt As New CAppOption
        Assert.Equal("alice", V5211toV521.CConvertDevice.DataDataToV521(data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v5211toV422.CConvertDevice.DataDataToV422(data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("sales@example.com", v5211toV50.CConvertDevice.DataDataToV50(data, opt, False).Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Dim v31Data As V31.CDeviceData = v5211toV31.CConvertDevice.DataDataToV31(data, opt)
        Assert.Equal("Office fax", v31Data.Address.AbbrCollection(1).Name)
        Assert.Equal("alice-pw", v31Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = v5211toV20.CConvertDevice.DataDataToV20(data, opt)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub BlackOnlyLimitsFollowTheMonochromeOption()
        Dim data As V5211.CDeviceData = NewV5211Data()
        Dim track As V5211.UserAuth.CTrackInfo = data.Authentication.TrackCollection(0)
        track.TrackSetting.FunctionLimit.EnableCopy2 = "BlackOnly"
        AllTov5211Monochrom.UserAuth.CTrack.UpdateCollection(data.Authentication.TrackCollection, New CAppOption)
        Assert.Equal("Off", track.TrackSetting.FunctionLimit.EnableCopy2)

        Dim opt As New CAppOption
        opt.BulkFunctionConvertBluckOnlyIsTrue = True
        Dim setting As V5211.UserAuth.CAuthSetting = data.Authentication.AuthSetting
        setting.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"
        AllToV511Monochrom.UserAuth.CAuthSetting.UpdateItem(setting, opt)
        Assert.Equal("All", setting.PublicUserSetting.FunctionLimit.EnablePrint2)
    End Sub

End Class
