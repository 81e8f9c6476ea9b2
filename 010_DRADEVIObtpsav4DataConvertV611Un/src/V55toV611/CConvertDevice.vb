' Converts a device record and its stored data from the V55 model to the V611 model. DevicetoV611
' copies the device's identity fields. DataDatatoV611 rebuilds the address book and authentication
' data by passing each collection to the matching converter in the Address and UserAuth
' namespaces. The application options and the monochrome flag go through to the user and track
' converters, and one option also decides how tracking is mapped in the authentication settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device


Namespace V55toV611
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six identity fields are copied, and every other member of the new V611 device
        ''' keeps its constructor default.
        ''' </summary>
        Public Shared Function DevicetoV611(_Device As DataObjectV55.CDevice) As DataObjectV611.CDevice

            Dim _DeviceV611 As New DataObjectV611.CDevice

            _DeviceV611.FWVersion = _Device.FWVersion
            _DeviceV611.HostAddress = _Device.HostAddress
            _DeviceV611.MacAddress = _Device.MacAddress
            _DeviceV611.ModelName = _Device.ModelName
            _DeviceV611.SysName = _Device.SysName
            _DeviceV611.SysObjectId = _Device.SysObjectId

            Return _DeviceV611

        End Function

        Public Shared Function DataDatatoV611(_DeviceData As DataObjectV55.Device.CDeviceData, _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData

            Dim _DeviceDataV611 As New DataObjectV611.Device.CDeviceData


            ' The target Address is created even when the source has none. Each source collection
            ' that is Nothing leaves the new object's default in place.
            _DeviceDataV611.Address = New DataObjectV611.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataV611.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataV611.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataV611.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceDataV611.Authentication = New DataObjectV611.Device.CAuthentication

                ' This option becomes IsNeedTrack, which CAuthSetting.ConvertItem uses to turn a
                ' "UserSelect" track type into "OnWithUserAuthentication" when True or "None" when
                ' False.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create a fresh settings object.
                ' AuthSetting must be present whenever Authentication is, because it is read
                ' directly.
                _DeviceDataV611.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _DeviceDataV611.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataV611.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceDataV611

        End Function

    End Class
End Namespace
