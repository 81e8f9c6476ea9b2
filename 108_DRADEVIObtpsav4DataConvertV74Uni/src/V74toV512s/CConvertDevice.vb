' Converts a device's identity and its stored device data from the V74 model to the V512s model.
' Devicetov512s copies six identity fields into a new device object. DataDatatov512s builds new
' containers and passes each collection to the matching converter, skipping any part that is
' Nothing in the source. The app option steers how a user-selected track type is resolved.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common

Namespace V74toV512s
    Public Class CConvertDevice
        Public Shared Function Devicetov512s(ByVal _Device As bt.psa.v4.DataObjectV74.CDevice) As bt.psa.v4.DataObjectV512s.CDevice
            ' Assigning the function name sets the return value, which Return then hands back.
            Devicetov512s = New bt.psa.v4.DataObjectV512s.CDevice
            Devicetov512s.FWVersion = _Device.FWVersion
            Devicetov512s.HostAddress = _Device.HostAddress
            Devicetov512s.MacAddress = _Device.MacAddress
            Devicetov512s.ModelName = _Device.ModelName
            Devicetov512s.SysName = _Device.SysName
            Devicetov512s.SysObjectId = _Device.SysObjectId
            Return Devicetov512s
        End Function

        Public Shared Function DataDatatov512s(ByVal _DeviceData As bt.psa.v4.DataObjectV74.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v4.DataObjectV512s.Device.CDeviceData

            DataDatatov512s = New bt.psa.v4.DataObjectV512s.Device.CDeviceData
            ' Address is always created, even when the source has none; its collections stay as a
            ' new CAddress leaves them unless the source has them.
            DataDatatov512s.Address = New bt.psa.v4.DataObjectV512s.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DataDatatov512s.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DataDatatov512s.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DataDatatov512s.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has one; otherwise it keeps whatever
            ' the new CDeviceData holds.
            If Not _DeviceData.Authentication Is Nothing Then
                DataDatatov512s.Authentication = New bt.psa.v4.DataObjectV512s.Device.CAuthentication
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the target, so ConvertItem creates a new one; the flag
                ' decides whether a "UserSelect" track type becomes "OnWithUserAuthentication" or
                ' "None".
                DataDatatov512s.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    DataDatatov512s.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DataDatatov512s.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

        End Function
    End Class
End Namespace
