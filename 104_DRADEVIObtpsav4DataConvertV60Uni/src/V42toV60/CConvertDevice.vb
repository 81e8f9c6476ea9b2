' Converts a V42 device and its device data into V60 objects. DevicetoV60 copies identifying
' fields, while DataDatatoV60 builds the address and authentication parts by delegating each
' sub-collection to its own converter; the app option goes only to the user converter and the
' monochrome flag only to the track converter.
Imports DRADEVIO.bt.psa.v2

Namespace V42toV60
    Public Class CConvertDevice
        ''' <summary>
        ''' Only these six identity fields are carried over; every other V60 property keeps the
        ''' value a new object starts with.
        ''' </summary>
        Public Shared Function DevicetoV60(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
            Dim _RetDevice As New DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
            _RetDevice.FWVersion = _Device.FWVersion
            _RetDevice.HostAddress = _Device.HostAddress
            _RetDevice.MacAddress = _Device.MacAddress
            _RetDevice.ModelName = _Device.ModelName
            _RetDevice.SysName = _Device.SysName
            _RetDevice.SysObjectId = _Device.SysObjectId
            Return _RetDevice
        End Function

        Public Shared Function DataDatatoV60(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData
            Dim _RetDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData()
            ' Address is always created, even when the source has none, so the result never holds
            ' a Nothing Address; each sub-collection is converted only when present in the source
            ' and is otherwise left unset.
            _RetDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                ' Abbr情報
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _RetDeviceData.Address.AbbrCollection = DataConvertV60.UnityToUnity.V42toV60.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _RetDeviceData.Address.GroupAbbrCollection = DataConvertV60.UnityToUnity.V42toV60.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _RetDeviceData.Address.ProgramKeyCollection = DataConvertV60.UnityToUnity.V42toV60.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication stays Nothing when the source has none. When it
                ' exists, AuthSetting is converted with Nothing as the destination, so no existing
                ' object is filled, and the source AuthSetting is read without a null check.
                _RetDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAuthentication()

                _RetDeviceData.Authentication.AuthSetting = DataConvertV60.UnityToUnity.V42toV60.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _RetDeviceData.Authentication.UserCollection = DataConvertV60.UnityToUnity.V42toV60.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _RetDeviceData.Authentication.TrackCollection = DataConvertV60.UnityToUnity.V42toV60.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _RetDeviceData
        End Function
    End Class
End Namespace
