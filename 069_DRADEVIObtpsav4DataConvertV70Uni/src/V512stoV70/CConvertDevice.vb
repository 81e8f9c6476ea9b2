' Builds V70 device objects from their V512s counterparts. DevicetoV70 copies a device's identity
' fields. DataDatatoV70 converts a device's data by delegating the address collections to the
' Address converters and the authentication part to the UserAuth converters. It passes the
' application options and the monochrome flag down to the user and track conversions.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V512stoV70
Public Class CConvertDevice


    Public Overloads Shared Function DevicetoV70(ByVal _Device As DataObjectV512s.CDevice) As DataObjectV70.CDevice
        Dim Desitem As New DataObjectV70.CDevice

        With Desitem
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return Desitem

    End Function


    Public Shared Function DataDatatoV70(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV70.Device.CDeviceData

        ' Only Address and Authentication are set on the result, so no other part of the source
        ' device data is carried over by this method.
        Dim DesDeviceData As New DataObjectV70.Device.CDeviceData


        'Addressの変換
        DesDeviceData.Address = New DataObjectV70.Device.CAddress
        ' The destination Address is always created, even when the source has none, and each
        ' collection is converted only when the source holds it.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DesDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DesDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DesDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'UserAuthの変換
        If _DeviceData.Authentication IsNot Nothing Then

            DesDeviceData.Authentication = New DataObjectV70.Device.CAuthentication

            With DesDeviceData.Authentication
                ' Nothing is passed as the destination, so ConvertItem always builds a fresh
                ' authentication setting object here.
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                'TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' IsMonochrome reaches only the track conversion, and oAppOption only the user
                    ' conversion.
                    .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With
        End If
        Return DesDeviceData


    End Function

End Class
End Namespace
