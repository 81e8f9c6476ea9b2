Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports V69 = DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity

''' <summary>Part 013: V2.0 data up to V6.9, and SdkLibV69's bulk-copy conversions down from it.</summary>
Public Class V69ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV69AndDownTheBulkCopyVersions()
        Dim opt As New CAppOption
        Dim v69Data As V69.CDeviceData = V20toV69.CConvertDevice.DataDatatoV69(V23ConvertTests.NewV20Data(), opt, False)
        Assert.Equal("Sales", v69Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v69Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v69Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v67Data As V67.CDeviceData = V69toV67.CConvertDevice.DataDatatoV67(v69Data, opt, False)
        v67Data.Address.AbbrCollection = V69toV67.Address.CAbbr.Convert(v69Data.Address.AbbrCollection)
        Assert.Equal("sales@example.com", v67Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice", v67Data.Authentication.UserCollection(0).AuthUserSetting.UserName)

        Dim v53Data As V53.CDeviceData = V69toV53.CConvertDevice.DataDataToV53(v69Data, opt, False)
        Assert.Equal("Accounting", v53Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v31Data As V31.CDeviceData = V69toV31.CConvertDevice.DataDataToV31(v69Data, opt)
        v31Data.Address.AbbrCollection = V69toV31.Address.CAbbr.Convert(v69Data.Address.AbbrCollection)
        Assert.Equal("Office fax", v31Data.Address.AbbrCollection(1).Name)
        Assert.Equal("alice-pw", v31Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V69toV20.CConvertDevice.DataDataToV20(v69Data, opt)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub AddressMovesUpToV69AndV53FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' The only free slot is the last entry, and the three V2.0 entries qualify for it.
        Dim v69Abbrs = V20toV69.CConvertDevice.DataDatatoV69(V23ConvertTests.NewV20Data(), New CAppOption, False).Address.AbbrCollection
        v69Abbrs(2).EditFlag = V69.Common.CEnumDefine.EEditFlag.Appended
        Assert.Equal(1, V20toV69.Address.CAbbr.MoveCollection(V23ConvertTests.NewV20Data().Address.AbbrCollection, v69Abbrs, 2))
        Assert.Equal("Sales", v69Abbrs(2).Name)

        Dim v53Abbrs = V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), New CAppOption, False).Address.AbbrCollection
        v53Abbrs(2).EditFlag = V53.Common.CEnumDefine.EEditFlag.Appended
        Assert.Equal(1, V20toV53.Address.CAbbr.MoveCollection(V23ConvertTests.NewV20Data().Address.AbbrCollection, v53Abbrs, 2))
        Assert.Equal("Sales", v53Abbrs(2).Name)

        ' V5.3 on up to V6.9.
        v69Abbrs(2).EditFlag = V69.Common.CEnumDefine.EEditFlag.Appended
        v69Abbrs(2).Name = "Old"
        Assert.Equal(1, V53toV69.Address.CAbbr.MoveCollection(v53Abbrs, v69Abbrs, 2))
        Assert.Equal("Sales", v69Abbrs(2).Name)
    End Sub

    <Fact>
    Public Sub TheReflectionTransferCopiesValueTypedProperties()
        Dim v69Data As V69.CDeviceData = V20toV69.CConvertDevice.DataDatatoV69(V23ConvertTests.NewV20Data(), New CAppOption, False)
        v69Data.Address.AbbrCollection(0).IsLinkedToTsi = True
        Assert.True(V69toV67.Address.CAbbr.Convert(v69Data.Address.AbbrCollection(0)).IsLinkedToTsi)
    End Sub

End Class
