' Converts a V50 device record and its device data into V42 objects. DeviceToV42 copies the
' identity fields. DataDataToV42 builds the address book and authentication parts by handing each
' non-Nothing source collection to the matching Address or UserAuth converter, and passes settings
' from the application options into the user and auth conversions.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption


Namespace V50toV42

    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six identity fields into a new V42 CDevice; every other field keeps the value the
        ''' new object starts with.
        ''' </summary>
        Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            Dim Device As New DRADEVIO.bt.psa.v4.DataObjectV42.CDevice

            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId

            Return Device
        End Function

        Public Shared Function DataDataToV42(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData

            Dim DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData

            ' The Address object is always created, so the result has one even when the source has
            ' none. Each collection is converted only when present; otherwise it stays as the new
            ' CAddress holds it.
            DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is built only when the source has it. AuthSetting is converted
            ' without a null check and with dest Nothing, so a new V42 setting is made.
            ' BulkFunctionConvertUserSelect decides how a UserSelect track type is mapped, and
            ' _AppOption must be non-Nothing on this path.
            If _DeviceData.Authentication IsNot Nothing Then
                DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAuthentication
                Dim IsBulkFunctionConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsBulkFunctionConvertUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return DeviceData
        End Function


    End Class

End Namespace
