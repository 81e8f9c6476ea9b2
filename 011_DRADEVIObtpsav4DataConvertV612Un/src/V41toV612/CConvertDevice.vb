' Converts a V41 device and its device data into the V612 types. DevicetoV612 copies the identity
' fields. DataDatatoV612 builds the address and authentication parts by handing each
' sub-collection to the converters under DataConvertV612.UnityToUnity.V41toV612, and it skips any
' part that is Nothing in the source.
Imports ADO = DRADEVIO.bt.psa.v4.DataObjectV612
Imports BDO = DRADEVIO.bt.psa.v4.DataObjectV41
Imports ACS = DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports BCS = DRADEVIO.bt.psa.v4.DataObjectV41.Device
'CDevice
Namespace V41toV612
    Public Class CConvertDevice
        ''' <summary>
        ''' Only these six identity fields are copied; every other member of the new device keeps
        ''' whatever the ADO.CDevice constructor gives it.
        ''' </summary>
        Public Shared Function DevicetoV612(_Device As BDO.CDevice) As ADO.CDevice
            Dim _ACDevice As New ADO.CDevice
            _ACDevice.FWVersion = _Device.FWVersion
            _ACDevice.HostAddress = _Device.HostAddress
            _ACDevice.MacAddress = _Device.MacAddress
            _ACDevice.ModelName = _Device.ModelName
            _ACDevice.SysName = _Device.SysName
            _ACDevice.SysObjectId = _Device.SysObjectId
            Return _ACDevice
        End Function
        Public Shared Function DataDatatoV612(_DeviceData As BCS.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As ACS.CDeviceData
            Dim _ACDeviceData As New ACS.CDeviceData
            ' An Address object is always created, even when the source has none, so the result's
            ' Address is never Nothing. Collections missing from the source stay as the new
            ' CAddress leaves them.
            _ACDeviceData.Address = New ACS.CAddress()
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    _ACDeviceData.Address.AbbrCollection = DataConvertV612.UnityToUnity.V41toV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    _ACDeviceData.Address.GroupAbbrCollection = DataConvertV612.UnityToUnity.V41toV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    _ACDeviceData.Address.ProgramKeyCollection = DataConvertV612.UnityToUnity.V41toV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Authentication is created only when the source has it. AuthSetting is converted
                ' without a null check, and the literal Nothing passed as dest makes ConvertItem
                ' build a new setting, which is used through its return value.
                _ACDeviceData.Authentication = New ACS.CAuthentication()
                _ACDeviceData.Authentication.AuthSetting = DataConvertV612.UnityToUnity.V41toV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    ' Only the user conversion receives the application options.
                    _ACDeviceData.Authentication.UserCollection = DataConvertV612.UnityToUnity.V41toV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    _ACDeviceData.Authentication.TrackCollection = DataConvertV612.UnityToUnity.V41toV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return _ACDeviceData
        End Function
    End Class
End Namespace
