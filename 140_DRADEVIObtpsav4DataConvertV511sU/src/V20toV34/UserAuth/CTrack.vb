' Converts v2.0 track records and their counter and track settings to v3.4 by passing them through
' the V20toV23, V23toV30 and V30toV34 CTrack converters in that order, each step taking the
' previous step's result. The collection and single-item methods use nested calls, while the
' parameter methods keep the v2.3 and v3.0 results in locals. Only the final step ever sees a
' caller-supplied destination object or start index.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth

Namespace V20toV34.UserAuth

    ''' <summary>
	''' CTrackオブジェクトに対してのコンバートを実行する
	''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' Builds a new v3.4 collection. The v2.0 list becomes a v2.3 collection, then a v3.0
        ''' collection, and the V30toV34 step turns that into the returned CTrackInfoCollection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

            Return V30toV34.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' The first two steps create fresh intermediate collections with CreateCollection. Only
        ''' the final V30toV34 step uses MoveCollection, filling destList from intStartIndex, and
        ''' its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                 ByRef destList As CTrackInfoCollection, _
                 ByVal intStartIndex As Integer) As Integer

            Return V30toV34.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
                                                           destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Here dest is ByVal, unlike the ByRef dest parameters elsewhere in this class. If the
        ''' final step substitutes a different object, the caller's variable is not updated, so
        ''' callers should use the returned object.
        ''' </summary>
        Public Shared Function ConvertItem( _
                     ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                     ByVal dest As v4.DataObjectV34.Device.UserAuth.CTrackInfo) _
                     As v4.DataObjectV34.Device.UserAuth.CTrackInfo

            ' The intermediate conversions get Nothing as their destination, so they are never
            ' handed an existing object. The caller's dest goes only to the V30toV34 step.
            Return V30toV34.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem( _
                        v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' トラック設定をコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) _
            As v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting

            ' Both intermediate locals start as Nothing and are passed as dest to their step. Each
            ' is then overwritten with that step's return value.
            Dim v23TrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim v30TrackSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing


            v23TrackSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, v23TrackSetting)

            v30TrackSetting = V23toV30.UserAuth.CTrack.ConvertTrackSetting(v23TrackSetting, v30TrackSetting)

            Return V30toV34.UserAuth.CTrack.ConvertTrackSetting(v30TrackSetting, dest)
        End Function


        ''' <summary>
        ''' タイプ別カウンター設定をコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters use the CTrack converter of each step, in the same chain as the other
            ' parameters here.
            Dim v23TypeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim v30TypeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            v23TypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, v23TypeCounter)

            v30TypeCounter = V23toV30.UserAuth.CTrack.ConvertTypeCounter(v23TypeCounter, v30TypeCounter)

            Return V30toV34.UserAuth.CTrack.ConvertTypeCounter(v30TypeCounter, dest)

        End Function

        ''' <summary>
        ''' サイズ別カウンター設定をコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters go through the identical three steps. The v2.3 result is the only
            ' input to the v2.3-to-v3.0 step, so the calls must stay in this order.
            Dim v23SizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim v30SizeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            v23SizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, v23SizeCounter)

            v30SizeCounter = V23toV30.UserAuth.CTrack.ConvertSizeCounter(v23SizeCounter, v30SizeCounter)

            Return V30toV34.UserAuth.CTrack.ConvertSizeCounter(v30SizeCounter, dest)
        End Function

    End Class

End Namespace
