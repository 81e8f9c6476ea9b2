' Converts V32 device objects into newly built V53 ones. DevicetoV53 copies the six identity
' fields of a device one to one. DataDatatoV53 builds the V53 device data. It hands address
' abbreviations to Address.CAbbr, and the authentication setting, users and tracks to the UserAuth
' converters. It skips each part whose V32 source is Nothing.
Namespace V32toV53
    Public Class CConvertDevice


        ''' <summary>
        ''' Convert DataObject from V32 to V53
        ''' </summary>
        ''' <param name="_Device">[IN] V32 Object</param>
        ''' <returns>V53 Object</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DataObjectV53.CDevice

            ' _Device is dereferenced without a check, so it must not be Nothing; each field is
            ' assigned directly with no conversion.
            Dim De53 As New DataObjectV53.CDevice()
            De53.FWVersion = _Device.FWVersion
            De53.HostAddress = _Device.HostAddress
            De53.MacAddress = _Device.MacAddress
            De53.ModelName = _Device.ModelName
            De53.SysName = _Device.SysName
            De53.SysObjectId = _Device.SysObjectId
            Return De53
        End Function


        ''' <summary>
        ''' Convert DataObject from V32 to V53
        ''' </summary>
        ''' <param name="source">[IN] V32 Object</param>
        ''' <returns>V53 Object</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            ' Address is always created, so the result carries a non-Nothing Address even when the
            ' source has none; its AbbrCollection is set only when both source levels exist.
            Dim oDeviceData As New DataObjectV53.Device.CDeviceData() With {.Address = New DataObjectV53.Device.CAddress()}

            If Not IsNothing(source.Address) Then
                If Not IsNothing(source.Address.AbbrCollection) Then
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            If Not IsNothing(source.Authentication) Then
                oDeviceData.Authentication = New DataObjectV53.Device.CAuthentication()
                ' Passing Nothing as dest makes ConvertItem create the V53 setting;
                ' source.Authentication.AuthSetting itself is not checked here, and ConvertItem
                ' reads its fields directly.
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not IsNothing(source.Authentication.UserCollection) Then
                    ' oAppOption reaches only the user conversion; the address, setting and track
                    ' conversions do not receive it.
                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not IsNothing(source.Authentication.TrackCollection) Then
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return oDeviceData
        End Function


    End Class
End Namespace
