' Converts V5.0 usage-tracking data objects (track info collections, single track entries, track
' settings and type and size counters) to their V2.0 forms. Each method composes three one-step
' converters, running V5.0 to V3.0, then V3.0 to V2.3, then V2.3 to V2.0, and feeds each stage's
' result straight into the next. Intermediate stages are given Nothing as their destination, so
' each builds a new object, and only the final stage receives the caller's dest, destList or start
' index. The class has no fields and all its methods are Shared, so calls are independent and can
' be made in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth

Namespace V50toV20.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Every stage builds a whole new collection from the previous one, so the returned V2.0
        ''' collection shares no collection object with sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' Only the final stage moves entries. The first two stages still use CreateCollection to
        ''' build complete intermediate collections, and then the V2.3 to V2.0 MoveCollection
        ''' receives destList and intStartIndex. Its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Here dest is ByVal, unlike in the setting and counter methods, so this method cannot
        ''' reassign the caller's variable. If the final stage has to create a new object, the
        ''' caller sees it only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(source As CTrackInfo, dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' ---------------------------------------------------------------------------
        ''' <summary>
        '''     トラック設定変換処理</summary>
        ''' <param name="source">変換元DataObject</param>
        ''' <param name="dest">変換先DataObject</param>
        ''' <returns>変換先DataObject</returns>
        ''' <remarks>
        '''     ・Ver.2.0準拠DataObjectに対するデータの設定を行う</remarks>
        ''' ---------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' Obj holds the V2.3 intermediate, which is created by the V3.0 to V2.3 stage because
            ' that stage is given Nothing as its destination.
            Dim Obj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' The V5.0 to V3.0 result is passed straight into the V3.0 to V2.3 converter without
            ' being stored.
            Obj = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            ' Only this final V2.3 to V2.0 stage receives the caller's ByRef dest.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(Obj, dest)

        End Function

        ''' ---------------------------------------------------------------------------
        ''' <summary>
        '''     使用状況（タイプ別カウンタ）変換処理</summary>
        ''' <param name="source">変換元DataObject</param>
        ''' <param name="dest">変換先DataObject</param>
        ''' <returns>変換先DataObject</returns>
        ''' <remarks>
        '''     ・Ver.2.0準拠DataObjectに対するデータの設定を行う</remarks>
        ''' ---------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Obj holds the V2.3 type-counter intermediate, which lives only for the duration of
            ' this call.
            Dim Obj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Both inner stages run through the CTrack converters of their version pair and
            ' receive Nothing as their destination.
            Obj = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            ' The caller's dest is handed on only to this last stage.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(Obj, dest)

        End Function

        ''' ---------------------------------------------------------------------------
        ''' <summary>
        '''     使用状況（サイズ別カウンタ）変換処理</summary>
        ''' <param name="source">変換元DataObject</param>
        ''' <param name="dest">変換先DataObject</param>
        ''' <returns>変換先DataObject</returns>
        ''' <remarks>
        '''     ・Ver.2.0準拠DataObjectに対するデータの設定を行う</remarks>
        ''' ---------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                 ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Obj holds the V2.3 size-counter intermediate and follows the same three-stage
            ' pattern as ConvertTypeCounter.
            Dim Obj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Both intermediate stages create their own objects because each is passed Nothing.
            Obj = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            ' The result of the V2.3 to V2.0 stage is returned as this method's result.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(Obj, dest)

        End Function

    End Class ' CTrack
End Namespace
