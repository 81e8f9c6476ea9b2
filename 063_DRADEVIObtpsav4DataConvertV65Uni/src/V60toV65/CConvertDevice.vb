' Builds V65 device objects during the data conversion. DevicetoV65 copies a device's identity
' fields into a new V65 device. DataDatatoV65 builds V65 device data from V60 address and
' authentication data, handing each collection to its converter in the Address and UserAuth
' namespaces. The application option and the monochrome flag are passed through to the user and
' track converters. One option flag decides how the auth-setting converter resolves a
' user-selectable track mode.
Imports DRADEVIO.bt.psa.v4
Imports DataObjectV65bt = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataObjectV60bt = DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V60toV65
    ''' <summary>
    '''Convert Device data version 60 to 65 item
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        '''Convert device info  items from version 60 to 65
        ''' </summary>
        ''' <param name="_Device">Device settings information on the latest device</param>
        Public Shared Function DevicetoV65(ByVal _Device As DataObjectV65bt.CDevice) As DataObjectV65bt.CDevice
            ' The input is already a V65 device. Only these six identity fields go into the new
            ' instance, and every other member keeps the new object's default.
            Return New DataObjectV65bt.CDevice() With _
                   {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, _
                    .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' Convert device user data(server) items from version 60 to 65 items
        ''' </summary>
        ''' <param name="_DeviceData">The AdminData device settings information on a latest device </param>
        ''' <param name="_AppOption">The application option of device</param>
        ''' <param name="IsMonochrome">is Monochrome</param>
        Public Shared Function DataDatatoV65(ByVal _DeviceData As DataObjectV60bt.Device.CDeviceData, ByVal _AppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV65bt.Device.CDeviceData
            Dim _DeviceData65 As DataObjectV65bt.Device.CDeviceData = New DataObjectV65bt.Device.CDeviceData

            ' The address container is created even when the source has no address data, so the
            ' result always has an Address. Each of its collections stays at the constructor
            ' default unless the matching source collection is non-null.
            _DeviceData65.Address = New DataObjectV65bt.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                'Abbr
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceData65.Address.AbbrCollection = V60toV65.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceData65.Address.GroupAbbrCollection = V60toV65.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'ProgramKey
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceData65.Address.ProgramKeyCollection = V60toV65.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'auth
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one; otherwise the result
                ' keeps whatever the new CDeviceData holds. Passing Nothing as the destination
                ' makes ConvertItem allocate a new setting. BulkFunctionConvertUserSelect becomes
                ' its IsNeedTrack argument, so _AppOption must be non-null here.
                _DeviceData65.Authentication = New DataObjectV65bt.Device.CAuthentication()
                _DeviceData65.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' User conversion receives the whole option object and the monochrome flag,
                    ' while track conversion below needs only the monochrome flag.
                    _DeviceData65.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceData65.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            ' A new object is returned on every call; the V60 input is only read, never modified.
            Return _DeviceData65

        End Function

    End Class
End Namespace
