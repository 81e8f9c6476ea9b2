' Builds V54 device objects from V66 ones, and both methods always return new objects. DeviceToV54
' copies the identity fields of a device into a fresh V54 instance. DataDataToV54 assembles the
' device data by delegating the address-book and authentication parts to their own converters. It
' passes along the application options and the monochrome flag those converters take.
Imports System
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V66toV54

    ''' <summary>
    ''' Implements to convert V66 compound objects to V54 object.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert CDevice object from V66 to V54.
        ''' </summary>
        ''' <param name="_Device">V66 object as source</param>
        ''' <returns>V54 object</returns>
        Public Shared Function DeviceToV54(ByVal _Device As DataObjectV66.CDevice) As DataObjectV54.CDevice

            ' A new instance is always returned; fields not set here keep whatever the V54
            ' constructor gives them.
            Dim oDevice As New DataObjectV54.CDevice()

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice

        End Function

        Public Shared Function DataDataToV54(ByVal _DeviceData As DataObjectV66.Device.CDeviceData _
                                              , ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                              , ByVal IsMonochrome As Boolean) As DataObjectV54.Device.CDeviceData
            Dim oDeviceData As New DataObjectV54.Device.CDeviceData()

            ' The address container is created even when the source has none, so the result always
            ' has a non-null Address. Each collection inside it is converted only if present in
            ' the source, and otherwise is left as the new CAddress has it.
            oDeviceData.Address = New DataObjectV54.Device.CAddress()

            If ((_DeviceData.Address IsNot Nothing)) Then
                If ((_DeviceData.Address.AbbrCollection IsNot Nothing)) Then
                    oDeviceData.Address.AbbrCollection = UnityToUnity.V66toV54.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If ((_DeviceData.Address.GroupAbbrCollection IsNot Nothing)) Then
                    oDeviceData.Address.GroupAbbrCollection = UnityToUnity.V66toV54.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If ((_DeviceData.Address.ProgramKeyCollection IsNot Nothing)) Then
                    oDeviceData.Address.ProgramKeyCollection = UnityToUnity.V66toV54.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has it; otherwise the result's
            ' Authentication is left as the constructor sets it.
            If ((_DeviceData.Authentication IsNot Nothing)) Then
                oDeviceData.Authentication = New DataObjectV54.Device.CAuthentication()
                Dim bConvertInSameTypeUser As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the target, so the converter receives no existing object to
                ' update. The user-select option from the app options is handed over as its third
                ' argument.
                oDeviceData.Authentication.AuthSetting = UnityToUnity.V66toV54.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bConvertInSameTypeUser)
                If ((_DeviceData.Authentication.UserCollection IsNot Nothing)) Then
                    oDeviceData.Authentication.UserCollection = V66toV54.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If ((_DeviceData.Authentication.TrackCollection IsNot Nothing)) Then
                    ' Track conversion also receives IsMonochrome, which no other converter in
                    ' this method is given.
                    oDeviceData.Authentication.TrackCollection = V66toV54.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return oDeviceData

        End Function

    End Class

End Namespace
