' Converts user-authentication track data from the V34 object model down to V20 by chaining three
' converters: V34 to V30, then V30 to V23, then the V23-to-V20 converter brought in from the
' DataConvertV23 namespace. Every method here follows that order and keeps no state. Each stage
' takes the previous stage's return value as its input, so the V30 and V23 objects exist only as
' temporaries. There are separate chains for track collections, single track records, and the
' track setting, type counter and size counter parameters.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V34toV20.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Builds a new V20 collection. The whole source list is converted at each stage, so the work
    ''' grows with the full list at every step.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DataObjectV2.Device.UserAuth.CTrackInfoCollection
        Dim convertData As DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
            V30toV23.UserAuth.CTrack.CreateCollection(V34toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return V23toV20.UserAuth.CTrack.CreateCollection(convertData)
    End Function


    ''' <summary>
    ''' The start index reaches only the final V23-to-V20 stage, so the entire source list is still
    ''' converted to V23 first. The Integer result is whatever that final MoveCollection returns.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV2.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim convData As DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
            V30toV23.UserAuth.CTrack.CreateCollection(V34toV30.UserAuth.CTrack.CreateCollection(sourceList))
        ' destList is forwarded ByRef, so if the final stage assigns a new collection, the
        ' caller's variable receives it.
        Return V23toV20.UserAuth.CTrack.MoveCollection(convData, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the parameter converters below, dest is ByVal here. If the final stage replaces it,
    ''' the caller's variable keeps the old reference, so callers should use the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As DataObjectV2.Device.UserAuth.CTrackInfo) _
                                         As DataObjectV2.Device.UserAuth.CTrackInfo
        ' Nothing is passed as the destination to both intermediate stages, so their outputs come
        ' only from the return values.
        Dim convertData As DataObjectV23.Device.UserAuth.CTrackInfo = _
            V30toV23.UserAuth.CTrack.ConvertItem(V34toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        Return V23toV20.UserAuth.CTrack.ConvertItem(convertData, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting) _
                                               As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting
        Dim tempValue As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting = source
        ' convValue starts as Nothing and only feeds the first stage. The code reads that stage's
        ' result from tmp, not from anything left in convValue.
        Dim convValue As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim tmp As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
            V34toV30.UserAuth.CTrack.ConvertTrackSetting(tempValue, convValue)
        Dim convertData As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim retData As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = _
            V30toV23.UserAuth.CTrack.ConvertTrackSetting(tmp, convertData)
        ' Only this last call receives the caller's dest, and dest is ByRef here, so a replacement
        ' object made by the V20 stage reaches the caller.
        Return V23toV20.UserAuth.CTrack.ConvertTrackSetting(retData, dest)
    End Function

    ''' <summary>
    ''' Uses the same three-stage order as the track setting, applied to the type counter parameter.
    ''' The intermediate destinations start as Nothing, and only the final stage sees dest.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter
        Dim tempValue As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter = source
        Dim convValue As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim tmp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
            V34toV30.UserAuth.CTrack.ConvertTypeCounter(tempValue, convValue)
        Dim convertData As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim retData As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
            V30toV23.UserAuth.CTrack.ConvertTypeCounter(tmp, convertData)
        Return V23toV20.UserAuth.CTrack.ConvertTypeCounter(retData, dest)
    End Function

    ''' <summary>
    ''' Follows the same chain for the size counter parameter. Each intermediate result is used only
    ''' as the next stage's input.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter) _
                                              As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter
        Dim tempValue As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter = source
        Dim convValue As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim tmp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
            V34toV30.UserAuth.CTrack.ConvertSizeCounter(tempValue, convValue)
        Dim convertData As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim retData As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
            V30toV23.UserAuth.CTrack.ConvertSizeCounter(tmp, convertData)
        Return V23toV20.UserAuth.CTrack.ConvertSizeCounter(retData, dest)
    End Function
End Class
End Namespace
