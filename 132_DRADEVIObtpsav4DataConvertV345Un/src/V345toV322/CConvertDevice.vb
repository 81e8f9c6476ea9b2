' Entry points for turning 3.4.5 device objects into 3.2.2 ones. Device identity is copied
' directly, while device data is assembled by handing the address book, authentication, user and
' tracking sections to the per-section converters. Optional sections are converted only when they
' are present in the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV322.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV322.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV322
Namespace V345toV322
    Public Class CConvertDevice
        ''' <summary>
        ''' convert from 3.4.5 to 3.2.2
        ''' </summary>
        Public Shared Function DeviceToV322(ByVal _Device As DataObjectV345.CDevice) As DataObjectV322.CDevice
            ' Copies the six identity fields into a new object; _Device must not be Nothing.
            Dim _Convert322 As New DataObjectV322.CDevice
            _Convert322.FWVersion = _Device.FWVersion
            _Convert322.HostAddress = _Device.HostAddress
            _Convert322.MacAddress = _Device.MacAddress
            _Convert322.ModelName = _Device.ModelName
            _Convert322.SysName = _Device.SysName
            _Convert322.SysObjectId = _Device.SysObjectId
            Return _Convert322
        End Function
        ''' <summary>
        ''' convert from 3.4.5 to 3.2.2
        ''' </summary>
        Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV345.Device.CDeviceData) As DataObjectV322.Device.CDeviceData
            Dim _Convert322 As New DataObjectV322.Device.CDeviceData
            ' Address is always created, so the result has a non-null Address even when the source
            ' has none. Each collection inside it keeps whatever the new CAddress holds unless the
            ' matching source collection exists.
            _Convert322.Address = New DataObjectV322.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                ' AddressBookInfo
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _Convert322.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _Convert322.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _Convert322.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Unlike Address, Authentication is created only when the source has one. A missing
            ' source section leaves the result's Authentication as the new CDeviceData set it.
            If Not _DeviceData.Authentication Is Nothing Then
                ' Auth Setting 
                _Convert322.Authentication = New DataObjectV322.Device.CAuthentication
                ' Passing Nothing makes CAuthSetting.ConvertItem allocate a fresh 3.2.2 setting.
                ' The source AuthSetting itself is not null-checked here, and ConvertItem reads
                ' its members directly.
                _Convert322.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                ' User
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _Convert322.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If
                ' Tracking
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _Convert322.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return _Convert322
        End Function
    End Class
End Namespace
