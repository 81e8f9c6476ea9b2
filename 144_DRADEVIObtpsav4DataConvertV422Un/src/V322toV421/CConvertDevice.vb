' Builds V421 device objects from V322 ones. DeviceToV421 copies the identifying fields of a
' device. DataDataToV421 rebuilds device data by handing the address abbreviations and the
' authentication settings, users and tracks to the per-type converters in the Address and UserAuth
' namespaces.
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V322toV421

    Public Class CConvertDevice
        '-------------------------------------------------------------
        ' デバイスV322->V421へ変換 
        ' 2013/08/12
        '-------------------------------------------------------------
        Public Shared Function DeviceToV421(ByVal _Device As DataObjectV322.CDevice) As DataObjectV421.CDevice

            ' Only the six identity fields below are carried over into a new object, and the
            ' source is left unchanged.
            Dim objDevice As New DataObjectV421.CDevice

            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice

        End Function

        '--------------------------------------------------------------------------------------------
        '   DeviceDataをV322からV421へコピー
        '   2013/07/17
        '--------------------------------------------------------------------------------------------
        Public Shared Function DataDataToV421(ByVal source As DataObjectV322.Device.CDeviceData) As DataObjectV421.Device.CDeviceData

            Dim objV421 As New DataObjectV421.Device.CDeviceData

            ' The address object is always created, even when the source has no address or no
            ' abbreviation collection; in that case its collection stays as the new object sets
            ' it.
            objV421.Address = New DataObjectV421.Device.CAddress
            If source.Address IsNot Nothing AndAlso _
               source.Address.AbbrCollection IsNot Nothing Then
                objV421.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            'Authentication
            If source.Authentication IsNot Nothing Then

                objV421.Authentication = New DataObjectV421.Device.CAuthentication
                ' Nothing is passed as the destination, so the converter is given no existing
                ' setting to fill.
                objV421.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' User and track collections are converted only when present; when
                ' source.Authentication is Nothing, the whole block is skipped and Authentication
                ' is not set here.
                If source.Authentication.UserCollection IsNot Nothing Then

                    objV421.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)

                End If

                If source.Authentication.TrackCollection IsNot Nothing Then

                    objV421.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)

                End If

            End If

            Return objV421
        End Function

    End Class

End Namespace
