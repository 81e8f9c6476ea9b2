' Converts the top-level V74 device description and its stored data into V521 objects.
' DeviceToV521 copies the identity fields. DataDataToV521 builds the address book and
' authentication parts by handing each sub-collection to its converter in the Address and UserAuth
' namespaces. It passes the application options and the monochrome flag to the converters that
' take them.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V74toV521
Public Class CConvertDevice
    ''' <summary>
    ''' Convert Device Object of V74 to V521
    ''' </summary>
    Public Shared Function DeviceToV521(ByVal _Device As DataObjectV74.CDevice) As DataObjectV521.CDevice

        ' Only these six identity fields are carried over; any other member keeps the value the
        ' V521 constructor gave it.
        Dim objDevice As New DataObjectV521.CDevice()
        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId


        Return objDevice

    End Function

    ''' <summary>
    ''' Convert Device Data of V74 to V521
    ''' </summary>
    Public Shared Function DataDataToV521(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData

        Dim DeviceDataV521 As New DataObjectV521.Device.CDeviceData()

        ' Address
        DeviceDataV521.Address = New DataObjectV521.Device.CAddress()
        ' An Address object is always present in the result, even when the source has none. Each
        ' of its collections is set only when the matching source collection is not Nothing.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DeviceDataV521.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DeviceDataV521.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DeviceDataV521.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If


        End If

        ' Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is created only when the source has one, so a source without it
            ' leaves the V521 Authentication at its default.
            DeviceDataV521.Authentication = New DataObjectV521.Device.CAuthentication()
            ' Passing Nothing as dest makes ConvertItem build a fresh setting.
            DeviceDataV521.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                DeviceDataV521.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DeviceDataV521.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If


        End If

        Return DeviceDataV521

    End Function

End Class
End Namespace
