' Maps a V52 device and its device data onto new V69 objects. DevicetoV69 copies the identity
' fields of the device. DataDatatoV69 builds the address and authentication nodes by handing each
' sub-node to its matching converter class, passing the application option and the monochrome flag
' on to the converters that take them.
Namespace V52toV69
    Public Class CConvertDevice
        ''' <summary>
        ''' Creates a fresh V69 device with only these six identity fields filled from the source.
        ''' </summary>
        Public Overloads Shared Function DevicetoV69(ByVal _Device As bt.psa.v4.DataObjectV52.CDevice) As bt.psa.v4.DataObjectV69.CDevice
            'Init Object
            Return New bt.psa.v4.DataObjectV69.CDevice With _
                                            {
                                                .FWVersion = _Device.FWVersion,
                                                .HostAddress = _Device.HostAddress,
                                                .MacAddress = _Device.MacAddress,
                                                .ModelName = _Device.ModelName,
                                                .SysName = _Device.SysName,
                                                .SysObjectId = _Device.SysObjectId
                                                }
        End Function
        Public Overloads Shared Function DataDatatoV69(ByVal _DeviceData As bt.psa.v4.DataObjectV52.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV69.Device.CDeviceData
            Dim _DeviceDataDest As New bt.psa.v4.DataObjectV69.Device.CDeviceData
            Dim IsNeedTrack As Boolean
            'Fill Data Node Address

            _DeviceDataDest.Address = New bt.psa.v4.DataObjectV69.Device.CAddress
            ' The destination always gets an Address node, even when the source has none; each
            ' collection is converted only when present in the source and otherwise stays as the
            ' new CAddress leaves it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataDest.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataDest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataDest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Authentication is created only when the source has it, so a source without it yields
            ' a destination whose Authentication is left unset.
            If _DeviceData.Authentication IsNot Nothing Then
                'Fill Node Data User Auth
                _DeviceDataDest.Authentication = New bt.psa.v4.DataObjectV69.Device.CAuthentication
                ' IsNeedTrack decides how a UserSelect track type is mapped inside
                ' CAuthSetting.ConvertItem; _AppOption must be non-null whenever the source
                ' carries authentication data.
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the ByRef destination, so ConvertItem creates a new setting
                ' that reaches this object only through the return value; AuthSetting is not
                ' checked for null before the converter dereferences it.
                _DeviceDataDest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)


                'Fill user Collection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The user converter receives both the application option and IsMonochrome,
                    ' whereas the track converter below receives only IsMonochrome.
                    _DeviceDataDest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                'Fill Track Collection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataDest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)

                End If

            End If
            Return _DeviceDataDest
        End Function

    End Class
End Namespace
