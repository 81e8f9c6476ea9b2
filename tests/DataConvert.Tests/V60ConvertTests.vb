Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity

''' <summary>Part 104: V2.0 data up to V6.0, and V6.0 data down the part's own older formats.</summary>
Public Class V60ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV60AndDownTheOlderFormats()
        Dim opt As New CAppOption
        Dim v60Data As V60.CDeviceData = V20toV60.CConvertDevice.DataDatatoV60(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v60Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v60Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v60Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Assert.Equal("alice", V60toV52.CConvertDevice.DataDataToV52(v60Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V60toV41.CConvertDevice.DataDataToV41(v60Data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Dim v30Data As V30.CDeviceData = V60toV30.CConvertDevice.DataDataToV30(v60Data, opt)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V60toV20.CConvertDevice.DataDataToV20(v60Data, opt)
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub V60DeviceAndExtensionServerAuthWithAccountTrackingIsADeviceServerTrackMode()
        Dim setting As New V60.UserAuth.CAuthSetting
        setting.AuthMode.AuthType = "DeviceAndExtServer"
        setting.TrackMode.TrackType = "AccountPassword"

        Assert.Equal(V60.UserAuth.CAuthSetting.EAuthMode.DeviceServerTrack, setting.AuthenticateMode)
    End Sub

    <Fact>
    Public Sub V60SecurityCopyKeepsItsOwnHddOverwrite()
        Dim security As New V60.AdminSetting.Permanent.CSecurity
        Dim edited As V60.AdminSetting.Permanent.CSecurity = security.Copy()
        edited.HddOverwrite.HddOverwrite = "On"

        Assert.Equal("Off", security.HddOverwrite.HddOverwrite)
        Assert.False(security.Equals(edited))
    End Sub

End Class
