' Entry points that turn V40 device objects into their V72 counterparts. DevicetoV72 copies the
' identifying fields of a device. DataDatatoV72 builds a new V72 device data object and fills its
' address book and user authentication parts by delegating to the per-area converters in Address
' and UserAuth. Null checks before each delegation decide which parts are converted, and the shown
' code sets no other part of the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace V40toV72
    Public Class CConvertDevice
        ''' <summary>
        ''' CDeviceオブジェクトのV40からV72への変換関数
        ''' </summary>
        ''' <param name="_Device">変換対象のCDeviceオブジェクト</param>
        ''' <returns>変換後のCDeviceオブジェクト</returns>
        ''' <remarks>CDeviceオブジェクトのV40からV72への変換関数</remarks>
        Public Overloads Shared Function DevicetoV72(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice
            ' A new V72 device is always returned, with only the firmware version, host and MAC
            ' address, model name, system name and system object ID copied; _Device must not be
            ' Nothing.
            Dim deviceV72 As New DRADEVIO.bt.psa.v4.DataObjectV72.CDevice

            deviceV72.FWVersion = _Device.FWVersion
            deviceV72.HostAddress = _Device.HostAddress
            deviceV72.MacAddress = _Device.MacAddress
            deviceV72.ModelName = _Device.ModelName
            deviceV72.SysName = _Device.SysName
            deviceV72.SysObjectId = _Device.SysObjectId

            Return deviceV72
        End Function

        ''' <summary>
        ''' CDeviceDataオブジェクトのV40からV72への変換関数
        ''' </summary>
        ''' <param name="source">変換対象のCDeviceDataオブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換後のCDeviceDataオブジェクト</returns>
        ''' <remarks>CDeviceDataオブジェクトのV40からV72への変換関数</remarks>
        Public Overloads Shared Function DataDatatoV72(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData, _
                                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                       ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData
            Dim DataV72 As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData

            '========================================================================================
            '各プロパティから、対応するコンバート処理を呼び出す
            '========================================================================================

            '----------------------------------------------------------------------
            'アドレス帳
            '----------------------------------------------------------------------
            DataV72.Address = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CAddress()
            ' Address is created unconditionally above, so the result always has a non-null
            ' Address. Its AbbrCollection is converted only when both the source Address and its
            ' collection exist, because CreateCollection iterates the collection directly.
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                DataV72.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '----------------------------------------------------------------------
            '利用者認証
            '----------------------------------------------------------------------
            If source.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it; otherwise the result's
                ' Authentication is not assigned here. AuthSetting is always converted with
                ' Nothing as the destination, which asks for a new object.
                DataV72.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CAuthentication()
                DataV72.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    ' User conversion is the only step that receives oAppOption. The user and
                    ' track collections are converted independently, each only when present.
                    DataV72.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    DataV72.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return DataV72
        End Function

    End Class
End Namespace
