' Builds V512s device objects from their V66 counterparts. Devicetov512s copies the device
' identity fields. DataDatatov512s rebuilds the address book and authentication data by handing
' each collection to the matching converter class. The application option passed to
' DataDatatov512s decides how a user-select track mode is converted, and it is also passed on to
' the user converter.
Namespace V66toV512s
    Public Class CConvertDevice


        Public Shared Function Devicetov512s(ByVal _Device As DataObjectV66.CDevice) As DataObjectV512s.CDevice
            ' Only the six identity fields below are copied; every other property of the new
            ' device keeps the value its constructor gives it.
            Dim newDevice As New DataObjectV512s.CDevice


            newDevice.FWVersion = _Device.FWVersion
            newDevice.HostAddress = _Device.HostAddress
            newDevice.MacAddress = _Device.MacAddress
            newDevice.ModelName = _Device.ModelName
            newDevice.SysName = _Device.SysName
            newDevice.SysObjectId = _Device.SysObjectId

            Return newDevice

        End Function

        Public Shared Function DataDatatov512s(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV512s.Device.CDeviceData
            Dim newDeviceData As New DataObjectV512s.Device.CDeviceData
            ' The address container is always created, even when the source has none, so the
            ' result always has an Address. Each of its three collections is converted only when
            ' the source collection exists, and otherwise it keeps its default.
            newDeviceData.Address = New DataObjectV512s.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    newDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    newDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    newDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is built only when the source has it. The setting itself is converted
            ' with a Nothing dest, so CAuthSetting.ConvertItem creates a fresh object.
            ' BulkFunctionConvertUserSelect decides there whether UserSelect tracking becomes
            ' OnWithUserAuthentication or None.
            If _DeviceData.Authentication IsNot Nothing Then
                newDeviceData.Authentication = New DataObjectV512s.Device.CAuthentication
                Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                newDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    newDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    newDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return newDeviceData
        End Function
    End Class
End Namespace
