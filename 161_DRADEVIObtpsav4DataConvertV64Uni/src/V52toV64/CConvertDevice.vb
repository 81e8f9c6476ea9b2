' Converts a V52 device record and its data into V64 objects. DevicetoV64 copies only the
' identifying fields of the device. DataDatatoV64 builds the device data, delegating the address
' collections and the authentication pieces to per-type converters in the V52toV64 namespaces. The
' app option and monochrome flag given to DataDatatoV64 are passed through to the user and track
' converters. The app option also decides how a user-select track type is resolved.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device


Namespace V52toV64

Public Class CConvertDevice

    '/// <summary>  
    '/// Convert Device From V5 To V6 
    '/// </summary>  
    '/// <param name="_Device"> Device </param>  
    '/// <returns></returns>
    Public Shared Function DevicetoV64(ByVal _Device As DataObjectV52.CDevice) As DataObjectV64.CDevice

        ' A fresh V64 device is always returned; only these six fields come from the source, and
        ' the others stay at the V64 constructor's values.
        Dim _MyDesDevice As New DataObjectV64.CDevice()
        '// コピー
        _MyDesDevice.FWVersion = _Device.FWVersion
        _MyDesDevice.HostAddress = _Device.HostAddress
        _MyDesDevice.MacAddress = _Device.MacAddress
        _MyDesDevice.ModelName = _Device.ModelName
        _MyDesDevice.SysName = _Device.SysName
        _MyDesDevice.SysObjectId = _Device.SysObjectId

        Return _MyDesDevice
    End Function

    '/// <summary>  
    '/// Convert DeviceData From V5 To V6 
    '/// </summary>  
    '/// <param name="_DeviceData"> DeviceData </param> 
    '/// <param name="_AppOption"> AppOption </param> 
    '/// <param name="IsMonochrome">  IsMonochrome</param>  
    '/// <returns></returns>
    Public Shared Function DataDatatoV64(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV64.Device.CDeviceData

        Dim _MyDesDeviceData As New DataObjectV64.Device.CDeviceData()

        ' Address is always created, even when the source has none, so the result never has a
        ' Nothing Address. Each sub-collection is converted only when present in the source;
        ' otherwise it is left as the new CAddress holds it.
        _MyDesDeviceData.Address = New DataObjectV64.Device.CAddress()

        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _MyDesDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _MyDesDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _MyDesDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is created only when the source has one, and then _AppOption must be
        ' non-null because it is read right away.
        If _DeviceData.Authentication IsNot Nothing Then
            _MyDesDeviceData.Authentication = New DataObjectV64.Device.CAuthentication()
            Dim IsConverUseSelet As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' The literal Nothing is passed for the ByRef dest, so ConvertItem builds a new
            ' setting and the result is taken from its return value. BulkFunctionConvertUserSelect
            ' becomes its IsNeedTrack flag. The source AuthSetting is not checked here and must be
            ' non-null.
            _MyDesDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsConverUseSelet)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _MyDesDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _MyDesDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        Return _MyDesDeviceData
    End Function

End Class
End Namespace
