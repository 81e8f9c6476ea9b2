' Builds V521 device objects from V611 ones. DeviceToV521 copies only the device identity fields.
' DataDataToV521 assembles the V521 device data by handing each address-book and authentication
' collection to its own converter class, and passes the application options and the monochrome
' flag to the converters that take them. Source parts that are Nothing are skipped rather than
' converted.
Namespace V611toV521

    ''' <summary>
    ''' V521とV611クラス間データ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' V611→V521データ変換処理
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV521(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
            ' A new V521 device is always returned. Only the five identity values below come from
            ' the source; every other member keeps whatever the V521 constructor sets.
            Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV521.CDevice

            '機器情報取得 201806 START
            oDevice.FWVersion = _Device.FWVersion               'FWバージョン(検出済み)
            '機器情報取得 201806 END

            oDevice.HostAddress = _Device.HostAddress           'ホストアドレス（IP）(垂れ流し)
            oDevice.MacAddress = _Device.MacAddress             'MACアドレス(検出済み)
            oDevice.ModelName = _Device.ModelName               '機種名(検出)
            oDevice.SysName = _Device.SysName                   'ホスト名(検出)
            oDevice.SysObjectId = _Device.SysObjectId           'OBJECT ID(検出済み)

            Return oDevice
        End Function

        ''' <summary>
        ''' V611からV521へデータ変換処理
        ''' </summary>
        ''' <param name="_DeviceData">変換元</param>
        ''' <param name="_AppOption">アプリケーションオプション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV521(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData _
                                 , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                 , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
            '戻り値
            Dim oV521DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData

            '機器個別設定　＞　アドレス帳設定コレクション
            oV521DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAddress
            ' The V521 Address container is created before this check, so it is present even when
            ' the source has no address data. Each of the three lists inside it is converted only
            ' when its source list is present.
            If (_DeviceData.Address Is Nothing = False) Then
                '機器個別設定　＞　アドレス帳設定コレクション　＞　アドレス帳　リスト
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oV521DeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV521.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                '機器個別設定　＞　アドレス帳設定コレクション　＞　グループリスト
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oV521DeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV521.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                '機器個別設定　＞　アドレス帳設定コレクション　＞　プログラムキーリスト
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oV521DeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV521.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '機器個別設定　＞　認証コレクション
            If _DeviceData.Authentication IsNot Nothing Then
                '認証コレクション
                oV521DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAuthentication

                '機器個別設定　＞　認証コレクション　＞　認証設定
                oV521DeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV521.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                '機器個別設定　＞　認証コレクション　＞　ユーザー情報
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The user conversion receives the application options, and the track
                    ' conversion below also receives IsMonochrome, which is its only use in this
                    ' method. AuthSetting above is converted with Nothing as destination, so a new
                    ' object is created, and the source AuthSetting must be non-null whenever
                    ' Authentication is.
                    oV521DeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV521.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                '機器個別設定　＞　認証コレクション　＞　トラック情報
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oV521DeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV521.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            ' When the source has no Authentication, that member is left as the V521 constructor
            ' leaves it, unlike Address, which is created in every case.
            Return oV521DeviceData
        End Function
    End Class
End Namespace
