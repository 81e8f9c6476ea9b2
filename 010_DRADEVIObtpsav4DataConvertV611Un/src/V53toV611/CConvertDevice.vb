' Top-level entry for moving a device record and its stored data from the V53 object model to
' V611. DevicetoV611 copies the device identity fields. DataDatatoV611 builds a new device data
' object and passes the address book and user authentication parts to the per-area converters in
' the Address and UserAuth namespaces. A section that is missing in the source is skipped, so the
' matching V611 part keeps whatever the new object sets it to.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV611
Imports Convert = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace V53toV611
    Public Class CConvertDevice

        ''' <summary>
        ''' Returns a new V611 device that carries only firmware version, host and MAC address,
        ''' model name, system name and object id. _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DevicetoV611(ByVal _Device As Convert.CDevice) As DataObject.CDevice

            Dim device As New DataObject.CDevice
            With device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return device

        End Function

        ''' <summary>
        ''' The Address object is always created, even when the source has none. Authentication is
        ''' built only when the source has one. _AppOption supplies the track-conversion choice and,
        ''' together with IsMonochrome, is passed on to the user and track converters.
        ''' </summary>
        Public Shared Function DataDatatoV611(ByVal _DeviceData As Convert.Device.CDeviceData, _
                                               ByVal _AppOption As AppOption.CAppOption, _
                                               ByVal IsMonochrome As Boolean) As DataObject.Device.CDeviceData

            Dim DeviceData As New DataObject.Device.CDeviceData
            'Address
            DeviceData.Address = New DataObject.Device.CAddress
            ' Each address collection is converted only when it is present; a missing one leaves
            ' the default of the new CAddress for that collection.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = V53toV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = V53toV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = V53toV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                DeviceData.Authentication = New DataObject.Device.CAuthentication
                ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem, where it decides
                ' how a UserSelect track type is mapped.
                Dim isBulkFunctionConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                With DeviceData.Authentication
                    ' Nothing is passed as the destination so that ConvertItem creates the V611
                    ' setting. AuthSetting itself is dereferenced without a check.
                    .AuthSetting = V53toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _
                                                                               isBulkFunctionConvertUserSelect)
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .UserCollection = V53toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = V53toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End With

            End If

            Return DeviceData

        End Function    'DataDatatoV611

    End Class
End Namespace
