' Turns a v401 device and its device data into v51 objects. DeviceTov51 copies the device's
' identifying properties. DataDataTov51 builds new v51 device data and hands each address-book and
' authentication part to its own converter in the DataConvertV51.UnityToUnity.V401tov51 namespace.
' Parts that are Nothing in the source are skipped rather than converted.
Namespace V401tov51
''' <summary>
''' Convert CDevice of v401 to v51
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    ''' <summary>
    ''' Only the six identity fields below are carried over, and the result is always a new object,
    ''' independent of any earlier v51 device.
    ''' </summary>
    Public Shared Function DeviceTov51(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
        Dim _CDevice As New DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
        _CDevice.FWVersion = _Device.FWVersion
        _CDevice.HostAddress = _Device.HostAddress
        _CDevice.MacAddress = _Device.MacAddress
        _CDevice.ModelName = _Device.ModelName
        _CDevice.SysName = _Device.SysName
        _CDevice.SysObjectId = _Device.SysObjectId
        Return _CDevice

    End Function
    Public Shared Function DataDataTov51(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData

        Dim _DeviceDatav51 As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData
        ' The v51 Address is created even when the source has none, so callers always get a
        ' non-null Address. Authentication, by contrast, is left as the new CDeviceData holds it
        ' when the source has none.
        _DeviceDatav51.Address = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAddress
        If (Not (_DeviceData.Address Is Nothing)) Then
            If (Not (_DeviceData.Address.AbbrCollection Is Nothing)) Then
                _DeviceDatav51.Address.AbbrCollection = DataConvertV51.UnityToUnity.V401tov51.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If (Not (_DeviceData.Address.GroupAbbrCollection Is Nothing)) Then
                _DeviceDatav51.Address.GroupAbbrCollection = DataConvertV51.UnityToUnity.V401tov51.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If (Not (_DeviceData.Address.ProgramKeyCollection Is Nothing)) Then
                _DeviceDatav51.Address.ProgramKeyCollection = DataConvertV51.UnityToUnity.V401tov51.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        If (Not (_DeviceData.Authentication Is Nothing)) Then
            _DeviceDatav51.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem create a new v51 AuthSetting instead of
            ' updating an existing one.
            _DeviceDatav51.Authentication.AuthSetting = DataConvertV51.UnityToUnity.V401tov51.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If (Not (_DeviceData.Authentication.UserCollection Is Nothing)) Then
                ' Only the user conversion receives _AppOption, while the other converters take
                ' the source collection alone.
                _DeviceDatav51.Authentication.UserCollection = DataConvertV51.UnityToUnity.V401tov51.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If (Not (_DeviceData.Authentication.TrackCollection Is Nothing)) Then
                _DeviceDatav51.Authentication.TrackCollection = DataConvertV51.UnityToUnity.V401tov51.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If
        Return _DeviceDatav51
    End Function
End Class
End Namespace
