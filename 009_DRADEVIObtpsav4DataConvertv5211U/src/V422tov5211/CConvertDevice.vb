' Converts a v422 device and its data into v5211 objects. Device identity fields are copied
' directly, while the address-book and user-authentication parts are handed to the converters in
' the Address and UserAuth namespaces. A source part that is Nothing is skipped. The exception is
' the address container, which is always created.
Option Explicit On
Option Strict On

Imports Object_v422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports Object_v5211 = DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V422tov5211

Public Class CConvertDevice

    ''' <summary>
    ''' Returns a new v5211 device holding the six identification fields; no other device members
    ''' are copied.
    ''' </summary>
    Public Shared Function Devicetov5211(ByVal _Device As Object_v422.CDevice) As Object_v5211.CDevice

        Dim retDev As New Object_v5211.CDevice
        retDev.FWVersion = _Device.FWVersion
        retDev.HostAddress = _Device.HostAddress
        retDev.MacAddress = _Device.MacAddress
        retDev.ModelName = _Device.ModelName
        retDev.SysName = _Device.SysName
        retDev.SysObjectId = _Device.SysObjectId
        Return retDev

    End Function

    Public Shared Function DataDatatov5211(ByVal _DeviceData As Object_v422.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Object_v5211.Device.CDeviceData

        Dim retDev As New Object_v5211.Device.CDeviceData

        ' The address container is created before the null check, so the result has an Address
        ' even when the source has none, and its collections stay as the new object initialises
        ' them.
        retDev.Address = New Object_v5211.Device.CAddress
        If Not (_DeviceData.Address Is Nothing) Then
            If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                retDev.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                retDev.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                retDev.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Authentication
        If Not (_DeviceData.Authentication Is Nothing) Then
            retDev.Authentication = New Object_v5211.Device.CAuthentication


            With retDev.Authentication
                ' Passing Nothing as the ByRef target makes ConvertItem create a fresh setting,
                ' which is taken from its return value.
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                    ' User conversion receives the application options and track conversion
                    ' receives the monochrome flag; no other step here uses either argument.
                    .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                    .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With
        End If

        Return retDev

    End Function

End Class

End Namespace
