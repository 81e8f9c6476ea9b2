' Converts the top-level V4.1 device record and its device data into V6.1 objects, always building
' new destination objects rather than updating existing ones. DataDatatoV611 routes each section
' to the matching converter in the Address and UserAuth namespaces, and it passes the application
' options only to the user conversion.
Namespace V41toV611

    Public Class CConvertDevice

#Region "to V611"

        Public Shared Function DevicetoV611(ByVal _Device As DataObjectV41.CDevice) As DataObjectV611.CDevice
            Dim oDestDevice As New DataObjectV611.CDevice

            ' Only these six identity fields are copied, and the other members of the V6.1 device
            ' keep whatever the constructor gives them.
            oDestDevice.FWVersion = _Device.FWVersion
            oDestDevice.HostAddress = _Device.HostAddress
            oDestDevice.MacAddress = _Device.MacAddress
            oDestDevice.ModelName = _Device.ModelName
            oDestDevice.SysName = _Device.SysName
            oDestDevice.SysObjectId = _Device.SysObjectId

            Return oDestDevice
        End Function

        Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV41.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV611.Device.CDeviceData
            Dim oDestDeviceData As New DataObjectV611.Device.CDeviceData

            ' The address container is created even when the source has none, so the result always
            ' has a non-Nothing Address. Each of its collections is filled only when the matching
            ' source collection exists.
            oDestDeviceData.Address = New DataObjectV611.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oDestDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oDestDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oDestDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, the Authentication section stays Nothing when the source has
                ' none.
                oDestDeviceData.Authentication = New DataObjectV611.Device.CAuthentication

                ' Passing Nothing makes CAuthSetting.ConvertItem create a new V6.1 setting.
                ' AuthSetting is converted whenever the Authentication section exists, with no
                ' null check of its own.
                oDestDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    oDestDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDestDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return oDestDeviceData
        End Function

#End Region

    End Class

End Namespace
