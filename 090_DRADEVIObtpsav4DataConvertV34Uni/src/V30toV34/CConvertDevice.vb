' Builds V34 device objects from V30 ones. DeviceToV34 copies the six identity fields of a device
' one to one. DataDataToV34 rebuilds the address and authentication parts of the device data by
' handing each part to its V30toV34 converter, and always returns a new V34 object.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34

Namespace V30toV34
    '
	Public Class CConvertDevice
        '
        '/********************************************************************************************/
        '/*  @fn            : DeviceToV34
        '/*  @description   : Convert V30 device to V34
        '/*  @param         : _Device
        '/*  @return        : DataObjectV34.CDevice
        '/*  @note          :       
        '/********************************************************************************************/
        Public Shared Function DeviceToV34(ByVal _Device As DataObjectV30.CDevice) As DataObjectV34.CDevice

            ' The source must not be Nothing: every field is read from it without a check, so a
            ' Nothing argument raises NullReferenceException.
            Dim objDevice As New DataObjectV34.CDevice

            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            DeviceToV34 = objDevice
        End Function

        Public Shared Function DataDataToV34(ByVal source As DataObjectV30.Device.CDeviceData) As DataObjectV34.Device.CDeviceData

            Dim objV34Device As New DataObjectV34.Device.CDeviceData

            ' Address is always created, so callers get a non-Nothing Address even when the source
            ' has none; only its AbbrCollection depends on the source.
            objV34Device.Address = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAddress()
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    objV34Device.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Unlike Address, Authentication stays Nothing when the source has none.
            If source.Authentication IsNot Nothing Then
                ' AuthSetting is converted unconditionally through CAuthSetting.ConvertItem with a
                ' Nothing destination, so a new V34 setting is made. That converter reads the
                ' nested parts of source.Authentication.AuthSetting without checks, so they must
                ' be present.
                objV34Device.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAuthentication
                '
                objV34Device.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                '
                If source.Authentication.UserCollection IsNot Nothing Then
                    objV34Device.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                '
                If source.Authentication.TrackCollection IsNot Nothing Then
                    objV34Device.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return objV34Device

        End Function

	End Class
    '
End Namespace
