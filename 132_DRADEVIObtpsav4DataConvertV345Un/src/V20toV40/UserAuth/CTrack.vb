' Converts v2 track records, track collections, track settings, and type and size counters to v4
' by running each value through three single-version converters in turn. The V20-to-V23 step comes
' from the v2 DataConvertV23 library, and the V23-to-V30 and V30-to-V40 steps come from this
' library's own UnityToUnity layers. Intermediate steps get Nothing as their destination, and the
' caller's destination or start index is used only in the last step.
Namespace V20toV40.UserAuth
''' <summary>
''' 構造体を変換するCTrackクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CTrack

    ''' <summary>
    ''' Builds a new v4 collection from a v2 one; the V23 collection made by the inner call is
    ''' consumed at once and not kept.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV40.Device.UserAuth.CTrackInfoCollection
        Dim intallRet As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        intallRet = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        Dim destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection
        destList = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(intallRet)

        Return destList
    End Function

    ''' <summary>
    ''' Writes converted tracks into destList. The source is first rebuilt as a fresh V30 collection
    ''' by the two CreateCollection steps, and only the final MoveCollection touches destList,
    ''' starting at intStartIndex.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                            ByRef destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer
        Dim intallRet As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        intallRet = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        Dim intRet As Integer
        ' The integer from the final step is passed back unchanged; this method adds no meaning of
        ' its own to it.
        intRet = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(intallRet, destList, intStartIndex)
        Return intRet
    End Function

    ''' <summary>
    ''' Unlike the other item converters in this class, dest is ByVal here. If the final step
    ''' replaces dest instead of filling it, the caller's variable keeps its old reference, and only
    ''' the return value carries the new object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As DataObjectV40.Device.UserAuth.CTrackInfo) _
                                      As DataObjectV40.Device.UserAuth.CTrackInfo

        Dim v30Ret As v3.DataObjectV30.Device.UserAuth.CTrackInfo
        ' The V20-to-V23 call is nested as the argument of the V23-to-V30 call, and both receive
        ' Nothing as destination.
        v30Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem _
        (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

        Dim v40Ret As DataObjectV40.Device.UserAuth.CTrackInfo
        v40Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(v30Ret, dest)

        Return v40Ret
    End Function

    ''' <summary>
    ''' This is the same three-hop chain for the track setting parameter, where each typed result
    ''' feeds the next hop and the chain ends with the caller's dest.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                 ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) _
                                               As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

        Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        v23Ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

        Dim v30Ret As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        v30Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v23Ret, Nothing)

        Dim v40Ret As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
        v40Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(v30Ret, dest)

        Return v40Ret
    End Function

    ''' <summary>
    ''' Every hop routes the counter through the CTrack converters. CUser has a ConvertTypeCounter
    ''' with the same types that goes through the CUser converters instead, so the two classes are
    ''' not interchangeable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        v23Ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

        Dim v30Ret As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        v30Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v23Ret, Nothing)

        Dim v40Ret As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        v40Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(v30Ret, dest)

        Return v40Ret
    End Function

    ''' <summary>
    ''' Size counters follow the same CTrack-specific chain, which keeps the track path separate
    ''' from the user path in CUser.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
                                              As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        v23Ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

        Dim v30Ret As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        v30Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v23Ret, Nothing)

        Dim v40Ret As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        v40Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(v30Ret, dest)

        Return v40Ret
    End Function
End Class
End Namespace
