' Top-level conversion of a V41 device and its data into V70 objects. DevicetoV70 copies the
' device's identifying fields. DataDatatoV70 assembles the V70 device data by passing the address
' and authentication sections to converter classes in the Address and UserAuth namespaces. Any
' section or collection whose source is Nothing is skipped.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV70
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V41toV70
    Public Class CConvertDevice
        ''' <summary>
        ''' Every call returns a new V70 device, and only the six fields below are carried over.
        ''' _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DevicetoV70(ByVal _Device As DataObjectV41.CDevice) As DataObjectV70.CDevice
            Dim _resultDevice As New DataObjectV70.CDevice
            _resultDevice.FWVersion = _Device.FWVersion
            _resultDevice.HostAddress = _Device.HostAddress
            _resultDevice.MacAddress = _Device.MacAddress
            _resultDevice.ModelName = _Device.ModelName
            _resultDevice.SysName = _Device.SysName
            _resultDevice.SysObjectId = _Device.SysObjectId

            Return _resultDevice
        End Function
        'DataData
        Public Shared Function DataDatatoV70(ByVal _DeviceData As DataObjectV41.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As DataObjectV70.Device.CDeviceData
            Dim _resultDeviceData As New DataObjectV70.Device.CDeviceData
            'Address
            _resultDeviceData.Address = New DataObjectV70.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _resultDeviceData.Address.AbbrCollection = V41toV70.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _resultDeviceData.Address.GroupAbbrCollection = V41toV70.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _resultDeviceData.Address.ProgramKeyCollection = V41toV70.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication(共通)
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is only created when the source has one. AuthSetting is then
                ' converted with a Nothing destination, which yields a fresh object, and the
                ' source AuthSetting must be non-null.
                _resultDeviceData.Authentication = New DataObjectV70.Device.CAuthentication

                'Authentication>AuthenticationSetting
                _resultDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'UserCollection
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is forwarded only to the user collection conversion; no other
                    ' converter in this method receives it.
                    _resultDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                'TrackCollection
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _resultDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _resultDeviceData
        End Function


    End Class

End Namespace
