' Converts user-authentication tracking data from V34 objects to V20 objects by passing each value
' through three converters in a fixed order: V34 to V30, V30 to V23, then V23 to V20. Collections,
' single tracking entries, track settings and the type and size counters all follow this chain. In
' both collection methods the first two hops go through CreateCollection, and only the last hop
' either creates the V20 collection or moves entries into one supplied by the caller. No state is
' kept between calls.
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DataConvert = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity


Namespace V34toV20.UserAuth
Public Class CTrack
    ''' <summary>
    ''' trļplaceCTrackInfoCollectionìcreate, delete
    ''' </summary>
    ''' <returns>CTrackInfoCollection</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
        'Unity To Interface:V34toV30
        Dim trackInfoCollectionTempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing
        ' The first hop creates a V30 collection from sourceList, and the Nothing initialiser
        ' above is overwritten at once.
        trackInfoCollectionTempV30 = DataConvert.V34toV30.UserAuth.CTrack.CreateCollection(sourceList)
        'Interface To Unity:V30toV23
        Dim trackInfoCollectionTempV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
        ' The second hop turns the V30 collection into a V23 collection, again through
        ' CreateCollection.
        trackInfoCollectionTempV23 = DataConvert.V30toV23.UserAuth.CTrack.CreateCollection(trackInfoCollectionTempV30)
        'Unity To Unity:V23toV20
        Dim trackInfoCollection As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection = Nothing
        ' The last hop produces the V20 collection that is returned to the caller.
        trackInfoCollection = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(trackInfoCollectionTempV23)
        Return trackInfoCollection
    End Function

    ''' <summary>
    ''' trļplaceCTrackInfoCollectionðÎÛoHÖö¦·
    ''' </summary>
    ''' <param name="sourceList">Ú®³ùÌCTrackInfoCollection</param>
    ''' <param name="destList">Ú®æÌCTrackInfoCollection</param>
    ''' <param name="intStartIndex">ÚêêCTrackInfogÝÌÊu</param>
    ''' <returns>touÕio[ŲÌoČÚs^CfbNX</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' intEndIndex holds whatever index the V23toV20 MoveCollection reports. This method does
        ' not compute it.
        Dim intEndIndex As Integer
        'Unity To Interface:V34toV30
        Dim trackCollectionTempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing
        ' Moving happens only at the last hop. The source first goes through CreateCollection into
        ' V30 and then V23 collections, so the whole list is converted twice before any entry
        ' reaches destList.
        trackCollectionTempV30 = DataConvert.V34toV30.UserAuth.CTrack.CreateCollection(sourceList)
        ' Interface To Unity:V30toV23
        Dim trackCollectionTempV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
        trackCollectionTempV23 = DataConvert.V30toV23.UserAuth.CTrack.CreateCollection(trackCollectionTempV30)

        ' The caller's destList and intStartIndex are handed only to this last hop. The earlier
        ' hops never see the destination.
        intEndIndex = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(trackCollectionTempV23, destList, intStartIndex)
        ' The index is returned unchanged from the V23toV20 step.
        Return intEndIndex
    End Function

    ''' <summary>
    ''' trļplaceCTrackInfogÝðÎÛoHÖö¦·
    ''' </summary>
    ''' <param name="source">C^[tF[XÅÍŲéæCTrackInfogÝ</param>
    ''' <param name="dest">ÏŠźCTrackInfogÝeCTrackInfogÝ</param>
    ''' <returns>ÏŠźCTrackInfogÝ</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
        'Unity To Interface:V34toV30
        Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DataConvert.V34toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        'Interface To Unity:V30toV23
        Dim tempV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = DataConvert.V30toV23.UserAuth.CTrack.ConvertItem(tempV30, Nothing)
        'Unity To Unity:V23toV20
        dest = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tempV23, dest)
        ' dest is ByVal, so the assignment above changes only the local copy, and the caller must
        ' take the converted entry from this return value. Both intermediate hops were called with
        ' Nothing as target, so only dest reaches the last hop.
        Return dest
    End Function
    ''' <summary>
    ''' è
    ''' </summary>
    ''' <param name="source">C^[tF[XÅÍŲéæCTrackInfogÝ</param>
    ''' <param name="dest">ÏŠźCTrackInfogÝeCTrackInfogÝ</param>
    ''' <returns>ÏŠźCTrackInfogÝ</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' Track settings follow the same three-hop chain. destV30 is Nothing when passed, so the
        ' V34toV30 step gets no existing target.
        destV30 = DataConvert.V34toV30.UserAuth.CTrack.ConvertTrackSetting(source, destV30)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' The V23 target also starts as Nothing, so only the caller's dest is offered to the
        ' V23toV20 step below.
        destV23 = DataConvert.V30toV23.UserAuth.CTrack.ConvertTrackSetting(destV30, destV23)
        'Unity To Unity:V23toV20
        Dim destV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(destV23, dest)
        ' The V20 result is returned as produced by the last hop. dest is ByRef here, so the
        ' caller's variable changes only if that step assigns through a ByRef parameter of its
        ' own.
        Return destV20
    End Function

    ''' <summary>
    ''' typeCounter
    ''' </summary>
    ''' <param name="source">ŌŠPXÝóŲtypeCounter</param>
    ''' <param name="dest">ÏŠźtypeCounter</param>
    ''' <returns>ÏŠźtypeCounter</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' The type counter is converted through the CTrack members of each hop. CUser has its own
        ' ConvertTypeCounter that routes through the CUser converters instead.
        destV30 = DataConvert.V34toV30.UserAuth.CTrack.ConvertTypeCounter(source, destV30)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        destV23 = DataConvert.V30toV23.UserAuth.CTrack.ConvertTypeCounter(destV30, destV23)
        'Unity To Unity:V23toV20
        Dim destV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(destV23, dest)
        ' As with the other ByRef methods, the return value is the converted counter to rely on.
        Return destV20
    End Function

    ''' <summary>
    ''' SizeCounter
    ''' </summary>
    ''' <param name="source">ŌŠPXÝóŲSizeCounter</param>
    ''' <param name="dest">ÏŠźSizeCounter</param>
    ''' <returns>ÏŠźSizeCounter</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' Size counter conversion mirrors ConvertTypeCounter: a V30 object from Nothing, then a
        ' V23 object from Nothing, then the caller's dest at the V20 step.
        destV30 = DataConvert.V34toV30.UserAuth.CTrack.ConvertSizeCounter(source, destV30)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        destV23 = DataConvert.V30toV23.UserAuth.CTrack.ConvertSizeCounter(destV30, destV23)
        'Unity To Unity:V23toV20
        Dim destV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(destV23, dest)

        ' Returns the V20 size counter produced by the CTrack V23toV20 converter.
        Return destV20
    End Function
End Class
End Namespace
