Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3
Imports V2DO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V2DO_Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports V30DO_Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V23toV30.UserAuth

    ''' <summary>ユーザー認証の設定項目の変換クラス</summary>
    ''' <remarks>ユーザー認証の設定項目の変換を行うクラス</remarks>
    Public Class CAuthSetting


        ''' <summary>
        '''  ユーザー認証の設定項目変換関数   
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換結果オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As V2DO.CAuthSetting, ByRef dest As V30DO.CAuthSetting) As V30DO.CAuthSetting

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function


        ''' <summary>
        '''  ユーザー認証の設定項目変換関数   
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換結果オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As V2DO_Param.CActiveDirectoryDomainInfo, ByRef dest As V30DO_Param.CActiveDirectoryDomainInfo) As V30DO_Param.CActiveDirectoryDomainInfo

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

    End Class
End Namespace
