' Converts V421 device records into new V40 ones. DeviceToV40 copies the identifying fields:
' firmware version, host and MAC address, model name, system name and object ID. DataDataToV40
' builds new device data and hands the address-book collections and the authentication parts to
' the converters in the Address and UserAuth namespaces. It skips any source part that is Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV40.Common
Namespace V421toV40

    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報の変換
        ''' </summary>
        ''' <param name="_Device">変換元デバイス情報</param>
        ''' <returns>1.01.003 2014/02/04 v4.4 LDAP認証対応</returns>
        ''' <remarks>1.01.001 4.10対応</remarks>
        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV421.CDevice) As CDevice
            Dim ReVal As New CDevice
            ReVal.FWVersion = _Device.FWVersion
            ReVal.HostAddress = _Device.HostAddress
            ReVal.MacAddress = _Device.MacAddress
            ReVal.ModelName = _Device.ModelName
            ReVal.SysName = _Device.SysName
            ReVal.SysObjectId = _Device.SysObjectId
            Return ReVal
        End Function

        ''' <summary>デバイス情報の変換</summary>
        ''' <param name="_DeviceData">変換元デバイス情報</param>
        ''' <returns>デバイス情報</returns>
        Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV421.Device.CDeviceData) As Device.CDeviceData
            Dim ReVal As New Device.CDeviceData
            'v3.3.0〜
            ReVal.Address = New Device.CAddress
            ' Address is created above even when the source has none, so the result's Address is
            ' never Nothing. Each collection is converted only when the source has it; otherwise
            ' it stays as the new CAddress leaves it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ReVal.Address.AbbrCollection = V421toV40.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    ReVal.Address.GroupAbbrCollection = V421toV40.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    ReVal.Address.ProgramKeyCollection = V421toV40.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Unlike Address, Authentication is created only when the source has one. A source
            ' without it leaves the result's Authentication as a new CDeviceData sets it.
            If _DeviceData.Authentication IsNot Nothing Then
                ReVal.Authentication = New Device.CAuthentication
                ' Passing Nothing makes ConvertItem create a fresh V40 setting. AuthSetting is not
                ' null-checked, so it must be present whenever Authentication is.
                ReVal.Authentication.AuthSetting = V421toV40.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ReVal.Authentication.UserCollection = V421toV40.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ReVal.Authentication.TrackCollection = V421toV40.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return ReVal
        End Function

    End Class
End Namespace
