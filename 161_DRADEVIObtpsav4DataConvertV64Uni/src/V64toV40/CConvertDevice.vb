' Top-level conversion of a device record and its device data from the V64 model to the V40 model.
' DeviceToV40 copies the device's identifying fields. DataDataToV40 builds new V40 device data and
' hands each address and authentication part to the matching converter in the Address and UserAuth
' namespaces. It passes the application options on to the parts that depend on them.
Namespace V64toV40
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new V40 device; only these six fields are carried over.
        ''' </summary>
        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV64.CDevice) As DataObjectV40.CDevice
            Dim objDevice As New DataObjectV40.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice
        End Function

        Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV64.Device.CDeviceData _
                                             , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV40.Device.CDeviceData

            Dim deviceData As New DataObjectV40.Device.CDeviceData

            '------------------------------------------------------
            'CAddress
            '------------------------------------------------------
            deviceData.Address = New DataObjectV40.Device.CAddress()
            ' The V40 address object is created even when the source has none, so the result
            ' always has an address; each collection is converted only when present and otherwise
            ' keeps whatever the new CAddress holds.
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    deviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    deviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    deviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '------------------------------------------------------
            'CAuthentication
            '------------------------------------------------------
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Authentication is created only when the source has it; AuthSetting is converted
                ' without a null check and given Nothing as dest, so a new V40 setting is built.
                deviceData.Authentication = New DataObjectV40.Device.CAuthentication
                ' This option decides how a UserSelect track type is mapped in
                ' CAuthSetting.ConvertItem: to OnWithUserAuthentication when True, to None when
                ' False.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                deviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)

                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    ' Users get the whole application option object, while tracks are converted
                    ' without it.
                    deviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)

                End If

                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    deviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return deviceData

        End Function

    End Class
End Namespace
