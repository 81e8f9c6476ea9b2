' Converts a V30 device record and its per-device data into newly built V611 objects. DevicetoV611
' copies the device's identity fields. DataDatatoV611 builds the V611 data and passes the address
' abbreviations, the authentication setting, the users and the tracks to the converters of the
' other classes in this namespace.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth
Namespace V30toV611
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイス情報をV2000用に変換する。
        ''' </summary>
        ''' <param name="_Device">[in]変換元デバイス情報</param>
        ''' <returns>デバイス情報V2000</returns>
        ''' <remarks>V1000からV2000へ変わる際に使用する
        ''' </remarks>
        Public Shared Function DevicetoV611(ByVal _Device As v3.DataObjectV30.CDevice) As v4.DataObjectV611.CDevice
            ' A new object is built on every call. _Device must not be Nothing, since each of its
            ' properties is read without a check.
            Dim V611Device As New v4.DataObjectV611.CDevice

            V611Device.FWVersion = _Device.FWVersion
            V611Device.HostAddress = _Device.HostAddress
            V611Device.MacAddress = _Device.MacAddress
            V611Device.ModelName = _Device.ModelName
            V611Device.SysName = _Device.SysName
            V611Device.SysObjectId = _Device.SysObjectId

            Return V611Device
        End Function
        ''' <summary>
        ''' デバイス情報(Device)に格納されている個別情報をV2000用に変換する。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="oAppOption">AppOption(入力仕様取得用)</param>
        ''' <returns>デバイス情報V2000</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV611(ByVal source As v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean _
                                              ) As v4.DataObjectV611.Device.CDeviceData
            ' Address is created even when the source has none, so the returned dest.Address is
            ' never Nothing. Authentication stays Nothing unless the source carries one.
            Dim dest As New v4.DataObjectV611.Device.CDeviceData
            dest.Address = New v4.DataObjectV611.Device.CAddress
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = v4.DataConvertV611.UnityToUnity.V30toV611.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            If source.Authentication IsNot Nothing Then
                dest.Authentication = New v4.DataObjectV611.Device.CAuthentication
                ' Nothing is passed as dest, so CAuthSetting.ConvertItem creates a fresh setting.
                ' IsMonochrome is used only in this call. The AuthSetting is read without a null
                ' check, so it must be present whenever Authentication is.
                dest.Authentication.AuthSetting = v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is used only by the user conversion; the address and track
                    ' converters do not receive it.
                    dest.Authentication.UserCollection = v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function
    End Class
End Namespace
