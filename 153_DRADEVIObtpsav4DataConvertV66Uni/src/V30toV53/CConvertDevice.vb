' Builds V53 device objects from V30 ones. DevicetoV53 copies six identity fields into a new
' device. DataDatatoV53 assembles the device data by handing address abbreviations, the
' authentication setting, users and tracks to the converters in the Address and UserAuth
' namespaces. Each call returns a newly created destination object.
Namespace V30toV53
    Public Class CConvertDevice
        Public Shared Function DevicetoV53(ByVal _Device As v3.DataObjectV30.CDevice) As DataObjectV53.CDevice
            Dim oDevice As New DataObjectV53.CDevice
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice
        End Function

#Region "Convert device data"
        ''' <summary>
        ''' The Address object is always created, even when the source has none, so callers get an
        ''' empty address rather than Nothing. Authentication stays Nothing when the source lacks
        ''' it. IsMonochrome reaches only the auth-setting conversion, and oAppOption reaches only
        ''' the user conversion.
        ''' </summary>
        Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim dest As New DataObjectV53.Device.CDeviceData

            dest.Address = New DataObjectV53.Device.CAddress

            If ((source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing)) Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If (source.Authentication IsNot Nothing) Then
                dest.Authentication = New DataObjectV53.Device.CAuthentication
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                If (source.Authentication.UserCollection IsNot Nothing) Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function
#End Region
    End Class
End Namespace
