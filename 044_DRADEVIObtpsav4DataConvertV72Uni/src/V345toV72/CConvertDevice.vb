' Maps top-level device records from the V345 model to V72. DevicetoV72 copies the device identity
' fields into a new object. DataDatatoV72 rebuilds only the address book and user authentication
' sections, passing each collection to the matching converter class in the Address and UserAuth
' namespaces.
Namespace V345toV72
    Public Class CConvertDevice

#Region "PublicMethod"
        ''' <summary>
        ''' _Device must be non-null; each of the six identity fields is copied unchanged into a new
        ''' V72 device.
        ''' </summary>
        Public Shared Function DevicetoV72(_Device As DataObjectV345.CDevice) As DataObjectV72.CDevice
            Dim Device As New DataObjectV72.CDevice
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId

            Return Device
        End Function

        Public Shared Function DataDatatoV72(_DeviceData As DataObjectV345.Device.CDeviceData, _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData
            Dim DeviceData As New DataObjectV72.Device.CDeviceData

            'AddressBook
            DeviceData.Address = New DataObjectV72.Device.CAddress
            ' The Address container is created above even when the source has no address book, so
            ' the result carries an empty Address instead of Nothing. Each collection is converted
            ' only when it is present in the source.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V345toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V345toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V345toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'UserAuth
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication stays Nothing in the result when the source has
                ' none.
                DeviceData.Authentication = New DataObjectV72.Device.CAuthentication
                ' AuthSetting is converted without a null check, so a source Authentication must
                ' carry one; passing Nothing makes CAuthSetting.ConvertItem build a new V72
                ' setting.
                DeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V345toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' _AppOption and IsMonochrome are not read by this method; they are only
                    ' passed on, to the user converter and the track converter.
                    DeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V345toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V345toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return DeviceData
        End Function
#End Region
    End Class
End Namespace
