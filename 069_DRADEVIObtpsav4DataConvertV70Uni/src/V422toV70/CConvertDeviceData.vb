' Builds V70 device data from V422 device data by converting the address book and
' user-authentication sections through the per-section converters in the Address and UserAuth
' namespaces. Source sections or collections that are Nothing are skipped. Address is always
' created on the result, but its collections are only set when the source has them, whereas
' Authentication stays unset when the source has none. The application option and the monochrome
' flag are only passed through to the user and track collection converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V422toV70
Partial Public Class CConvertDevice
    Public Overloads Shared Function DataDatatoV70(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData
        '基本データコンバート
        Dim CDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData

        CDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                CDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                CDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                CDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        If _DeviceData.Authentication IsNot Nothing Then
            CDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CAuthentication
            ' AuthSetting is converted unconditionally, and passing Nothing makes the converter
            ' allocate a fresh target. The source AuthSetting must therefore be present whenever
            ' Authentication is.
            CDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                CDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                CDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V422toV70.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return CDeviceData
    End Function

End Class
End Namespace
