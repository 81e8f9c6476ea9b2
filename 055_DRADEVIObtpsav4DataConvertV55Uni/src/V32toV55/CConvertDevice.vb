' Converts v32 device objects into new v55 device objects. DevicetoV55 copies six identification
' properties one to one. DataDatatoV55 always gives the result an empty v55 address container, and
' fills its abbreviation collection only when both the source address and its collection exist. It
' builds authentication only when the source has it, handing the setting, users and tracks to the
' CAuthSetting, CUser and CTrack converters. Both functions are Shared and keep no state, so they
' may be called in any order.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V32toV55

    Public Class CConvertDevice

#Region "Member"

#End Region

#Region "Constructor"

#End Region

#Region "Method"
        ''' <summary>
        ''' デバイスを変換する
        ''' </summary>
        ''' <param name="_Device">変換元情報</param>
        ''' <returns>変換先情報</returns>
        Public Shared Function DevicetoV55(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice
            ' A fresh object is built on each call, so the returned object is never the source
            ' instance; only the six properties below are set here.
            Dim device As New DRADEVIO.bt.psa.v4.DataObjectV55.CDevice()
            'Fwversion
            device.FWVersion = _Device.FWVersion
            'HostAddress
            device.HostAddress = _Device.HostAddress
            'MacAddress
            device.MacAddress = _Device.MacAddress
            'ModelName
            device.ModelName = _Device.ModelName
            'SysName
            device.SysName = _Device.SysName
            'SysObjectId
            device.SysObjectId = _Device.SysObjectId

            Return device
        End Function

        ''' <summary>
        ''' デバイスを変換する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="oAppOption">グローバル情報</param>
        ''' <returns>変換初期情報</returns>
        Public Shared Function DataDatatoV55(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData _
                                         , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                         ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData
            ' Address is created unconditionally below, so callers can read deviceData.Address
            ' even when source.Address is Nothing; in that case it just gets no abbreviation
            ' collection here.
            Dim deviceData As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData()

            'Address
            deviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CAddress
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    deviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            'Authentication
            If Not source.Authentication Is Nothing Then
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem allocate the v55 setting
                ' itself, and its return value is what gets stored.
                deviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CAuthentication()
                'Authentication.AuthSetting
                deviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                'Authentication.UserCollection
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is forwarded only to the user conversion; no other step in this
                    ' method reads it.
                    deviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                'Authentication.TrackCollection
                If Not source.Authentication.TrackCollection Is Nothing Then
                    deviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            ' When source.Authentication is Nothing, deviceData.Authentication is never assigned
            ' and keeps whatever the new CDeviceData starts with.
            Return deviceData

        End Function
#End Region

    End Class

End Namespace
