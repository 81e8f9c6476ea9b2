' Turns a V41 device record and its device data into V55 objects. DevicetoV55 copies the
' identifying fields. DataDatatoV55 rebuilds the address and authentication sections by calling
' the per-section V41toV55 converters, and passes the application option only to the
' user-collection converter. Both methods build and return a new V55 object on every call.
Imports System.Text

Namespace V41toV55
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only the six identification fields below; no device data is carried over.
        ''' </summary>
        Public Shared Function DevicetoV55(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice
            Dim _convertDevice As New DRADEVIO.bt.psa.v4.DataObjectV55.CDevice

            _convertDevice.FWVersion = _Device.FWVersion
            _convertDevice.HostAddress = _Device.HostAddress
            _convertDevice.MacAddress = _Device.MacAddress
            _convertDevice.ModelName = _Device.ModelName
            _convertDevice.SysName = _Device.SysName
            _convertDevice.SysObjectId = _Device.SysObjectId

            Return _convertDevice
        End Function

        Public Shared Function DataDatatoV55(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData
            Dim _ConvertDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData

            ' Address is always created, even when the source has none, so callers get an address
            ' section rather than Nothing. Each sub-collection is converted only if it is present
            ' on the source; otherwise it is left as the new CAddress holds it.
            _ConvertDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CAddress
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    _ConvertDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    _ConvertDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    _ConvertDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication stays unset when the source lacks it.
            If (_DeviceData.Authentication IsNot Nothing) Then
                _ConvertDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CAuthentication
                ' Passing Nothing as dest makes the setting converter create a fresh V55 object.
                ' The call is unconditional, so source AuthSetting is read whenever Authentication
                ' exists.
                _ConvertDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    _ConvertDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    _ConvertDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _ConvertDeviceData
        End Function
    End Class
End Namespace
