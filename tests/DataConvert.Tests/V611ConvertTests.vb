Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity

''' <summary>Part 010: V2.0 data up to V6.11, and V6.11 data down the formats that SdkLibV611's bulk copy writes.</summary>
Public Class V611ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV611AndDownTheBulkCopyFormats()
        Dim opt As New CAppOption
        Dim v611Data As V611.CDeviceData = V20toV611.CConvertDevice.DataDatatoV611(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v611Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v611Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v611Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' SdkLibV611's bulk-copy source: V6.7, V6.0 and V5.3 with the monochrome flag, then V4.2, V3.1
        ' (device data and address list), V3.0 and V2.3, and the V2.0 data.
        v611Data.Authentication.UserCollection(0).AuthUserSetting.FunctionLimit.IsEnableFileUpload = True
        Assert.Equal("alice", V611toV67.CConvertDevice.DataDatatoV67(v611Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Sales", V611toV67.Address.CAbbr.Convert(v611Data.Address.AbbrCollection)(0).Name)
        Dim v60Limit = V611toV60.CConvertDevice.DataDataToV60(v611Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.FunctionLimit
        Assert.True(v60Limit.IsEnableFileUpload)
        Assert.False(v60Limit.IsEnableFileDownload)
        Assert.Equal("Accounting", V611toV53.CConvertDevice.DataDataToV53(v611Data, opt, False).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("bob-pw", V611toV42.CConvertDevice.DataDataToV42(v611Data, opt).Authentication.UserCollection(1).AuthUserSetting.Password)
        Dim v31Data As V31.CDeviceData = V611toV31.CConvertDevice.DataDataToV31(v611Data, opt)
        v31Data.Address.AbbrCollection = V611toV31.Address.CAbbr.Convert(v611Data.Address.AbbrCollection)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V611toV20.CConvertDevice.DataDataToV20(v611Data, opt)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub AddressMoveCollectionFillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: the first of the three entries fills it, the others are left.
        Dim abbrs As New V611.Address.CAbbrCollection
        abbrs.Add(New V611.Address.CAbbr With {.EditFlag = V611.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V20toV611.Address.CAbbr.MoveCollection(V23ConvertTests.NewV20Data().Address.AbbrCollection, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)
        abbrs(0).EditFlag = V611.Common.CEnumDefine.EEditFlag.Deleted
        abbrs(0).Name = ""
        Assert.Equal(1, V40toV611.Address.CAbbr.MoveCollection(V40ConvertTests.NewV40Data().Address.AbbrCollection, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)

        ' Down from V6.11 to the bulk-copy formats.
        Dim v611Abbrs As V611.Address.CAbbrCollection = V20toV611.CConvertDevice.DataDatatoV611(V23ConvertTests.NewV20Data(), New CAppOption, False).Address.AbbrCollection
        Dim v67Abbrs As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection
        v67Abbrs.Add(New DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V611toV67.Address.CAbbr.MoveCollection(v611Abbrs, v67Abbrs, 0))
        Assert.Equal("Sales", v67Abbrs(0).Name)
        Dim v32Abbrs As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
        v32Abbrs.Add(New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr With {.EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V611toV32.Address.CAbbr.MoveCollection(v611Abbrs, v32Abbrs, 0))
        Assert.Equal("Sales", v32Abbrs(0).Name)
        Dim v31Abbrs As New V31.Address.CAbbrCollection
        v31Abbrs.Add(New V31.Address.CAbbr With {.EditFlag = V31.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V611toV31.Address.CAbbr.MoveCollection(v611Abbrs, v31Abbrs, 0))
        Assert.Equal("Sales", v31Abbrs(0).Name)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnFunctionLimitsDownToV67AndV61()
        Dim opt As New CAppOption
        Dim v611Data As V611.CDeviceData = V20toV611.CConvertDevice.DataDatatoV611(V23ConvertTests.NewV20Data(), opt, False)
        v611Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "On"
        v611Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy = "Off"

        Assert.Equal("Off", V611toV67.CConvertDevice.DataDatatoV67(v611Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("Off", V611toV61.CConvertDevice.DataDataToV61(v611Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
    End Sub

End Class
