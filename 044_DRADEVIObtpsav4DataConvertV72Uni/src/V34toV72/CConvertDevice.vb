' Turns a V34 device and its device data into V72 objects. DevicetoV72 copies the six device
' identity fields into a new device. DataDatatoV72 builds the data object and delegates the
' address book, authentication setting, user and track conversion to the per-area converters.
Namespace V34toV72
    Public Class CConvertDevice

        ''' <summary>
        ''' Get Device
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV34.CDevice) As DataObjectV72.CDevice
            Dim cDevice As New DataObjectV72.CDevice()
            cDevice.FWVersion = _Device.FWVersion
            cDevice.HostAddress = _Device.HostAddress
            cDevice.MacAddress = _Device.MacAddress
            cDevice.ModelName = _Device.ModelName
            cDevice.SysName = _Device.SysName
            cDevice.SysObjectId = _Device.SysObjectId
            Return cDevice
        End Function

        ''' <summary>
        ''' Get DeviceData
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks>Get new User Collection if NEED</remarks>
        Public Shared Function DataDatatoV72(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV72.Device.CDeviceData
            Dim dest As New DataObjectV72.Device.CDeviceData()
            ' Address is always created, even when the source has none; its AbbrCollection is set
            ' only when the source provides one.
            dest.Address = New DataObjectV72.Device.CAddress()
            'Abbr Collection
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            'Authentication
            If Not source.Authentication Is Nothing Then
                ' Authentication stays unset when the source has none. When present, AuthSetting
                ' is converted with a Nothing destination so a new object is built, and the user
                ' and track collections are converted only when they exist.
                dest.Authentication = New DataObjectV72.Device.CAuthentication()
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                'User Collection
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' Only the user conversion receives oAppOption; the track conversion does not.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                'Track Collection
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class
End Namespace
