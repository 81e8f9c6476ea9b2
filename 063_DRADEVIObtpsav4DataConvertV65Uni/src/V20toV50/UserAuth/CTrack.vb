' Converts user-history (track) data from the V20 object model to V50 by chaining existing
' converters instead of mapping fields here. Each public method runs the V20→V23 converter, feeds
' that result to the V23→V30 converter, and hands the V30 result to the matching V30→V50
' converter. Every method is a Shared function with no shared state, so they can be called in any
' order. Only the last stage receives the caller's destination object or start index, so every
' field rule comes from the three converters called here.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V20toV50.UserAuth
    '''-----------------------------------------------------
    ''' <summary>
    ''' 使用者履歴データV20→V50変換クラス
    ''' </summary>
    '''-----------------------------------------------------
    Public Class CTrack

        '''-----------------------------------------------------
        ''' <summary>
        ''' CTrackInfoCollection型データの作成
        ''' </summary>
        ''' <param name="sourceList">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                                                ) As CTrackInfoCollection
            ' Holds the V30 form of the whole list; the V23 form is never stored and exists only
            ' as the argument to the next call.
            Dim _destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The inner call runs first, V20→V23 then V23→V30, so the source list is converted in
            ' full before any V50 object exists.
            _destList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' The V50 collection returned is exactly what the V30→V50 converter builds from the
            ' V30 list; nothing is added or filtered at this level.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(_destList)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' 使用者履歴データの移し替え
        ''' </summary>
        ''' <param name="sourceList">変換もとのデータ</param>
        ''' <param name="destList">変換後のデータ(ref)</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>データ数</returns>
        '''-----------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                                              , ByRef destList As CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer) As Integer
            ' The whole source list is lifted to V30 first, even though only the final stage
            ' places items into destList.
            Dim _destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            _destList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' destList and intStartIndex reach only the V30→V50 stage, and the data count it
            ' returns is passed back unchanged, so how items are placed from that index is decided
            ' there.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(_destList, destList, intStartIndex)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' 使用者履歴データの変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As CTrackInfo) As CTrackInfo
            ' V30 form of the single item; both earlier stages get Nothing as their destination,
            ' so the caller's dest is never handed to them.
            Dim _dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            _dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' dest is taken ByVal here, so if the V30→V50 stage swaps in another object the
            ' caller's variable keeps its old reference; callers should rely on the returned
            ' CTrackInfo.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(_dest30, dest)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' 使用者履歴設定の変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As CTrackSetting _
                                                   ) As CTrackSetting
            ' Same three-stage chain for the track setting: V20→V23 and V23→V30 get Nothing as
            ' destination, and only the final stage sees the caller's dest.
            Dim _dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            _dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            ' Whether a reassignment of dest by the final stage reaches the caller also depends on
            ' how that stage declares the parameter, so the returned object is the result to rely
            ' on.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(_dest30, dest)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' タイプ別カウンタの変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As CTypeCounter) As CTypeCounter
            ' Type-based counters follow the same path; the V30 intermediate is built from the
            ' source alone, without the caller's dest.
            Dim _dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            _dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            ' Result of the V30→V50 counter converter, returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(_dest30, dest)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' サイズ別カウンタの変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As CSizeCounter) As CSizeCounter
            ' Size-based counters use the identical chain, so any change to how counters convert
            ' belongs in the stage converters rather than here.
            Dim _dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            _dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            ' dest is forwarded only to this last stage, whose result is returned as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(_dest30, dest)
        End Function

    End Class

End Namespace
