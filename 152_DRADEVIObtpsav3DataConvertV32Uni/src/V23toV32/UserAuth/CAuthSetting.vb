' Converts V2.3 authentication settings to V3.2 in two hops, first through the V23toV30 converter
' and then through the V30toV32 one. This is done both for the whole setting and for a single
' Active Directory domain info object. Unqualified type names here resolve to the V3.2 UserAuth
' namespaces imported above, so the V3.0 intermediates are spelled out in full.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth


Namespace V23toV32.UserAuth
    ''' <summary>
    ''' クラス名：CAuthSetting
    ''' 機能　　：認証強化設定のDEVICE設定クラス
    ''' 作成年月：2012.3
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' 機能：CAuthSettingを設定する
        ''' 引数：
        '''   ［en］source：V2 AuthSetting
        '''   ［en/out］dest：V3.2 AuthSetting
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting) As bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting

            'V2.3⇒V3.0⇒V3.2
            Dim _sourceV30 As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim _destV30 As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' The V3.0 destination passed to the first hop is Nothing, so the intermediate setting
            ' is taken from its return value.
            _destV30 = bt.psa.v3.DataConvertV32.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, _sourceV30)
            ' Only this second hop sees the caller's dest, which is ByRef in this method.
            Dim _destV32 As bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting = bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(_destV30, dest)

            Return _destV32
        End Function

        ''' <summary>
        ''' 機能：CAuthSettingを設定する
        ''' 引数：
        '''   ［In］source：V2 CActiveDirectoryDomainInfo
        '''   ［In/out］dest：V3.2 CActiveDirectoryDomainInfo
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            'V2.3⇒V3.0⇒V3.2
            Dim _sourceV30 As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim _destV30 As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' ConvertList converts one domain info object, following the same two-hop order and
            ' Nothing-destination pattern as ConvertItem.
            _destV30 = bt.psa.v3.DataConvertV32.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, _sourceV30)
            Dim _destV32 As CActiveDirectoryDomainInfo = bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(_destV30, dest)
            Return _destV32
        End Function
    End Class

End Namespace
