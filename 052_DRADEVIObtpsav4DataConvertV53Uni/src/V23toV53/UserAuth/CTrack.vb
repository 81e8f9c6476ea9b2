' Converts V23 user-authentication track information to V53 by way of V30; this covers the track
' info list, single entries, track settings, and the type and size counters. Every method builds a
' V30 intermediate with the V23toV30 CTrack method of the same name, passing Nothing wherever that
' method takes a destination. It then calls the matching V30toV53 CTrack method with the
' intermediate plus the caller's destination or start index, and returns that call's result
' unchanged. ConvertItem takes dest ByVal, while the other single-object methods take it ByRef. A
' reassignment inside the second stage therefore cannot reach a ConvertItem caller, who must use
' the returned object.
Imports V23Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30Object = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V53Object = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V23toV53.UserAuth
    ''' <summary>
    ''' デバイス用変換クラスV23->V53 ユーザー認証外部トラック情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V23Object.CTrackInfoCollection) As V53Object.CTrackInfoCollection
            ' 戻り値の生成
            Dim result As V53Object.CTrackInfoCollection = V30toV53.UserAuth.CTrack.CreateCollection(V30.UserAuth.CTrack.CreateCollection(sourceList))

            ' 戻り値の設定
            Return result

        End Function

        ''' <summary>
        ''' List要素のデータコピー.List要素をコピーして追加する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V23Object.CTrackInfoCollection _
                                                 , ByRef destList As V53Object.CTrackInfoCollection _
                                                 , ByVal intStartIndex As Integer) As Integer
            ' 移動する件数を取得
            Dim intCnt As Integer = 0

            ' データコンバート
            Dim sourceObjectV3 As V30Object.CTrackInfoCollection
            ' The whole V23 list becomes a new V30 collection first, whatever the start index.
            ' intStartIndex and destList go unchanged to the V30toV53 move, which decides where
            ' the items are placed, and the count that move returns is the count returned here.
            sourceObjectV3 = V30.UserAuth.CTrack.CreateCollection(sourceList)

            ' V30からV53への変換処理を呼び出す
            intCnt = V30toV53.UserAuth.CTrack.MoveCollection(sourceObjectV3, destList, intStartIndex)

            ' 戻り値の設定
            Return intCnt

        End Function

        ''' <summary>
        ''' 指定された要素のデータコピー
        ''' 作成と設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V23Object.CTrackInfo, ByVal dest As V53Object.CTrackInfo) As V53Object.CTrackInfo
            ' V30toV53で行う
            Dim sourceV3 As V30Object.CTrackInfo = V30.UserAuth.CTrack.ConvertItem(source, Nothing)

            ' V30toV53で行う
            Return V30toV53.UserAuth.CTrack.ConvertItem(sourceV3, dest)

        End Function
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As V23Object.Parameter.CTrackSetting, ByRef dest As V53Object.Parameter.CTrackSetting) As V53Object.Parameter.CTrackSetting
            ' V30toV53で行う
            Dim sourceV3 As V30Object.Parameter.CTrackSetting = V30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.UserAuth.CTrack.ConvertTrackSetting(sourceV3, dest)

        End Function
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V23Object.Parameter.CTypeCounter, ByRef dest As V53Object.Parameter.CTypeCounter) As V53Object.Parameter.CTypeCounter
            ' V30toV53で行う
            Dim sourceV3 As V30Object.Parameter.CTypeCounter = V30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.UserAuth.CTrack.ConvertTypeCounter(sourceV3, dest)
        End Function
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V23Object.Parameter.CSizeCounter, ByRef dest As V53Object.Parameter.CSizeCounter) As V53Object.Parameter.CSizeCounter
            ' V30toV53で行う
            Dim sourceV3 As V30Object.Parameter.CSizeCounter = V30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.UserAuth.CTrack.ConvertSizeCounter(sourceV3, dest)
        End Function
    End Class
End Namespace
