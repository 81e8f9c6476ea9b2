' Converts 2.3 IP address filtering settings and their permitted address-range lists to 3.2 by
' chaining the 2.3→3.0 converter with the 3.0→3.2 converter. Both methods only pass data along: no
' field is read or altered in this class, so a change to the mapping belongs in one of the two
' stage converters. ConvertList nests the two calls and returns the second stage's result
' directly.
Namespace V23toV32.Admin
    ''' <summary>
    ''' データオブジェクトバージョン2.3→3.2 データ変換クラス(管理者設定/ネットワーク設定/TCP/IP基本)
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPアドレスフィルタリング情報データ変換関数
        ''' </summary>
        ''' <param name="source">変換元のIPアドレスフィルタリング情報オブジェクト</param>
        ''' <param name="dest">変換後のIPアドレスフィルタリング情報オブジェクト設定用オブジェクト 初期値：Nothing</param>
        ''' <returns>変換後のIPアドレスフィルタリング情報オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) _
                                           As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering


            '3.0クラス→3.2クラス
            Dim _wkV30dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            '2.3クラス→3.0クラス
            _wkV30dest = v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, _wkV30dest)
            ' The 3.0 object returned by the first stage is the only link between the stages. dest
            ' is forwarded ByRef, so an instance the second stage creates or fills is also visible
            ' to the caller.
            Return v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem(_wkV30dest, dest)

        End Function

        ''' <summary>
        ''' IPアドレスフィルタリング許可アドレス範囲情報リスト変換関数
        ''' </summary>
        ''' <param name="source">変換したIPアドレスフィルタリング許可アドレス範囲情報リスト</param>
        ''' <returns>変換したIPアドレスフィルタリング許可アドレス範囲情報リスト</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                           As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            '3.0クラス→3.2クラス
            Return v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList(v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))


        End Function

    End Class

End Namespace
