' Checks conversion to V3.2, which adds scan to USB memory to each user's function limits, and
' conversion back. It covers both V3.0 and V3.1 data and the direct V2.0 to V3.2 user conversion.
' The V3.0 sample comes from the shared chain that starts at NewV20Data. One test checks how the
' V2.0 "other" function limit decides the new V3.2 flag, and another moves tracks into a prepared
' V3.2 collection.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity

''' <summary>Part 152: V3.0 and V3.1 data up to V3.2 and back, as the V3.2.2 converters and plug-ins call it.</summary>
Public Class V32ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV32AndBack()
        ' The V3.0 sample comes from V31ConvertTests, so it has passed through the V2.3 and V3.0
        ' converters.
        Dim v32Data As V32.CDeviceData = V30toV32.CConvertDevice.DataDataToV32(V31ConvertTests.NewV30Data())

        Assert.Equal("7", v32Data.Address.AbbrCollection(2).SendConfiguration.AddressInfo.BoxMode.BoxID)
        Assert.Equal("bob", v32Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        ' Scan to USB memory is new in V3.2: a converted user starts without it.
        Assert.False(v32Data.Authentication.UserCollection(0).AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
        Assert.Equal("Accounting", v32Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim back As V30.CDeviceData = V32toV30.CConvertDevice.DataDataToV30(v32Data)

        ' Names are expected back in their original order after V3.0 to V3.2 and back.
        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V30.Address.CAbbr In back.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("alice-pw", back.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal(V30.Common.CEnumDefine.EEditFlag.Appended, back.Authentication.UserCollection(1).EditFlag)
        Assert.Equal(V30.Common.CEnumDefine.EEditFlag.Modified, back.Authentication.TrackCollection(0).EditFlag)
    End Sub

    <Fact>
    Public Sub V31DataGoesUpToV32AndBack()
        ' The V3.1 data is built here with the V3.1 converter namespace, which is not the one
        ' imported in this file.
        Dim v31Data As V31.CDeviceData = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.CConvertDevice.DataDataToV31(V31ConvertTests.NewV30Data())

        ' The data goes up to V3.2 and straight back to V3.1 in one expression, with no
        ' intermediate variable.
        Dim back As V31.CDeviceData = V32toV31.CConvertDevice.DataDataToV31(V31toV32.CConvertDevice.DataDataToV32(v31Data))

        Assert.Equal("sales@example.com", back.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("2", back.Authentication.UserCollection(1).AuthUserSetting.AuthNo)
        Assert.Equal("10", back.Authentication.TrackCollection(0).TrackSetting.TrackID)
    End Sub

    <Fact>
    Public Sub V20OtherFunctionLimitBecomesScanToUsb()
        Dim user As New V20.UserAuth.CUserInfo
        user.AuthUserSetting.UserName = "carol"
        ' A new V2.0 user gets only a name and the "other" function limit, so nothing else affects
        ' the result.
        user.AuthUserSetting.FunctionLimit.IsEnableOther = False

        ' With IsEnableOther False, the converted user is expected to have scan to USB disabled.
        Assert.False(V20toV32.UserAuth.CUser.ConvertItem(user, Nothing).AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

        user.AuthUserSetting.FunctionLimit.IsEnableOther = True

        ' With IsEnableOther True, the same user converted again is expected to have scan to USB
        ' enabled. The new V3.2 flag follows the V2.0 value.
        Assert.True(V20toV32.UserAuth.CUser.ConvertItem(user, Nothing).AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
    End Sub

    <Fact>
    Public Sub TracksMovedFromV30FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source track fills it.
        Dim source As V30.UserAuth.CTrackInfoCollection = V31ConvertTests.NewV30Data().Authentication.TrackCollection
        ' The source track and the single destination slot are both flagged Modified.
        source(0).EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified
        Dim dest As New V32.UserAuth.CTrackInfoCollection
        dest.Add(New V32.UserAuth.CTrackInfo With {.EditFlag = V32.Common.CEnumDefine.EEditFlag.Modified})
        ' The start index 0 is the only destination slot, and the expected count is 1.
        Assert.Equal(1, V30toV32.UserAuth.CTrack.MoveCollection(source, dest, 0))
        Assert.Equal("Accounting", dest(0).TrackSetting.TrackName)
    End Sub

End Class
