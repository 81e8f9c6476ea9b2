' Builds v62 device objects from their v32 counterparts by creating fresh v62 instances and
' copying values into them. DevicetoV62 copies the device identity fields one to one.
' DataDatatoV62 creates the address and authentication parts and hands each sub-area to its own
' converter: address-book entries, the authentication setting, users and tracks. The application
' option passed in reaches only the user conversion. Sub-objects whose v32 source is Nothing are
' skipped, so the matching v62 member keeps whatever the new v62 object starts with.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace V32toV62
    Public Class CConvertDevice

        ''' <summary>
        ''' 【機器情報】機器情報をコンバートメソッド.
        ''' </summary>
        ''' <param name="_Device">デバイス情報を格納しているunityデータ(v32)</param>
        ''' <returns>デバイス情報を格納しているunityデータ(v62)</returns>
        Public Overloads Shared Function DevicetoV62(ByVal _Device As v3.DataObjectV32.CDevice) As DataObjectV62.CDevice
            ' A new v62 object is always returned, so the v32 input is only read and never
            ' changed.
            Dim cDevice As New DataObjectV62.CDevice

            cDevice.FWVersion = _Device.FWVersion
            cDevice.HostAddress = _Device.HostAddress
            cDevice.MacAddress = _Device.MacAddress
            cDevice.ModelName = _Device.ModelName
            cDevice.SysName = _Device.SysName
            cDevice.SysObjectId = _Device.SysObjectId

            Return cDevice
        End Function

        ''' <summary>
        ''' 【機器情報】機器情報.DeviceDataをコンバートのメソッド.
        ''' </summary>
        ''' <param name="source">機器情報を格納しているunityデータ(v32)</param>
        ''' <param name="oAppOption">UserAuthにてひも付き情報で使用）デバイス情報を格納しているunityデータ(v62)</param>
        ''' <returns>デバイス情報を格納しているunityデータ(v62)</returns>
        Public Overloads Shared Function DataDatatoV62(ByVal source As v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As DataObjectV62.Device.CDeviceData
            'デバイス用データ
            Dim oDeviceData As New DataObjectV62.Device.CDeviceData

            'アドレス情報
            oDeviceData.Address = New DataObjectV62.Device.CAddress
            'アドレス帳インスタンス
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                ' The v62 CAddress is created even when the source has no address. The
                ' abbreviation collection is converted only when both Address and its
                ' AbbrCollection exist.
                oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '認証（認証に関するユーザー情報リスト・履歴とトラック情報リストと履歴）
            If source.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one. Otherwise it is left as
                ' the new CDeviceData provides it.
                oDeviceData.Authentication = New DataObjectV62.Device.CAuthentication

                ' A typed Nothing is passed ByRef so that ConvertItem allocates a new v62
                ' CAuthSetting, fills it and returns it.
                Dim objNull As DataObjectV62.Device.UserAuth.CAuthSetting = Nothing
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, objNull)
                'UserAuthの詳細インスタンス
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is forwarded only to the user conversion.
                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                'UserAuthの詳細インスタンス
                If source.Authentication.TrackCollection IsNot Nothing Then
                    ' Tracks are converted without the application option, unlike users.
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If
            Return oDeviceData

        End Function

    End Class
End Namespace
