' Builds V70 device objects from V71 ones. DevicetoV70 copies the device identity. DataDatatoV70
' assembles the device data by handing the address-book parts to the Address converters and the
' authentication parts to the UserAuth converters. Application options steer how tracking and
' users are converted, and the monochrome flag is passed only to the track conversion.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV70
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies only these identity fields; anything else on the V71 device is not carried over.
        ''' </summary>
        Public Shared Function DevicetoV70(ByVal _Device As DataObjectV71.CDevice) As DataObjectV70.CDevice
            ' A new V70 device is returned each time; the V71 device is only read.
            Dim Device As New DataObjectV70.CDevice()
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId

            Return Device

        End Function
        Public Shared Function DataDatatoV70(ByVal _DeviceData As DataObjectV71.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV70.Device.CDeviceData

            Dim _DeviceData_V70 As New DataObjectV70.Device.CDeviceData()


            'Address
            _DeviceData_V70.Address = New DataObjectV70.Device.CAddress()
            ' The V70 Address is always created, even when the V71 data has none, so the result
            ' always carries an Address; each of its collections is set only when the matching V71
            ' collection is not Nothing.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceData_V70.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceData_V70.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceData_V70.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If Not _DeviceData.Authentication Is Nothing Then

                ' Authentication is created only when the V71 data has it; _AppOption is read
                ' right after, so it must not be Nothing once authentication data is present.
                _DeviceData_V70.Authentication = New DataObjectV70.Device.CAuthentication()

                'Need track
                Dim bNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                'AuthSetting
                _DeviceData_V70.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedTrack)

                'UserCollection
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The AuthSetting call just above runs unconditionally with a Nothing
                    ' destination, so a new object is made; the user and track collections are
                    ' converted only when present.
                    _DeviceData_V70.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'TrackCollection
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' Only the track conversion receives IsMonochrome.
                    _DeviceData_V70.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If


            Return _DeviceData_V70

        End Function
    End Class
End Namespace
