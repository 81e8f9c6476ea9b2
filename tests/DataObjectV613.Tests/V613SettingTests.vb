' Checks how a V613 auth setting derives its mode from the auth-type and track-type strings, and
' that an operation level's Equals follows its address-lock value.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth

''' <summary>Settings of a V613 device as plug-in 176's pages read and compare them.</summary>
Public Class V613SettingTests

    <Fact>
    Public Sub DeviceAndExtensionServerAuthWithAccountTrackingIsATrackMode()
        Dim setting As New CAuthSetting
        setting.AuthMode.AuthType = "DeviceAndExtServer"
        setting.TrackMode.TrackType = "AccountPassword"

        Assert.Equal(CAuthSetting.EAuthMode.DeviceServerTrack, setting.AuthenticateMode)
        Assert.True(setting.IsTrackMode)
    End Sub

    <Fact>
    Public Sub OperationLevelComparesItsOwnAddressLockValues()
        Dim level As New COperationLevel
        level.AddressLock = COperationLevel.AddressLock_Allow
        ' Equals holds straight after Copy and fails once only AddressLock differs, so the
        ' comparison covers that field.
        Dim other As COperationLevel = level.Copy()

        Assert.True(level.Equals(other))
        other.AddressLock = COperationLevel.AddressLock_FixedAdmin
        Assert.False(level.Equals(other))
    End Sub
End Class
