' Converts a version 4.0 device record and its device data into new 5.3 objects, passing the
' nested authentication parts to the UserAuth converters. DataDatatoV53 always produces an address
' block, but produces an authentication block only when the source has one. Inside that block,
' users go through CUser.CreateCollection with the app option, and tracks go through
' CTrack.CreateCollection.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V40toV53
Public Class CConvertDevice

    ''' <summary>
    ''' Copies only the six identity fields into a fresh object; a Nothing source raises
    ''' NullReferenceException on the first read.
    ''' </summary>
    Public Overloads Shared Function DevicetoV53(ByVal _Device As DataObjectV40.CDevice) As DataObjectV53.CDevice
        Dim newdevice As New DataObjectV53.CDevice
        newdevice.FWVersion = _Device.FWVersion
        newdevice.HostAddress = _Device.HostAddress
        newdevice.MacAddress = _Device.MacAddress
        newdevice.ModelName = _Device.ModelName
        newdevice.SysName = _Device.SysName
        newdevice.SysObjectId = _Device.SysObjectId
        Return newdevice
    End Function

    Public Overloads Shared Function DataDatatoV53(ByVal source As DataObjectV40.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As DataObjectV53.Device.CDeviceData
        Dim newDevicedata As New DataObjectV53.Device.CDeviceData

        Dim dest As DataObjectV53.Device.UserAuth.CAuthSetting = Nothing
        With newDevicedata
            ' The destination Address is created even when source.Address is Nothing, so callers
            ' never receive a device data object without an Address.
            .Address = New DataObjectV53.Device.CAddress


            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    .Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            If Not source.Authentication Is Nothing Then
                newDevicedata.Authentication = New DataObjectV53.Device.CAuthentication

                ' dest is never assigned before this call, so the auth setting converter always
                ' receives Nothing as its target.
                .Authentication.AuthSetting = DataConvertV61.UnityToUnity.V40toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting,
                                                         dest)
                If Not source.Authentication.UserCollection Is Nothing Then
                    newDevicedata.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not (source.Authentication.TrackCollection Is Nothing) Then
                    newDevicedata.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

        End With

        Return newDevicedata
    End Function


End Class
End Namespace
