' Converts a V511s device and its device data into V51 objects. DeviceTov51 copies six identity
' fields into a new CDevice. DataDataTov51 always creates an Address on the result and fills only
' the collections that are present in the source. It creates Authentication only when the source
' has one, and hands each part to the matching converter in the Address and UserAuth namespaces.
Namespace V511stov51
    Public Class CConvertDevice
        Public Shared Function DeviceTov51(_Device As DataObjectV511s.CDevice) As DataObjectV51.CDevice

            Dim _Result = New DataObjectV51.CDevice

            _Result.FWVersion = _Device.FWVersion
            _Result.HostAddress = _Device.HostAddress
            _Result.MacAddress = _Device.MacAddress
            _Result.ModelName = _Device.ModelName
            _Result.SysName = _Device.SysName
            _Result.SysObjectId = _Device.SysObjectId

            Return _Result

        End Function

        ''' <summary>
        ''' If the source Address is Nothing, the result still has an empty Address object. If the
        ''' source Authentication is Nothing, the result keeps whatever the CDeviceData constructor
        ''' assigns.
        ''' </summary>
        Public Shared Function DataDataTov51(_DeviceData As DataObjectV511s.Device.CDeviceData) As DataObjectV51.Device.CDeviceData
            Dim _Result = New DataObjectV51.Device.CDeviceData

            '//01 Address
            _Result.Address = New DataObjectV51.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _Result.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _Result.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _Result.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '//02 Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                'AuthSetting

                _Result.Authentication = New DataObjectV51.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem build a new setting. Unlike the
                ' collections below, AuthSetting is not checked for Nothing before it is read.
                _Result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'User
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _Result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If

                'Track
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _Result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return _Result
        End Function

    End Class
End Namespace
