Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3

Imports V2DO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V2DO_Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports V30DO_Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter


Namespace V23toV30.UserAuth

    ''' <summary>ユーザー認証の設定項目の変換クラス</summary>
    ''' <remarks>ユーザー認証の設定項目の変換を行うクラス</remarks>
    Public Class CUser

#Region "ユーザー情報"

        ''' <summary>
        ''' ユーザー情報コレクションの変換
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V2DO.CUserInfoCollection) As V30DO.CUserInfoCollection

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' Moveコレクション
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V2DO.CUserInfoCollection, _
                                              ByRef destList As V30DO.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ユーザー情報の変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2DO.CUserInfo, _
                                        ByVal dest As V30DO.CUserInfo) As V30DO.CUserInfo

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)

        End Function

#End Region

#Region "ユーザー情報設定項目"

        ''' <summary>
        '''  ユーザー認証設定項目を変換する関数   
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換結果オブジェクト</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V2DO_Param.CAuthUserSetting, _
                                                      ByRef dest As V30DO_Param.CAuthUserSetting) As V30DO_Param.CAuthUserSetting

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        '''  タイプカウント項目を変換する関数   
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換結果オブジェクト</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V2DO_Param.CTypeCounter, _
                                                    ByRef dest As V30DO_Param.CTypeCounter) As V30DO_Param.CTypeCounter

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        '''  サイズ別カウント項目を変換する関数   
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換結果オブジェクト</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V2DO_Param.CSizeCounter, _
                                                  ByRef dest As V30DO_Param.CSizeCounter) As V30DO_Param.CSizeCounter

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

#End Region

    End Class
End Namespace
