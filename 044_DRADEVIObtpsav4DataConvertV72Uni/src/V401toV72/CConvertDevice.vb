' Builds V72 device objects from V401 ones. DevicetoV72 copies the device identity fields.
' DataDatatoV72 assembles the device data by handing each address and authentication collection to
' the converter classes in the Address and UserAuth namespaces. Source parts that are Nothing are
' skipped rather than converted, so the result carries only what the source had, apart from an
' address container that is always present.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V401toV72.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V401toV72.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V401toV72.Common
Imports O401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports O72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V401toV72

Public Class CConvertDevice

    ''' <summary>
    ''' Copies the six identity properties one to one into a new V72 device; _Device must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function DevicetoV72(ByVal _Device As O401.CDevice) As O72.CDevice

        Return New O72.CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, _
                                    .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, _
                               .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
    End Function

    Public Shared Function DataDatatoV72(ByVal _DeviceData As O401.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As O72.Device.CDeviceData
        Dim ddata As New O72.Device.CDeviceData

        ' The address container is created before the null check, so a source with no address
        ' still yields an empty one, whose collections stay as the new CAddress leaves them.
        ddata.Address = New O72.Device.CAddress

        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                ddata.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                ddata.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                ddata.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If


        If _DeviceData.Authentication IsNot Nothing Then
            ddata.Authentication = New O72.Device.CAuthentication

            ' Passing Nothing makes ConvertItem build a new V72 auth setting; AuthSetting itself
            ' is not null-checked, so the source must supply it.
            ddata.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' Only the user converter receives the application options.
                ddata.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ddata.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return ddata
    End Function

End Class

End Namespace
