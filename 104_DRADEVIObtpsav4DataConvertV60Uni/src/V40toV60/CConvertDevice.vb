' Converts V40 device objects into new V60 ones. DevicetoV60 copies a device's identifying fields.
' DataDatatoV60 assembles V60 device data by passing the address and authentication parts of the
' V40 data to the CAbbr, CAuthSetting, CUser and CTrack converters, and skips any part the source
' lacks.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V40toV60.Common

Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V40toV60.UserAuth

Namespace V40toV60
    Public Class CConvertDevice

#Region "Device"
        ''' <summary>
        ''' Device convert
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV60(ByVal _Device As DataObjectV40.CDevice) As DataObjectV60.CDevice
            ' Assigning to the function name sets the return value, so the caller gets the new
            ' object filled below when the function ends.
            DevicetoV60 = New DataObjectV60.CDevice
            DevicetoV60.FWVersion = _Device.FWVersion
            DevicetoV60.HostAddress = _Device.HostAddress
            DevicetoV60.MacAddress = _Device.MacAddress
            DevicetoV60.ModelName = _Device.ModelName
            DevicetoV60.SysName = _Device.SysName
            DevicetoV60.SysObjectId = _Device.SysObjectId
        End Function

        ''' <summary>
        ''' DeviceData convert
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV60(ByVal source As DataObjectV40.Device.CDeviceData, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV60.Device.CDeviceData
            DataDatatoV60 = New DataObjectV60.Device.CDeviceData

            ' The Address object is created even when the source has no address, so the result
            ' always carries one; only its AbbrCollection depends on the source.
            DataDatatoV60.Address = New DataObjectV60.Device.CAddress
            '-- Address
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    DataDatatoV60.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            '-- Authentication
            If source.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication stays Nothing in the result when the source has
                ' none.
                DataDatatoV60.Authentication = New DataObjectV60.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem build a new V60 setting and
                ' return it.
                DataDatatoV60.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' The user collection converter is the only one here that receives the
                    ' application options.
                    DataDatatoV60.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    DataDatatoV60.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
        End Function

#End Region

    End Class

End Namespace
