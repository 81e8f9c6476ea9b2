' Builds V322 device objects from V422 ones and returns a new object on every call. DataDataToV322
' hands the address book and authentication parts to per-item converters and fills only the parts
' the source actually has.
Namespace V422toV322
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies the six identity fields into a new V322 device; no other field on it is set here.
        ''' </summary>
        Public Shared Function DeviceToV322(ByVal _Device As DataObjectV422.CDevice) As DataObjectV322.CDevice
            Dim objReturnData As DataObjectV322.CDevice = New DataObjectV322.CDevice
            With objReturnData
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objReturnData
        End Function

        Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV422.Device.CDeviceData) As DataObjectV322.Device.CDeviceData

            Dim objReturnData As DataObjectV322.Device.CDeviceData = New DataObjectV322.Device.CDeviceData()
            ' Address is always created, even when the source has none, so the result never has a
            ' Nothing Address. Each of its collections is filled only when the matching source
            ' collection exists.
            objReturnData.Address = New DataObjectV322.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objReturnData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objReturnData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objReturnData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            If _DeviceData.Authentication IsNot Nothing Then

                ' Unlike Address, Authentication is created only when the source has one.
                ' Otherwise it keeps whatever value a new CDeviceData gives it.
                objReturnData.Authentication = New DataObjectV322.Device.CAuthentication
                ' Passing Nothing makes ConvertItem build a new setting. The source AuthSetting is
                ' not checked and must not be Nothing.
                objReturnData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    objReturnData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objReturnData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return objReturnData
        End Function
    End Class
End Namespace
