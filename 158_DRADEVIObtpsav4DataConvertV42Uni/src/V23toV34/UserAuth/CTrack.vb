' Converts track information and its settings and counters from the V23 object model to V34. Each
' method runs the V23toV30 CTrack converter on its input, passes the V30 result to the matching
' V30toV34 CTrack method, and returns that method's result unchanged. The class holds no state,
' and the V30 object lives only within one call. The first stage always gets Nothing where it
' takes a destination, so the caller's destination and start index matter only to the second
' stage, and V23 detail absent from the V30 types cannot carry through from source.
Namespace V23toV34.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Returns the collection the V30toV34 CreateCollection builds from the intermediate V30 list;
    ''' the caller supplies no target, so the result is a list it did not hold before.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection

        Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        tempList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        destList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(tempList)

        Return destList
    End Function

    ''' <summary>
    ''' The full source is converted to a V30 collection first, even when intStartIndex is past the
    ''' start. destList (ByRef) and intStartIndex then go unchanged to the V30toV34 MoveCollection,
    ''' whose count is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intCreateCount As Integer

        Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        tempList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        intCreateCount = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection(tempList, destList, intStartIndex)

        Return intCreateCount
    End Function

    ''' <summary>
    ''' dest is ByVal here, unlike in the other converters below, so a different object handed back
    ''' by the second stage reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(tempItem, dest)

        Return destItem
    End Function

    ''' <summary>
    ''' The track setting is converted with no V30 destination. The ByRef dest is passed on to the
    ''' V30toV34 step, so the caller's variable follows any replacement that step assigns.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(tempItem, dest)

        Return destItem
    End Function

    ''' <summary>
    ''' ConvertTypeCounter and ConvertSizeCounter repeat the ConvertTrackSetting pattern for their
    ''' counter types: Nothing to the first step, then the ByRef dest to the second.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(tempItem, dest)

        Return destItem
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(tempItem, dest)

        Return destItem
    End Function

End Class
End Namespace
