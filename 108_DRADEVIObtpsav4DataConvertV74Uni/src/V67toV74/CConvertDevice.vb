' Builds V74 device objects from existing data. DevicetoV74 copies six identifying fields of a
' device into a new instance. DataDatatoV74 turns V67 device data into V74 address book and
' authentication data by handing each part to its own converter. Parts absent in the source are
' skipped, except that an address container is always created.
Namespace V67toV74
Public Class CConvertDevice

#Region "Device Convert"

    ''' <param name="_Device">Source Device data</param>
    ''' <returns>Converted Device data</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV74(ByVal _Device As DataObjectV74.CDevice) As DataObjectV74.CDevice

        ' The input is already a V74 CDevice. Only these six fields are copied; every other member
        ' keeps the default of a new CDevice.
        Dim _Convertdevice As New DataObjectV74.CDevice
        _Convertdevice.FWVersion = _Device.FWVersion
        _Convertdevice.HostAddress = _Device.HostAddress
        _Convertdevice.MacAddress = _Device.MacAddress
        _Convertdevice.ModelName = _Device.ModelName
        _Convertdevice.SysName = _Device.SysName
        _Convertdevice.SysObjectId = _Device.SysObjectId

        Return _Convertdevice
    End Function

#End Region

#Region "DeviceData Convert"

    ''' <param name="_DeviceData">Source DeviceData data</param>
    ''' <returns>Converted DeviceData data</returns>
    ''' <remarks>Convert V67 Device data to V74 Device data</remarks>
    Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData

        'Change DataObjectV67 to DataObjectV74
        Dim _ConvertDeviceData As New DataObjectV74.Device.CDeviceData
        ' Address is created even when the source has none. Each collection is converted only when
        ' present and is otherwise left as the new CAddress has it.
        _ConvertDeviceData.Address = New DataObjectV74.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _ConvertDeviceData.Address.AbbrCollection = DataConvertV74.UnityToUnity.V67toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                _ConvertDeviceData.Address.GroupAbbrCollection = DataConvertV74.UnityToUnity.V67toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _ConvertDeviceData.Address.ProgramKeyCollection = DataConvertV74.UnityToUnity.V67toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is created only when the source has it.
        If Not _DeviceData.Authentication Is Nothing Then
            _ConvertDeviceData.Authentication = New DataObjectV74.Device.CAuthentication

            ' This flag becomes the IsNeedTrack argument, which decides how a UserSelect track
            ' mode is mapped. _AppOption must not be Nothing whenever authentication data exists.
            Dim UserSelectConvert As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Passing Nothing as the target means a new V74 setting is always created. The source
            ' AuthSetting is read without a null check.
            _ConvertDeviceData.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V67toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, UserSelectConvert)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                _ConvertDeviceData.Authentication.UserCollection = DataConvertV74.UnityToUnity.V67toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                _ConvertDeviceData.Authentication.TrackCollection = DataConvertV74.UnityToUnity.V67toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return _ConvertDeviceData
    End Function

#End Region

End Class
End Namespace
