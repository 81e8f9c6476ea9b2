Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3
Imports V2DO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V2DO_Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports V30DO_Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter


Namespace V23toV30.UserAuth
    ''' <summary>ユーザー認証の設定項目の変換クラス</summary>
    ''' <remarks>ユーザー認証の設定項目の変換を行うクラス</remarks>
    Public Class CTrack
#Region "ユーザー情報"

        ''' <summary>
        ''' ユーザー情報コレクションの変換
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V2DO.CTrackInfoCollection) As V30DO.CTrackInfoCollection

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' Moveコレクション
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V2DO.CTrackInfoCollection, _
                                              ByRef destList As V30DO.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ユーザー情報の変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2DO.CTrackInfo, _
                                        ByVal dest As V30DO.CTrackInfo) As V30DO.CTrackInfo

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

#End Region

#Region "トラック情報設定項目"

        ''' <summary>
        ''' トラック設定項目を変換する関数
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換結果オブジェクト</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As V2DO_Param.CTrackSetting, _
                                                    ByRef dest As V30DO_Param.CTrackSetting) As V30DO_Param.CTrackSetting

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)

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
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)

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
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

#End Region

    End Class
End Namespace
