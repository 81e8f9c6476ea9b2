' Converts the V2.0 sample up to V6.2 and then down every target format, checking one known user,
' track or abbreviation value at each stop. Most formats come from a single direct call. The older
' ones are reached by chaining V3.4 through V4.0, V3.2, V3.1 and V3.0 to V2.3 and V2.0, and V6.2
' also has its own direct V2.0 converter.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity

''' <summary>Part 080: V2.0 data up to V6.2, and V6.2 data down the formats that plugin 170's ConvertToAllDataFormat writes.</summary>
Public Class V62ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV62AndDownThePluginFormats()
        Dim opt As New CAppOption
        Dim v62Data As V62.CDeviceData = V20toV62.CConvertDevice.DataDatatoV62(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v62Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v62Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v62Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' Plugin 170: V6.1 … V5.0 with the monochrome flag, V5.1.2s … V3.2.2 without, then V3.4 on down
        ' through V4.0, V3.2, V3.1 and V3.0 to V2.3 and V2.0.
        Assert.Equal("alice", V62toV61.CConvertDevice.DataDataToV61(v62Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        ' Only some formats take the extra Boolean. The V5.1.2s and V4.2.2 calls pass just the
        ' data and options.
        Assert.Equal("Accounting", V62toV53.CConvertDevice.DataDataToV53(v62Data, opt, False).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("bob", V62tov512s.CConvertDevice.DataDatatov512s(v62Data, opt).Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Sales", V62toV422.CConvertDevice.DataDataToV422(v62Data, opt).Address.AbbrCollection(0).Name)
        ' From V3.4 downward, each step takes only the previous object without options. A value
        ' lost at any link in this chain would fail the V2.3 or V2.0 asserts.
        Dim v34Data = V62toV34.CConvertDevice.DataDataToV34(v62Data, opt)
        Dim v32Data = V40toV32.CConvertDevice.DataDataToV32(V34toV40.CConvertDevice.DataDataToV40(v34Data))
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(V32toV31.CConvertDevice.DataDataToV31(v32Data))
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", V30toV20.CConvertDevice.DataDataToV20(v30Data).Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' The direct V6.2-to-V2.0 path must give the same email address and user order as the
        ' chained path.
        Dim v20Data As V20.CDeviceData = V62toV20.CConvertDevice.DataDataToV20(v62Data, opt)
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
    End Sub

End Class
