Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace Utility
    ''' <summary>
    ''' What a load or a write does to the device data before the window shows it: the defaults
    ''' of the program keys, tracks, users and admin settings, then the checks of the tracks and
    ''' users against what the device held (their edit flags).
    ''' </summary>
    Public Class CCommon

        Public Shared Sub SettingDefaultCollection(ByVal objDeviceData As Device.CDeviceData)
            With objDeviceData
                CProgramKey.SettingDefaultCollection(.Address.ProgramKeyCollection)
                CTrack.SettingDefaultCollection(.Authentication.TrackCollection)
                CUser.SettingDefaultCollection(.Authentication.UserCollection)
                CAdmin.SettingDefaultCollection(.DeviceAdminSetting)
            End With
        End Sub

        Public Shared Sub AllValidator(ByVal objDeviceData As Device.CDeviceData, ByVal objDeviceInfo As CDevice)
            With objDeviceData
                CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, objDeviceInfo.DeviceDataB02.Authentication.TrackCollection, objDeviceInfo.IsMonoMachine)
                CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, CUser.IsVisibleTrackSetting(objDeviceInfo), .Authentication.UserCollection, objDeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, objDeviceInfo.IsMonoMachine)
            End With
        End Sub

    End Class
End Namespace
