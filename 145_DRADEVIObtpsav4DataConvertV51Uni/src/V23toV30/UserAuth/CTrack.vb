' Converts v2.3 tracking data to v3.0. This covers whole collections, single tracking entries, the
' tracking settings, and the type and size counters. Every method forwards its arguments unchanged
' to the same-named method of the v3.0 conversion library, and no state is kept. CreateCollection
' yields a new target collection. MoveCollection copies into an existing one from a start index
' and returns the number copied. The item and parameter methods convert one object into a
' destination supplied by the caller.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace V23toV30.UserAuth
    ''' <summary>
    ''' Trackクラス
    ''' </summary>
    Public Class CTrack

#Region " インターフェース実装 "


        ''' <summary>
        ''' CTrackInfoコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">設定される値を含むCTrackInfoCollectionのクラス</param>
        ''' <returns>CTrackInfoCollectionのクラスを返す</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The callee creates the v3.0 collection. No target is supplied.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CTrackコレクション移動
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">0 start index</param>
        ''' <returns>コピーした件数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef through the forward, and intStartIndex is zero-based. The callee
            ' decides where copying begins and how many entries are counted in the returned total.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CTrackInfoデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                                     ByVal dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' dest is declared ByVal here, so if the callee replaces the reference, the caller's
            ' variable still holds its old object. The return value is what carries the converted
            ' entry.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CTrackSettingデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                             ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a replacement made by the callee reaches the caller.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function


        ''' <summary>
        ''' CTypeCounterデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
             As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter is forwarded unchanged, with dest passed ByRef.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function


        ''' <summary>
        ''' CSizeCounterデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                             ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter is forwarded in the same way as the type counter.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
#End Region

    End Class

End Namespace
