' Builds V66 device and device-data objects from V74 ones. DevicetoV66 copies six identity fields
' onto a new device. DataDatatoV66 converts only the address and authentication parts that exist
' in the source. It hands each collection to its converter class and passes the app option and
' monochrome flag to the user and track converters.
Option Explicit On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV66

Namespace V74toV66
Public Class CConvertDevice
    Public Shared Function DevicetoV66(ByVal _Device As DataObjectV74.CDevice) As DataObjectV66.CDevice
        Dim returnA = New DataObjectV66.CDevice
        returnA.FWVersion = _Device.FWVersion
        returnA.HostAddress = _Device.HostAddress
        returnA.MacAddress = _Device.MacAddress
        returnA.ModelName = _Device.ModelName
        returnA.SysName = _Device.SysName
        returnA.SysObjectId = _Device.SysObjectId
        Return returnA
    End Function

    Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
        Dim returnA As New DataObjectV66.Device.CDeviceData
        ' The result always has a non-null Address container, even when the source has no address
        ' data. Its collections stay unset for each source collection that is Nothing.
        returnA.Address = New DataObjectV66.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                returnA.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                returnA.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                returnA.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        If _DeviceData.Authentication IsNot Nothing Then
            returnA.Authentication = New DataObjectV66.Device.CAuthentication
            ' This option decides how a V74 "UserSelect" track type is resolved in
            ' CAuthSetting.ConvertItem. True yields "OnWithUserAuthentication" and False yields
            ' "None".
            Dim isNeedTrackMode As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' AuthSetting is converted whenever Authentication exists, with no null check of its
            ' own, so the source AuthSetting must be present. Passing Nothing as the destination
            ' makes ConvertItem build a new V66 object.
            returnA.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrackMode)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                returnA.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                returnA.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If

        Return returnA
    End Function

End Class
End Namespace
