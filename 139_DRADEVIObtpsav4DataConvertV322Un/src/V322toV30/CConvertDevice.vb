Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV30
''' <summary>
''' Lớp chuyển đổi dữ liệu Device giữa V322 với V30
''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Chuyển đổi thông tin cơ bản của máy từ phiên bản V322 sang V30
        ''' </summary>
        ''' <param name="_Device">Thông tin cơ bản của máy sử dụng phiên bản V322</param>
        ''' <returns>Thông tin cơ bản của máy sử dụng phiên bản V30</returns>
        Public Shared Function DeviceToV30(ByVal _Device As DataObjectV322.CDevice) As v3.DataObjectV30.CDevice
            ' Every field is read from _Device without a check, so passing Nothing throws a
            ' NullReferenceException to the caller.
            Dim _ReturnValue As New v3.DataObjectV30.CDevice
            _ReturnValue.FWVersion = _Device.FWVersion
            _ReturnValue.HostAddress = _Device.HostAddress
            _ReturnValue.MacAddress = _Device.MacAddress
            _ReturnValue.ModelName = _Device.ModelName
            _ReturnValue.SysName = _Device.SysName
            _ReturnValue.SysObjectId = _Device.SysObjectId
            Return _ReturnValue
        End Function

        ''' <summary>
        ''' Chuyển đổi thông tin dữ liệu của máy từ phiên bản V322 sang V30
        ''' </summary>
        ''' <param name="_DeviceData">Thông tin dữ liệu  của máy sử dụng phiên bản V322</param>
        ''' <returns>Thông tin dữ liệu của máy sử dụng phiên bản V30</returns>
        Public Shared Function DataDataToV30(ByVal _DeviceData As DataObjectV322.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
            Dim _ReturnValue As New v3.DataObjectV30.Device.CDeviceData
            ' Any exception raised below is passed on to the caller.
            Try
                ' Address is always created, so the result's Address is never Nothing.
                ' Authentication stays unset when the source has none.
                _ReturnValue.Address = New v3.DataObjectV30.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        _ReturnValue.Address.AbbrCollection = V322toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        _ReturnValue.Address.GroupAbbrCollection = V322toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        _ReturnValue.Address.ProgramKeyCollection = V322toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
                If _DeviceData.Authentication IsNot Nothing Then
                    _ReturnValue.Authentication = New v3.DataObjectV30.Device.CAuthentication
                    ' AuthSetting is converted without a Nothing check. If this throws, the Catch
                    ' below passes it on to the caller.
                    _ReturnValue.Authentication.AuthSetting = V322toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        _ReturnValue.Authentication.UserCollection = V322toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        _ReturnValue.Authentication.TrackCollection = V322toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
            Return _ReturnValue
        End Function
    End Class
End Namespace
