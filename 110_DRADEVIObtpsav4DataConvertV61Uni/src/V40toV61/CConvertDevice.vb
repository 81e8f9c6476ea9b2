' Builds V61 device objects from their V40 counterparts by creating a new V61 object and filling
' it from the source. DevicetoV61 copies six identifying fields one to one. DataDatatoV61 passes
' the address abbreviations, authentication settings, users and tracks to the per-type converters
' in the Address and UserAuth namespaces. Of those converters, only the user one receives the
' application option object.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V40toV61.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V40toV61.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V40toV61.Common

Namespace V40toV61

    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Class Device V40 to Class Device V61
        ''' </summary>
        ''' <returns>Convert Class V61</returns>
        Public Shared Function DevicetoV61(ByVal _Device As DataObjectV40.CDevice) As DataObjectV61.CDevice
            ' The source device must not be Nothing, because its fields are read without checks.
            ' Each value is copied by plain assignment and is not reformatted.
            Dim objV61 As New DataObjectV61.CDevice

            objV61.FWVersion = _Device.FWVersion
            objV61.HostAddress = _Device.HostAddress
            objV61.MacAddress = _Device.MacAddress
            objV61.ModelName = _Device.ModelName
            objV61.SysName = _Device.SysName
            objV61.SysObjectId = _Device.SysObjectId
            Return objV61

        End Function


        ''' <summary>
        ''' Convert Class Device Data V40 to Class Device Data V61
        ''' </summary>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>Convert Class V61</returns>
        Public Shared Function DataDatatoV61(ByVal source As DataObjectV40.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As DataObjectV61.Device.CDeviceData
            Dim dest As New DataObjectV61.Device.CDeviceData()

            ' Address is always created, even when the source has no address, so readers of the
            ' V61 data can use dest.Address without a null check. Only its AbbrCollection depends
            ' on the source.
            dest.Address = New DataObjectV61.Device.CAddress()
            If Not (source.Address Is Nothing) AndAlso Not (source.Address.AbbrCollection Is Nothing) Then
                dest.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If Not (source.Authentication Is Nothing) Then
                ' Authentication is created only when the source has one. Inside this block,
                ' AuthSetting is converted unconditionally, so source.Authentication.AuthSetting
                ' must be present. Passing Nothing as dest makes ConvertItem create the V61
                ' setting itself.
                dest.Authentication = New DataObjectV61.Device.CAuthentication
                dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not (source.Authentication.UserCollection Is Nothing) Then
                    dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not (source.Authentication.TrackCollection Is Nothing) Then
                    dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class
End Namespace
