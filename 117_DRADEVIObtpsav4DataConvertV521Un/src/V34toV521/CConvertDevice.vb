' Converts V34 device objects into their V521 counterparts. DevicetoV521 copies the identifying
' fields of a device record. DataDatatoV521 builds V521 device data by passing the address and
' authentication parts to the converters in V34toV521.Address and V34toV521.UserAuth, and always
' returns a new V521 object.
Imports DRADEVIO.bt.psa.v4

Namespace V34toV521

    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six identification fields one to one into a new object; the source must not be
        ''' Nothing, since every assignment reads from it.
        ''' </summary>
        Public Shared Function DevicetoV521(ByVal _Device As DataObjectV34.CDevice) As DataObjectV521.CDevice

            ' Add by 20202.03.04.
            Dim convert As New DataObjectV521.CDevice

            convert.FWVersion = _Device.FWVersion
            convert.HostAddress = _Device.HostAddress
            convert.MacAddress = _Device.MacAddress
            convert.ModelName = _Device.ModelName
            convert.SysName = _Device.SysName
            convert.SysObjectId = _Device.SysObjectId

            Return convert
            ' End of add.

        End Function

        Public Shared Function DataDatatoV521(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV521.Device.CDeviceData
            Dim dest As New DataObjectV521.Device.CDeviceData()

            ' The V521 Address is created even when the source has no address, so callers always
            ' get a non-Nothing Address, and its AbbrCollection is filled only when the source has
            ' one.
            dest.Address = New DataObjectV521.Device.CAddress()
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = V34toV521.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            If source.Authentication IsNot Nothing Then
                dest.Authentication = New DataObjectV521.Device.CAuthentication()
                ' Passing Nothing as the destination makes CAuthSetting.ConvertItem allocate a
                ' fresh V521 setting and return it.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' User conversion is the only step here that receives the application options.
                    dest.Authentication.UserCollection = V34toV521.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = V34toV521.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class

End Namespace
