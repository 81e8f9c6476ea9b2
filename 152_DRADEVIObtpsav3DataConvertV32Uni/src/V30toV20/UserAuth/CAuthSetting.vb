Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV23.UserAuth

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' ユーザー認証サービス認証設定の変換を行うクラスです。
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' アイテムの内容を変換します。
        ''' </summary>
        ''' <param name="source">変換前オブジェクト（コピー元）</param>
        ''' <param name="dest">変換後オブジェクト（コピー先）</param>
        ''' <returns>dest引数で渡したオブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

            ' V30⇒V23
            Dim V23Temp As V23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            ' V23⇒V20
            Return V23toV20.UserAuth.CAuthSetting.ConvertItem(V23Temp, dest)

        End Function

        ''' <summary>
        ''' 変換前アイテムの内容を、変換後インスタンスサービスのアイテムに変換します。
        ''' </summary>
        ''' <param name="source">変換前コレクション（コピー元）</param>
        ''' <returns>変換後コレクション（コピー先）</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' V30⇒V23
            Dim V23Temp As V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(source)

            ' V23⇒V20
            Return V23toV20.UserAuth.CAuthSetting.ConvertList(V23Temp)

        End Function

    End Class

End Namespace
