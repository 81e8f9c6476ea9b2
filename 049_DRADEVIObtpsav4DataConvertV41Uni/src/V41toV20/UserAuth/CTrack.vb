Option Strict On
Option Explicit On


Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V41toV20.UserAuth
    ''' <summary>
    ''' Usage tracking and counters go from V41 to V20 in three hops: V41 to V30, V30 to V23 (from
    ''' v4's UnityToUnity), then V23 to V20. Every method passes Nothing as the target of the first
    ''' two hops, so only the last hop receives the caller's dest. MoveCollection does not move
    ''' anything at the upper levels. It builds complete V30 and V23 collections, moves only into
    ''' the V20 destList from intStartIndex, and returns the V23-to-V20 result as it is. ConvertItem
    ''' takes dest ByVal, unlike the other item methods here. If the last hop replaces the object
    ''' instead of filling it, the caller sees the change only through the return value.
    ''' ConvertTypeCounter and ConvertSizeCounter share names and types with the methods in CUser,
    ''' but they call the CTrack converter at every hop, not CUser's.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' コレクションデータの新規作成とデータの移動
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) _
                                As DataObjectV20.Device.UserAuth.CTrackInfoCollection

            'リターン用変数宣言
            Dim result1 As V2.DataObject.Device.UserAuth.CTrackInfoCollection  ''新形式

            '変換(n-1) → n 
            Dim dst23 As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ''新・変換先ワーク
            Dim dst33 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ''新・変換先ワーク

            '---【V41: In】
            '変換(n) → n-1 
            ''新・変換
            ''新
            dst33 = v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.CreateCollection(sourceList)
            '---【V30: Out】
            '---【V23: Out】
            '変換(n-1) → n-2 
            ''新・変換
            ''新
            dst23 = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(dst33)
            '---【V23: Out】
            '---【V20: Out】
            '変換(n-2) → n-3 
            ''新・変換
            ''新
            result1 = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(dst23)
            '---【V20: Out】
            Return result1

        End Function

        ''' <summary>
        ''' コレクションデータのコピー(移動)
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                ByRef destList As DataObjectV20.Device.UserAuth.CTrackInfoCollection, _
                                ByVal intStartIndex As Integer) _
                                        As Integer

            '変換(n-1) → n 
            Dim dst23 As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ''新・変換先ワーク
            Dim dst33 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ''新・変換先ワーク

            '---【V41: In】
            '変換(n) → n-1 
            ''新・変換
            ''新
            dst33 = v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.CreateCollection(sourceList)
            '---【V30: Out】
            '---【V23: Out】
            '変換(n-1) → n-2 
            ''新・変換
            ''新
            dst23 = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(dst33)
            '---【V23: Out】
            '---【V20: Out】
            '変換(n-2) → n-3 
            ''新・変換
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(dst23, destList, intStartIndex)
            '---【V20: Out】
        End Function

        ''' <summary>
        ''' コピーした内容をソースにMoveの処理を呼び出し
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, _
                                ByVal dest As DataObjectV20.Device.UserAuth.CTrackInfo) _
                                        As DataObjectV20.Device.UserAuth.CTrackInfo

            'リターン用変数宣言
            Dim result1 As V2.DataObject.Device.UserAuth.CTrackInfo
            '変換(n-1) → n 
            Dim dst23 As V2.DataObjectV23.Device.UserAuth.CTrackInfo
            ''新・変換先ワーク
            Dim dst33 As V3.DataObjectV30.Device.UserAuth.CTrackInfo
            ''新・変換先ワーク
            '---【V41: In】
            '変換(n) → n-1 
            ''新・変換
            ''新
            dst33 = v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            '---【V30: Out】
            '---【V23: Out】
            '変換(n-1) → n-2 
            ''新・変換
            ''新
            dst23 = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(dst33, Nothing)
            '---【V23: Out】
            '---【V20: Out】
            '変換(n-2) → n-3 
            ''新・変換
            ''新
            result1 = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(dst23, dest)
            '---【V20: Out】
            Return result1
        End Function

        '20090323 設定パラメータ変換関数はコレクション変換時にも利用するのでシグネチャをPublicとする
        ''' <summary>
        ''' 認証アカウント別認証追跡機能設定情報
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting) _
                                                As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting

            'リターン用変数宣言
            Dim result1 As V2.DataObject.Device.UserAuth.Parameter.CTrackSetting  ''新形式

            '変換(n-1) → n 
            Dim dst23 As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ''新・変換先ワーク
            Dim dst33 As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ''新・変換先ワーク
            '---【V41: In】
            '変換(n) → n-1 
            ''新・変換
            ''新
            dst33 = v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            '---【V30: Out】
            '---【V23: Out】
            '変換(n-1) → n-2 
            ''新・変換
            ''新
            dst23 = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(dst33, Nothing)
            '---【V23: Out】
            '---【V20: Out】
            '変換(n-2) → n-3 
            ''新・変換
            ''新
            result1 = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(dst23, dest)
            '---【V20: Out】
            Return result1
        End Function

        '20090323 設定パラメータ変換関数はコレクション変換時にも利用するのでシグネチャをPublicとする
        ''' <summary>
        ''' 形式別カウンタ設定情報
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, _
                                        ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter) _
                                                As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter

            'リターン用変数宣言
            Dim result1 As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter  ''新形式

            '変換(n-1) → n 
            Dim dst23 As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ''新・変換先ワーク
            Dim dst33 As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ''新・変換先ワーク
            '---【V41: In】
            '変換(n) → n-1 
            ''新・変換
            ''新
            dst33 = v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            '---【V30: Out】
            '---【V23: Out】
            '変換(n-1) → n-2 
            ''新・変換
            ''新
            dst23 = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(dst33, Nothing)
            '---【V23: Out】
            '---【V20: Out】
            '変換(n-2) → n-3 
            ''新・変換
            ''新
            result1 = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(dst23, dest)

            '---【V20: Out】
            Return result1
        End Function

        '20090323 設定パラメータ変換関数はコレクション変換時にも利用するのでシグネチャをPublicとする
        ''' <summary>
        ''' サイズ別カウンタ設定情報
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, _
                                        ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter) _
                                                As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter

            'リターン用変数宣言
            Dim result1 As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter  ''新形式

            '変換(n-1) → n 
            Dim dst23 As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ''新・変換先ワーク
            Dim dst33 As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ''新・変換先ワーク
            '---【V41: In】
            '変換(n) → n-1 
            ''新・変換
            ''新
            dst33 = v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            '---【V30: Out】
            '---【V23: Out】
            '変換(n-1) → n-2 
            ''新・変換
            ''新
            dst23 = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(dst33, Nothing)
            '---【V23: Out】
            '---【V20: Out】
            '変換(n-2) → n-3 
            ''新・変換
            ''新
            result1 = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(dst23, dest)
            '---【V20: Out】
            Return result1
        End Function

    End Class
End Namespace
