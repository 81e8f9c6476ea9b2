Imports DRADEVIO.bt.psa.v2 '(v4)DataConvertV63->DataConvertV23
Imports DRADEVIO.bt.psa.v3 '(v4)DataConvertV63->DataConvertV30
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth

Namespace V20toV53.UserAuth
    '(V5.3)デバイス
    Public Class CAuthSetting
        '*************************************************************************************************
        '機能：ユーザー認証機能クラスを設定する
        '
        '引数： IN   : source    CAuthSetting(V1)
        '       IN  : dest    CAuthSetting(V5.3)
        '
        '戻り値： ユーザー認証機能クラス
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' Both intermediate stages get Nothing as their destination, so only the final
            ' V3.0-to-V5.3 stage sees the caller's dest. IsMonochrome is forwarded only to that
            ' last stage, because the earlier converters take no such argument.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                   DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)

        End Function

        '*************************************************************************************************
        '機能：アクティブディレクトリードメインクラスを設定する
        '
        '引数： IN   : source    ActiveDirectoryDomainInfo(V1)
        '       IN  : dest    ActiveDirectoryDomainInfo(V5.3)
        '
        '戻り値：アクティブディレクトリードメインクラス
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' A single domain entry uses the same three-stage nesting. The caller's dest reaches
            ' only the last conversion, and the result returned is whatever that stage returns.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                                       DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)

        End Function

    End Class
End Namespace
