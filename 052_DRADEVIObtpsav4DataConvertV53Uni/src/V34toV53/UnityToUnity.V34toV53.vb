' Converts a V34 device and its data into V53 objects. DevicetoV53 copies the device identity
' fields. DataDatatoV53 builds fresh V53 device data and delegates each part to a converter:
' address abbreviations, the authentication setting, users and tracks. A part is filled only when
' its V34 counterpart exists, so missing source sections leave the V53 members at their
' constructed state.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V34toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six identity fields are carried over. Every other V53 device member keeps its
        ''' constructed value.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV34.CDevice) As DataObjectV53.CDevice
            Dim rDevice As New DataObjectV53.CDevice

            rDevice.FWVersion = _Device.FWVersion
            rDevice.HostAddress = _Device.HostAddress
            rDevice.MacAddress = _Device.MacAddress
            rDevice.ModelName = _Device.ModelName
            rDevice.SysName = _Device.SysName
            rDevice.SysObjectId = _Device.SysObjectId

            Return rDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As DataObjectV34.Device.CDeviceData, _
                                             ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.CDeviceData
            Dim dest As New DataObjectV53.Device.CDeviceData
            ' Address is created even when the source has none, so callers always get a
            ' non-Nothing Address. Its AbbrCollection is filled only when both the source Address
            ' and its collection exist.
            dest.Address = New DataObjectV53.Device.CAddress

            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            If source.Authentication IsNot Nothing Then
                dest.Authentication = New DataObjectV53.Device.CAuthentication

                ' Passing Nothing makes ConvertItem create a new V53 setting. AuthSetting has no
                ' Nothing check here, unlike the collections, so it must be present whenever
                ' Authentication is.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, _
                                                                                    Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    ' Only the user collection receives oAppOption. The abbreviation and track
                    ' converters take the source collection alone.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function
    End Class

End Namespace
