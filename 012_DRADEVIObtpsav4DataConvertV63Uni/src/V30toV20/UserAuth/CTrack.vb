' Converts user-authentication track data from the V30 model back to V20 by routing every call
' through V23. This assembly's V30-to-V23 converter builds an intermediate object, and the v2
' library's V23-to-V20 converter produces the result. It mirrors the V23-to-V63 track converter in
' the opposite direction. The first stage is always called with Nothing as its destination, so the
' V23 object lives only within the call, and no state is shared between methods.
Imports v20UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports v30UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports v2V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V30toV20.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Every source item becomes part of a new V23 collection before the V23-to-V20
    ''' CreateCollection builds the returned list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v30UserAuth.CTrackInfoCollection) As v20UserAuth.CTrackInfoCollection
        Dim v23List = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v23List)
    End Function

    ''' <summary>
    ''' CreateCollection, not MoveCollection, is used for the first stage, so intStartIndex applies
    ''' only when placing items in destList; the Integer returned is the one the V23-to-V20
    ''' MoveCollection gives.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v30UserAuth.CTrackInfoCollection, _
                            ByRef destList As v20UserAuth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer) As Integer
        Dim v23List = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(v23List, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal, so the caller's variable is not replaced; rely on the returned CTrackInfo.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v30UserAuth.CTrackInfo, _
                                        ByVal dest As v20UserAuth.CTrackInfo) As v20UserAuth.CTrackInfo
        Dim v23Item = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v23Item, dest)
    End Function

    ''' <summary>
    ''' dest is ByRef and reaches only the second stage, so a destination assigned there is seen by
    ''' the caller.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v30UserAuth.Parameter.CTrackSetting _
                                                       , ByRef dest As v20UserAuth.Parameter.CTrackSetting) As v20UserAuth.Parameter.CTrackSetting
        Dim v23Item As v2V23.Parameter.CTrackSetting = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23Item, dest)
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As v30UserAuth.Parameter.CTypeCounter _
                                                       , ByRef dest As v20UserAuth.Parameter.CTypeCounter) As v20UserAuth.Parameter.CTypeCounter
        Dim v23Item As v2V23.Parameter.CTypeCounter = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23Item, dest)
    End Function

    ''' <summary>
    ''' Size counters follow the same two steps as the type counters above.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v30UserAuth.Parameter.CSizeCounter _
                                          , ByRef dest As v20UserAuth.Parameter.CSizeCounter) As v20UserAuth.Parameter.CSizeCounter
        Dim v23Item As v2V23.Parameter.CSizeCounter = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23Item, dest)
    End Function

End Class
End Namespace
