' Converts tracking data from V62 to V2.0 objects: track-info collections, single entries, track
' settings, and type and size counters. Every method runs the same three-hop pipeline, innermost
' call first: the V62toV30 converter, then V30toV23, then the V23toV20 converter in
' DataConvertV23. The two middle hops are given no destination, either Nothing or no parameter at
' all, so they build new objects. Only the final hop receives the caller's dest or destList. All
' members are shared functions that use only locals, so no state is carried from one call to the
' next.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V62toV20.UserAuth
Public Class CTrack

#Region "Public Methods"

    ''' <summary>
    ''' Create Collection CTrackInfoCollection
    ''' </summary>
    ''' <returns>CTrackInfoCollection(DataObjectV20 Unity)</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
        ' The whole collection is rebuilt once at V30 and again at V23 before the V20 collection
        ' is created from it.
        Dim destTemp As DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V62toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(destTemp)
    End Function

    ''' <summary>
    ''' Move Collection CTrackInfoCollection
    ''' </summary>
    ''' <returns>Result of moving into CTrackInfoCollection(DataObjectV20 Unity)</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                         ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal intStartIndex As Integer) As Integer
        ' Even on the move path the middle hops use CreateCollection, so full V30 and V23 copies
        ' of the list are made first.
        Dim destTemp As DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V62toV30.UserAuth.CTrack.CreateCollection(sourceList))
        ' Only this last hop moves into destList, starting at intStartIndex. Its Integer result is
        ' returned unchanged.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(destTemp, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert CTrackInfo from Unity version V62 to 2.0
    ''' </summary>
    ''' <param name="source">CTrackInfo (DataObjectV62 Unity)</param>
    ''' <param name="dest">CTrackInfo (DataObjectV20 Unity) destination</param>
    ''' <returns>CTrackInfo (DataObjectV20) destination copied</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
        ' Here dest is ByVal, unlike the other destination parameters in this class. If the final
        ' hop supplies a different object, the caller sees it only through the return value.
        Dim destTemp As DataObjectV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem(V62toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(destTemp, dest)
    End Function


    ''' <summary>
    ''' Convert CTrackSetting from Unity version V62 to 2.0
    ''' </summary>
    ''' <param name="source">CTrackSetting (V62 Unity)</param>
    ''' <returns>CTrackSetting (V20 Unity)</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                            ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

        ' Passing Nothing to both middle hops means each one creates a new settings object.
        Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V62toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
        ' The caller's dest is handed only to this V23-to-V20 step.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(destTemp, dest)

    End Function

    ''' <summary>
    ''' Convert CTypeCounter from Unity version V62 to 2.0
    ''' </summary>
    ''' <param name="source">CTypeCounter</param>
    ''' <returns>CTypeCounter (V20 Unity)</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                            ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

        ' Type counters go through the CTrack converter at every hop, not the same-named CUser
        ' ones.
        Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V62toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(destTemp, dest)

    End Function

    ''' <summary>
    ''' Convert CSizeCounter from Unity version V62 to 2.0
    ''' </summary>
    ''' <param name="source">CSizeCounter</param>
    ''' <returns>CSizeCounter (V20 Unity)</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                            ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters follow the same three CTrack converters as type counters, with no
        ' destination at the middle hops.
        Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V62toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(destTemp, dest)

    End Function

#End Region

End Class
End Namespace
