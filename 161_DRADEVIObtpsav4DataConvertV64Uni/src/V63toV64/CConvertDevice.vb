' Turns V63 device data into its V64 form by handing each part to its converter. Address-book
' collections go to the Address classes. Authentication settings, users and tracking records go to
' the UserAuth classes. The caller's app options and monochrome flag are passed through to the
' user and track converters, and the options also decide how a user-selected tracking mode is
' mapped. Device identity is handled separately from settings, by copying fields from an object
' that is already V64.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V63toV64.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V63toV64.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V63toV64
Public Class CConvertDevice

    ''' <summary>
    ''' DeviceList 変換
    ''' </summary>
    Public Shared Function DevicetoV64(ByVal _Device As DataObjectV64.CDevice) As DataObjectV64.CDevice
        ' The input is already V64. Only the six identifying fields are copied into a new device,
        ' and every other member keeps the new object's default.
        Dim dest As New DataObjectV64.CDevice

        dest.FWVersion = _Device.FWVersion
        dest.HostAddress = _Device.HostAddress
        dest.MacAddress = _Device.MacAddress
        dest.ModelName = _Device.ModelName
        dest.SysName = _Device.SysName
        dest.SysObjectId = _Device.SysObjectId

        Return dest
    End Function

    ''' <summary>
    ''' DeviceSetting 変換
    ''' </summary>
    Public Shared Function DataDatatoV64(ByVal _DeviceData As DataObjectV63.Device.CDeviceData, ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV64.Device.CDeviceData
        Dim tmpDeviceData As New DataObjectV64.Device.CDeviceData

        ' Address is always created, so the result has an address object even when the source has
        ' none. Each of its collections stays unset unless the matching source collection exists.
        tmpDeviceData.Address = New Device.CAddress

        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                tmpDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                tmpDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                tmpDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Unlike Address, Authentication is created only when the source has it. A V63 device
        ' without authentication therefore yields a V64 one whose Authentication keeps its
        ' default.
        If _DeviceData.Authentication IsNot Nothing Then
            tmpDeviceData.Authentication = New Device.CAuthentication

            ' When this option is True, a V63 "UserSelect" tracking mode becomes
            ' "OnWithUserAuthentication"; otherwise it becomes "None" (see
            ' CAuthSetting.ConvertItem).
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' AuthSetting is read without a null check and converted into a fresh target, so the
            ' V63 authentication must carry it.
            tmpDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                tmpDeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                tmpDeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        Return tmpDeviceData
    End Function

End Class
End Namespace
