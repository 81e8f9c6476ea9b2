' Converts track data from V34 objects to V20 objects. This covers whole track collections, single
' track entries, and the track-setting, type-counter and size-counter parameters. Every method
' runs the same three-stage chain (V34 to V30, V30 to V23, V23 to V20), and each stage feeds its
' returned object straight into the next. The class keeps no state, and the V30 and V23
' intermediates live only for one call. The two collection methods differ only in their last
' stage: one builds a new V20 collection, the other moves the converted items into an existing
' one.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataConvertV345

Namespace V34toV20.UserAuth
    ''' <summary>
    ''' CTrackクラスコンバートクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' CTrackInfoCollectionクラスオブジェクトのコレクションを生成する
        ''' 三世代前のオブジェクトを二世代前のオブジェクトに変換する
        ''' </summary>
        ''' <param name="sourceList">三世代前のオブジェクトのコレクション</param>
        ''' <returns>二世代前のオブジェクトのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) _
                                                As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' The nested calls run innermost first. A complete V30 collection and then a complete
            ' V23 collection are built before the V20 stage starts.
            Dim Dest23Collection As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V34toV30.UserAuth.CTrack.CreateCollection(sourceList))

            ' The V20 collection is created here from the V23 intermediate, so the caller gets a
            ' new collection and sourceList is not written to.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(Dest23Collection)

        End Function

        ''' <summary>
        ''' コレクション操作用コンバート関数
        ''' 三世代前のオブジェクトのコレクションを二世代前のコレクションに変換する
        ''' </summary>
        ''' <param name="sourceList">三世代前のオブジェクトのコレクション</param>
        ''' <param name="destList">二世代前のオブジェクトのコレクション</param>
        ''' <param name="intStartIndex">destコレクションのインデックス開始位置</param>
        ''' <returns>destコレクションのIndex位置。失敗した場合は－１を返す。</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The source is first turned into a fresh V23 collection, and only the final stage
            ' writes into destList, starting at intStartIndex. The index value that stage returns
            ' is passed back to the caller unchanged.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(V34toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 三世代前オブジェクトのCTrackInfoクラスオブジェクトを二世代前オブジェクトに変換する
        ''' </summary>
        ''' <param name="source">三世代前オブジェクトのCTrackInfoクラスオブジェクト</param>
        ''' <param name="dest">二世代前オブジェクトのCTrackInfoクラスオブジェクト</param>
        ''' <returns>二世代前オブジェクトのCTrackInfoクラスオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) _
                                           As v2.DataObject.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, so if the final stage replaces the object, the caller's variable
            ' is not updated and callers must use the return value. The V30 and V23 stages get
            ' Nothing as their target, so no existing object is reused for the middle steps.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(V34toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function


        ''' <summary>
        ''' Parameter.CTrackSettingクラスオブジェクトのコレクションのコンバート処理を行う
        ''' </summary>
        ''' <param name="source">Parameter.CTrackSettingコレクション</param>
        ''' <param name="dest">Parameter.CTrackSettingコレクション</param>
        ''' <returns>Parameter.CTrackSettingコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            'コンバート処理を実行する
            Dim v30out As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' v30out is only the target holder for the first stage. The chain carries on with the
            ' returned v30result.
            Dim v30result As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V34toV30.UserAuth.CTrack.ConvertTrackSetting(source, v30out)

            Dim v23out As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' The V23 stage also starts from Nothing, so no object from an earlier call is carried
            ' into this conversion.
            Dim v23result As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30result, v23out)

            ' Only the final stage sees the caller's dest, and it is passed on through this
            ' method's ByRef parameter.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23result, dest)
        End Function

        ''' <summary>
        ''' Parameter.CTypeCounterクラスオブジェクトのコレクションのコンバート処理を行う
        ''' </summary>
        ''' <param name="source">Parameter.CTypeCounterコレクション</param>
        ''' <param name="dest">Parameter.CTypeCounterコレクション</param>
        ''' <returns>Parameter.CTypeCounterコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            'コンバート処理を実行する
            Dim v30out As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' The type counter follows the same order as the track setting: first V34 to V30, with
            ' the returned value kept for the next step.
            Dim v30result As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V34toV30.UserAuth.CTrack.ConvertTypeCounter(source, v30out)

            Dim v23out As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' The V30 result, not v30out, is what the V23 stage converts.
            Dim v23result As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30result, v23out)

            ' The caller's dest is used only at the V20 stage. The two middle objects are
            ' discarded when the method returns.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23result, dest)
        End Function

        ''' <summary>
        ''' Parameter.CSizeCounterクラスオブジェクトのコレクションのコンバート処理を行う
        ''' </summary>
        ''' <param name="source">Parameter.CSizeCounterコレクション</param>
        ''' <param name="dest">Parameter.CSizeCounterコレクション</param>
        ''' <returns>Parameter.CSizeCounterコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            'コンバート処理を実行する
            Dim v30out As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' The size counter goes through the same three stages, starting with V34 to V30.
            Dim v30result As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V34toV30.UserAuth.CTrack.ConvertSizeCounter(source, v30out)

            Dim v23out As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' The V23 intermediate is built from the V30 result and starts from Nothing.
            Dim v23result As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30result, v23out)

            ' The final V23-to-V20 stage produces the returned object and is the only stage given
            ' the caller's dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23result, dest)
        End Function

    End Class

End Namespace
