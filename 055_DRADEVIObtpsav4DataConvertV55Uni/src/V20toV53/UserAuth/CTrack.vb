' Converts v2 user-auth tracking data to V53 by chaining existing converters from V20 to V23, V23
' to V30 and V30 to V53. This covers track collections, single track entries, track settings and
' type and size counters. Collection methods rebuild the whole list at each intermediate version
' before the last stage. Single-item methods hand Nothing to the first two stages. Only the final
' V30-to-V53 stage ever sees a destination object supplied by the caller, so any filling of
' existing data happens there.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CnvV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CnvV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports CnvV55 = DRADEVIO.bt.psa.v4.DataConvertV55

Namespace V20toV53.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As Device.UserAuth.CTrackInfoCollection) As V53.Device.UserAuth.CTrackInfoCollection

            ' Converts the source list into a V23 collection and then into a V30 collection. Only
            ' the V30 list is kept, and it feeds the last stage.
            Dim lstMiddle As V30.Device.UserAuth.CTrackInfoCollection = CnvV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(CnvV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(lstMiddle)

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this writes into the caller's destList starting at
        ''' intStartIndex. It returns the integer that the V30-to-V53 MoveCollection returns.
        ''' </summary>
        Public Shared Function MoveCollection( _
                                ByVal sourceList As Device.UserAuth.CTrackInfoCollection, _
                                ByRef destList As V53.Device.UserAuth.CTrackInfoCollection, _
                                ByVal intStartIndex As Integer) As Integer

            ' The intermediate lists are always built with CreateCollection. MoveCollection is
            ' called only at the V53 stage, because only that stage involves an existing
            ' destination.
            Dim lstMiddle As V30.Device.UserAuth.CTrackInfoCollection = CnvV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(CnvV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(lstMiddle, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal here. If the final stage replaces dest instead of filling it, the caller
        ''' sees the new object only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CTrackInfo _
                                           , ByVal dest As V53.Device.UserAuth.CTrackInfo _
                                           ) As V53.Device.UserAuth.CTrackInfo

            ' Both inner stages receive Nothing as their destination, so no object belonging to
            ' the caller is touched before the V53 stage.
            Dim objMiddle As V30.Device.UserAuth.CTrackInfo = CnvV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(CnvV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(objMiddle, dest)

        End Function

        ''' <summary>
        ''' Uses the same chain for a track setting. The ByRef dest is passed only to the V30-to-V53
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As Device.UserAuth.Parameter.CTrackSetting _
                                , ByRef dest As V53.Device.UserAuth.Parameter.CTrackSetting _
                                ) As V53.Device.UserAuth.Parameter.CTrackSetting

            Dim objSourceV23 As V23.Device.UserAuth.Parameter.CTrackSetting = CnvV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Dim objSourceV30 As V30.Device.UserAuth.Parameter.CTrackSetting = CnvV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objSourceV23, Nothing)
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(objSourceV30, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter _
                                , ByRef dest As V53.Device.UserAuth.Parameter.CTypeCounter _
                                ) As V53.Device.UserAuth.Parameter.CTypeCounter

            Dim objSourceV23 As V23.Device.UserAuth.Parameter.CTypeCounter = CnvV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Dim objSourceV30 As V30.Device.UserAuth.Parameter.CTypeCounter = CnvV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objSourceV23, Nothing)
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(objSourceV30, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter _
                                , ByRef dest As V53.Device.UserAuth.Parameter.CSizeCounter _
                                ) As V53.Device.UserAuth.Parameter.CSizeCounter

            Dim objSourceV23 As V23.Device.UserAuth.Parameter.CSizeCounter = CnvV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Dim objSourceV30 As V30.Device.UserAuth.Parameter.CSizeCounter = CnvV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objSourceV23, Nothing)
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(objSourceV30, dest)

        End Function

    End Class

End Namespace
