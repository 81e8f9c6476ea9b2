' Converts a v401 device and its data into v69 objects. DevicetoV69 copies six identifying
' properties into a new device. DataDatatoV69 always builds an Address, converts each of its three
' collections only when the source has it, and builds Authentication only when the source has one.
' The work is delegated to per-type converters in the Address and UserAuth namespaces.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V401toV69.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V401toV69.UserAuth

Namespace V401toV69
    Public Class CConvertDevice
        Public Shared Function DevicetoV69(ByVal _Device As DataObjectV401.CDevice) As DataObjectV69.CDevice
            Dim ObjDev As New DataObjectV69.CDevice
            ObjDev.FWVersion = _Device.FWVersion
            ObjDev.HostAddress = _Device.HostAddress
            ObjDev.MacAddress = _Device.MacAddress
            ObjDev.ModelName = _Device.ModelName
            ObjDev.SysName = _Device.SysName
            ObjDev.SysObjectId = _Device.SysObjectId
            Return ObjDev
        End Function

        Public Shared Function DataDatatoV69(ByVal _DeviceData As DataObjectV401.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV69.Device.CDeviceData
            Dim objDevData As New DataObjectV69.Device.CDeviceData
            ' The Address is created before the null check, so the result's Address is never
            ' Nothing even when the source has none. Collections missing in the source keep
            ' whatever CAddress starts with.
            objDevData.Address = New DataObjectV69.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDevData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objDevData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDevData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' 認証情報の生成
            If Not _DeviceData.Authentication Is Nothing Then
                ' When the source has no authentication data, Authentication is left unset on the
                ' result.
                objDevData.Authentication = New DataObjectV69.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem allocate a new setting
                ' object and return it.
                objDevData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' Only user conversion takes the application options; the other collection
                    ' converters use the source alone.
                    objDevData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    objDevData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return objDevData
        End Function

    End Class
End Namespace
