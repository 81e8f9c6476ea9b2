' Converts a V42 device record and its device data into new V55 objects. DevicetoV55 copies the
' identity fields. DataDatatoV55 walks the address book and authentication sections and delegates
' each collection to its per-type converter in the Address and UserAuth namespaces. Along the way
' it passes the app options to the user conversion and the monochrome flag to the track
' conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V42toV55.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V42toV55.UserAuth
Namespace V42toV55

    Public Class CConvertDevice
        ''' <summary>
        ''' Copies only the six identity fields FWVersion, HostAddress, MacAddress, ModelName,
        ''' SysName and SysObjectId; every other field keeps the value set by the V55 constructor.
        ''' </summary>
        Public Shared Function DevicetoV55(ByVal _Device As DataObjectV42.CDevice) As DataObjectV55.CDevice
            Dim _Device_V55 As New DataObjectV55.CDevice()
            _Device_V55.FWVersion = _Device.FWVersion
            _Device_V55.HostAddress = _Device.HostAddress
            _Device_V55.MacAddress = _Device.MacAddress
            _Device_V55.ModelName = _Device.ModelName
            _Device_V55.SysName = _Device.SysName
            _Device_V55.SysObjectId = _Device.SysObjectId
            Return _Device_V55

        End Function


        ''' --------------------------------------------------
        ''' <summary>
        ''' Copy Convert DeviceDataV42 To DeviceDataV55
        ''' </summary>
        ''' <param name="_DeviceData">DeviceDataV42 Type</param>
        ''' <returns>DeviceDataV55 Type</returns>
        ''' --------------------------------------------------
        Public Shared Function DataDatatoV55(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData
            Dim _DeviceDataV55 As New DataObjectV55.Device.CDeviceData()
            ' A V55 Address is created even when the source has none, so the result always carries
            ' an Address object. Each collection inside is converted only when the source has it;
            ' otherwise the new Address keeps its own default for that collection.
            _DeviceDataV55.Address = New DataObjectV55.Device.CAddress()
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataV55.Address.AbbrCollection = DataConvertV55.UnityToUnity.V42toV55.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataV55.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V42toV55.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataV55.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V42toV55.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is built only when the source has one. AuthSetting is passed with
            ' Nothing as dest, so its converter creates a new object; AuthSetting itself is read
            ' without a Nothing check.
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceDataV55.Authentication = New DataObjectV55.Device.CAuthentication()
                _DeviceDataV55.Authentication.AuthSetting = DataConvertV55.UnityToUnity.V42toV55.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is used only by the user conversion, and IsMonochrome only by the
                    ' track conversion below.
                    _DeviceDataV55.Authentication.UserCollection = DataConvertV55.UnityToUnity.V42toV55.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataV55.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V42toV55.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _DeviceDataV55
        End Function

    End Class


End Namespace
