' Converts V20 tracking data, meaning track collections, single track entries, track settings and
' type and size counters, into the V50 types. Every method nests the V20 to V23 converter inside
' the V23 to V30 converter, and that inside the V30 to V50 converter, so data always passes
' through those three steps in that order. The two earlier stages get Nothing as their destination
' and build their own intermediate objects. The caller's destination, or collection and start
' index, reach only the last stage, whose result is returned.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V23Convert = DRADEVIO.bt.psa.v2.DataConvertV23
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31convert = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V50Convert = DRADEVIO.bt.psa.v4.DataConvertV51

Namespace V20toV50.UserAuth
    ''' <summary>Class that implementing the convert CTrack</summary>
    Public Class CTrack

        ''' <summary>Create instance of class CTrackInfoCollection from source</summary>
        Public Shared Function CreateCollection(ByVal sourceList As V20.Device.UserAuth.CTrackInfoCollection) As V50.Device.UserAuth.CTrackInfoCollection
            ' The collection is rebuilt twice before the last step, once as V23 and once as V30.
            ' The final V30 to V50 call then produces the collection that is returned.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
                )
            )
        End Function

        ''' <summary>Move collection from source to dest</summary>
        ''' <param name="sourceList">the collection from source</param>
        ''' <param name="destList">the collection contain result</param>
        ''' <returns>How many element is moved</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V20.Device.UserAuth.CTrackInfoCollection _
                                              , ByRef destList As V50.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer) _
                                              As Integer
            ' Only the first two stages are called through CreateCollection, which yields a
            ' temporary V30 collection. The last stage's MoveCollection then writes into destList
            ' starting at intStartIndex. Its count of moved elements is returned as is, so the
            ' range rules for intStartIndex and the handling of an empty source are whatever that
            ' stage applies.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
                ),
                destList,
                intStartIndex
            )
        End Function


        ''' <summary>Convert CTrackInfo value</summary>
        Public Shared Function ConvertItem(ByVal source As V20.Device.UserAuth.CTrackInfo, ByVal dest As V50.Device.UserAuth.CTrackInfo) As V50.Device.UserAuth.CTrackInfo
            ' Unlike the other converters here, dest is taken ByVal. If the final stage replaces
            ' dest with a new object, the caller's variable keeps its old reference, so callers
            ' should use the returned object.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing),
                     Nothing
                ),
                dest
            )
        End Function

        ''' <summary>Convert CTrackSetting value</summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V20.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V50.Device.UserAuth.Parameter.CTrackSetting) As V50.Device.UserAuth.Parameter.CTrackSetting
            ' The chain runs V20 to V23 to V30 to V50. Intermediate stages get Nothing as their
            ' destination, and the caller's dest is handed only to the last step.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing),
                     Nothing
                ),
                dest
            )
        End Function

        ''' <summary>Convert CTypeCounter value</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V50.Device.UserAuth.Parameter.CTypeCounter) As V50.Device.UserAuth.Parameter.CTypeCounter
            ' The counter passes through the V23 and V30 stages as fresh objects before the V30 to
            ' V50 step fills or replaces dest.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing),
                     Nothing
                ),
                dest
            )
        End Function

        ''' <summary>Convert CSizeCounter value</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V50.Device.UserAuth.Parameter.CSizeCounter) As V50.Device.UserAuth.Parameter.CSizeCounter
            ' This follows the same pattern as ConvertTypeCounter but for size counters. Only the
            ' final stage sees dest, and its return value is the result.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing),
                    Nothing
                ),
                dest
            )
        End Function

    End Class
End Namespace
