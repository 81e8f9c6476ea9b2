' Builds V72 device objects for the V61-to-V72 conversion. DevicetoV72 copies the identity fields
' of a device into a new object. DataDatatoV72 rebuilds the address book and authentication parts
' of device data by handing each collection to its converter class, passing on the application
' option and the monochrome flag that those converters need.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V61toV72
    Public Class CConvertDevice

        ''' <summary>
        ''' Takes a V72 device, not a V61 one, and returns a new instance carrying only the six
        ''' identity fields copied below; all other fields keep the defaults of a new CDevice.
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV72.CDevice) As DataObjectV72.CDevice

            Dim _Device72 As New DataObjectV72.CDevice
            _Device72.FWVersion = _Device.FWVersion
            _Device72.HostAddress = _Device.HostAddress
            _Device72.MacAddress = _Device.MacAddress
            _Device72.ModelName = _Device.ModelName
            _Device72.SysName = _Device.SysName
            _Device72.SysObjectId = _Device.SysObjectId

            Return _Device72

        End Function

        Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV61.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData

            Dim _DeviceData72 As New DataObjectV72.Device.CDeviceData

            ' An Address object is always created, so the result has one even when the source has
            ' no address data; each collection is converted only when the source holds it.
            _DeviceData72.Address = New DataObjectV72.Device.CAddress()

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceData72.Address.AbbrCollection = DataConvertV72.UnityToUnity.V61toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceData72.Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V61toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceData72.Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V61toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Authentication is created only when the source has it. AuthSetting is converted with
            ' no null check and with dest Nothing, so a new V72 setting is built. The
            ' BulkFunctionConvertUserSelect app option decides how a UserSelect track type is
            ' mapped, so _AppOption must not be Nothing here.
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceData72.Authentication = New DataObjectV72.Device.CAuthentication()

                Dim bConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect
                _DeviceData72.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V61toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bConvertUserSelect)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _DeviceData72.Authentication.UserCollection = DataConvertV72.UnityToUnity.V61toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceData72.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V61toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return _DeviceData72

        End Function

    End Class

End Namespace
