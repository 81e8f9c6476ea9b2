Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V34toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23

Namespace V34toV20.UserAuth
    ''' <summary>
    ''' Converts usage-tracking data from V34 to V20 by passing each value through V30 and V23 in
    ''' turn. Every step is reached through its namespace, because a bare CTrack here resolves to
    ''' this class.
    ''' </summary>
    Public Class CTrack

#Region "CreateCollection"
        ''' <summary>
        ''' creates V20 CTrackInfoCollection from V34 CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">v34 collection source list</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) _
                                        As DataObjectV2.Device.UserAuth.CTrackInfoCollection
            ' Only the V23 stage is named; the V30 collection exists only as the argument of the
            ' V30->V23 step.
            Dim objV23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
            Dim objV20 As DataObjectV2.Device.UserAuth.CTrackInfoCollection = Nothing

            '  convert from V34 -> V30 -> V23 --> v20
            objV23 = V30toV23.UserAuth.CTrack.CreateCollection(V34toV30.UserAuth.CTrack.CreateCollection(sourceList))
            objV20 = V23toV20.UserAuth.CTrack.CreateCollection(objV23)
            Return objV20
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' moves  V34 CTrackInfoCollection to V20 CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">v34 collection source list</param>
        ''' <param name="destList">v20 collection dest list</param>
        ''' <param name="intStartIndex">the start index of v20 collection</param>
        ''' <remarks></remarks>
        ''' <returns>the last index of collection</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As DataObjectV2.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer) _
                                    As Integer
            ' The V34->V30 and V30->V23 steps never receive destList. Both intermediate
            ' collections are built in full before the last step writes anything into it.
            Dim objV23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
            Dim intDestStartIndex As Integer
            '  move from V34-list ->v30-list -> v23-list  list
            objV23 = V30toV23.UserAuth.CTrack.CreateCollection(V34toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' destList and intStartIndex go only to this step. Its returned index is passed
            ' through unchanged, so callers that append several lists depend on this step's
            ' meaning of it.
            intDestStartIndex = V23toV20.UserAuth.CTrack.MoveCollection(objV23, destList, intStartIndex)
            Return intDestStartIndex
        End Function
#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' convert item 
        ''' </summary>
        ''' <param name="source"> the source item </param>
        ''' <returns>the dest item</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, _
                                                     ByVal dest As DataObjectV2.Device.UserAuth.CTrackInfo) As DataObjectV2.Device.UserAuth.CTrackInfo
            ' The V34->V30 step gets Nothing as its target, and the V30->V23 step gets objV23
            ' while it is still Nothing. Neither stage reuses an existing object.
            Dim objV23 As DataObjectV23.Device.UserAuth.CTrackInfo = Nothing

            '  convert item 
            '  convert from V34 -> V30 -> V23 -> v20
            objV23 = V30toV23.UserAuth.CTrack.ConvertItem(V34toV30.UserAuth.CTrack.ConvertItem(source, Nothing), objV23)
            ' dest is ByVal, so this reassignment changes only the local copy. The caller receives
            ' the converted item through the return value alone.
            dest = V23toV20.UserAuth.CTrack.ConvertItem(objV23, dest)
            Return dest
        End Function
#End Region

#Region "ConvertTrackSetting"
        ''' <summary>
        ''' convert V34 track set to V20 track set
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Overloads Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                                     ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting _
                                                     ) As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting


            '  convert from V34->V30->V23->v20
            Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' Stays Nothing. It is only the target of the first step and is never read afterwards.
            Dim objV30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim objV20 As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' convert from v34 to v23
            objV23 = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V34toV30.UserAuth.CTrack.ConvertTrackSetting(source, objV30), objV23)
            ' convert from v23 to v20
            objV20 = V23toV20.UserAuth.CTrack.ConvertTrackSetting(objV23, dest)
            ' dest is passed on but not reassigned here. The caller's dest variable changes only
            ' if the last step writes back through it, so callers should use this return value.
            Return objV20
        End Function
#End Region

#Region "ConvertTypeCounter"
        ''' <summary>
        ''' convert V34 to V20 type counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                                     ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter _
                                                     ) As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter


            '  convert from V34->V30->V23->v20
            Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Stays Nothing. It is only the target of the first step and is never read afterwards.
            Dim objV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim objV20 As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter = Nothing

            '  convert from V34 to V23
            objV23 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V34toV30.UserAuth.CTrack.ConvertTypeCounter(source, objV30), objV23)
            objV20 = V23toV20.UserAuth.CTrack.ConvertTypeCounter(objV23, dest)
            ' The result is taken from objV20 and dest is not reassigned here, unlike the CUser
            ' counter conversions.
            Return objV20
        End Function
#End Region

#Region "ConvertSizeCounter"
        ''' <summary>
        ''' convert V34 to V20 size counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                                     ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter _
                                                     ) As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter

            '  convert from V34->V30->V23->v20
            Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Stays Nothing. It is only the target of the first step and is never read afterwards.
            Dim objV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim objV20 As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' convert from v34 to v23
            objV23 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V34toV30.UserAuth.CTrack.ConvertSizeCounter(source, objV30), objV23)
            '  convert from v23 to v20
            objV20 = V23toV20.UserAuth.CTrack.ConvertSizeCounter(objV23, dest)
            ' The result is taken from objV20 and dest is not reassigned here, so the caller
            ' should rely on the return value.
            Return objV20
        End Function
#End Region
    End Class
End Namespace
