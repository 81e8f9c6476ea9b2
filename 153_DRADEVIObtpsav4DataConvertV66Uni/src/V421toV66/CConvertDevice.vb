' Builds V66 device and device-data objects from their V421 counterparts. DevicetoV66 copies six
' identity fields into a new device. DataDatatoV66 always returns new device data with an address
' object attached. It then fills the address lists and the authentication data only for the source
' parts that are present, delegating each piece to the converters in the Address and UserAuth
' namespaces. The app option and the monochrome flag are passed unchanged to the user and track
' converters.
Namespace V421toV66
    Public Class CConvertDevice

        ''' <summary>
        ''' DevicetoV66 Function
        ''' </summary>
        ''' <returns>CDevice V66</returns>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV421.CDevice) As DataObjectV66.CDevice
            ' A new object is always built, so any V66 fields not copied below keep their
            ' defaults.
            Dim _DeviceV66 As New DataObjectV66.CDevice
            _DeviceV66.FWVersion = _Device.FWVersion
            _DeviceV66.HostAddress = _Device.HostAddress
            _DeviceV66.MacAddress = _Device.MacAddress
            _DeviceV66.ModelName = _Device.ModelName
            _DeviceV66.SysName = _Device.SysName
            _DeviceV66.SysObjectId = _Device.SysObjectId
            Return _DeviceV66
        End Function

        ''' <summary>
        ''' DataDataV421 to V66 Function
        ''' </summary>
        ''' <param name="oAppOption">crm devices setting</param>
        ''' <returns>CDeviceData V66</returns>
        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV421.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
            Dim _DataDataV66 As New DataObjectV66.Device.CDeviceData
            '----------Start Address -----------------
            _DataDataV66.Address = New DataObjectV66.Device.CAddress
            ' The V66 Address exists even when the source Address is Nothing. Each sub-collection
            ' is replaced only when the source has it; otherwise the default from the new CAddress
            ' stays.
            If Not _DeviceData.Address Is Nothing Then
                'Convert virtual group abbr list
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DataDataV66.Address.AbbrCollection = V421toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'Convert action group abbr list
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DataDataV66.Address.GroupAbbrCollection = V421toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'Convert Program Key list
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DataDataV66.Address.ProgramKeyCollection = V421toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '----------End Address -----------------
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only when the source has one. AuthSetting is converted
                ' without a Nothing check and with Nothing as the destination, so the source
                ' AuthSetting must exist and ConvertItem builds a new instance.
                _DataDataV66.Authentication = New DataObjectV66.Device.CAuthentication
                _DataDataV66.Authentication.AuthSetting = V421toV66.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The app option is forwarded only to the user converter.
                    _DataDataV66.Authentication.UserCollection = V421toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                'In case AuthenticationData is Monochrome => DISABLE Color, FullColor, AutoColor
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DataDataV66.Authentication.TrackCollection = V421toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _DataDataV66
        End Function
    End Class
End Namespace
