' Checks the V5.2.1 converters. A V2.0 fixture is lifted to V5.2.1, then sent down to V4.2.2,
' V4.1, V3.4, V3.1 and V2.0 as whole devices. Only the address book is converted for V4.2.1 and
' V3.2.2. The V3.1 result is taken further down with the V3.1 and V3.0 converters, which take no
' option. A second test shows the monochrome update turning BlackOnly limits to Off with a default
' option, and to All with BulkFunctionConvertBluckOnlyIsTrue set.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity

''' <summary>Part 117: V2.0 data up to V5.2.1, and V5.2.1 data down the formats that SdkLibV521's bulk copy writes.</summary>
Public Class V521ConvertTests

    Private Shared Function NewV521Data() As V521.CDeviceData
        Return V20toV521.CConvertDevice.DataDatatoV521(V23ConvertTests.NewV20Data(), New CAppOption, False)
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV521AndDownTheBulkCopyFormats()
        Dim v521Data As V521.CDeviceData = NewV521Data()
        Assert.Equal("Sales", v521Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v521Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v521Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' The V4.x and V3.x formats go through V5.3; V4.2.1 and V4.1 keep their own address converters.
        Dim opt As New CAppOption
        Assert.Equal("Accounting", V521toV422.CConvertDevice.DataDataToV422(v521Data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        ' Address Convert takes the whole collection and returns the converted list, which is
        ' indexed here the same way as the source.
        Assert.Equal("Office fax", V521toV421.Address.CAbbr.Convert(v521Data.Address.AbbrCollection)(1).Name)
        Assert.Equal("bob", V521toV41.CConvertDevice.DataDataToV41(v521Data, opt).Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("alice-pw", V521toV34.CConvertDevice.DataDataToV34(v521Data, opt).Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Sales", V521toV322.Address.CAbbr.Convert(v521Data.Address.AbbrCollection)(0).Name)

        ' V3.1, then on down through V3.0 and V2.3, as the bulk copy does.
        Dim v31Data As V31.CDeviceData = V521toV31.CConvertDevice.DataDataToV31(v521Data, opt)
        ' The V3.1 device's address book is replaced with a direct V521toV31 address conversion
        ' before stepping down, so the V2.3 e-mail check reads entries from that list.
        v31Data.Address.AbbrCollection = V521toV31.Address.CAbbr.Convert(v521Data.Address.AbbrCollection)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        ' V2.0 is also reached directly from V5.2.1, separately from the V3.1 chain above, and
        ' both routes must give the same fixture values.
        Dim v20Data As V20.CDeviceData = V521toV20.CConvertDevice.DataDataToV20(v521Data, opt)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub BlackOnlyLimitsFollowTheMonochromeOption()
        Dim v521Data As V521.CDeviceData = NewV521Data()
        Dim user As V521.UserAuth.CUserInfo = v521Data.Authentication.UserCollection(0)
        Dim track As V521.UserAuth.CTrackInfo = v521Data.Authentication.TrackCollection(0)
        user.AuthUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"
        track.TrackSetting.FunctionLimit.EnableCopy2 = "BlackOnly"

        ' With a default option, the user's BlackOnly print limit is turned Off in place.
        AllToV521Monochrom.UserAuth.CUser.UpdateCollection(v521Data.Authentication.UserCollection, New CAppOption)
        Assert.Equal("Off", user.AuthUserSetting.FunctionLimit.EnablePrint2)

        Dim opt As New CAppOption
        opt.BulkFunctionConvertBluckOnlyIsTrue = True
        ' With the option set, the track's BlackOnly copy limit becomes All instead. Users and
        ' tracks are handled by separate UpdateCollection calls, each with its own option.
        AllToV521Monochrom.UserAuth.CTrack.UpdateCollection(v521Data.Authentication.TrackCollection, opt)
        Assert.Equal("All", track.TrackSetting.FunctionLimit.EnableCopy2)
    End Sub

End Class
