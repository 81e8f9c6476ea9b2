' Converts CTrack data from V30 to V20 by routing every call through the V23 model: info
' collections, single CTrackInfo entries, track settings and their type and size counters. Each
' method first calls the matching method of the V30toV23 CTrack converter, passing Nothing
' wherever that method takes a destination. It then gives the V23 result to the matching V23toV20
' CTrack method, together with any caller destination or start index. Results come back unchanged,
' no state is kept and no exception is caught, so the methods are independent and may run in any
' order.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth

Namespace V30toV20.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' CTrackInfoCollectionの生成
        ''' </summary>
        ''' <param name="sourceList">変換元のCTrackInfoCollection</param>
        ''' <returns>変換後のCTrackInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) _
                                                As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim result As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' The V23 collection is a local intermediate built from the whole source list. Only
            ' the V23toV20 CreateCollection shapes the V20 result.
            Dim destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(destList)
            Return result
        End Function

        ''' <summary>
        ''' CTrackInfoCollectionからCTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">変換元のCTrackInfoCollection</param>
        ''' <param name="destList">変換後のCTrackInfoCollection</param>
        ''' <param name="intStartIndex">変換後のコピー開始位置</param>
        ''' <returns>最後にコピーした直後の位置</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim result As Integer
            ' Copying happens in two stages: the complete source list first becomes a V23
            ' collection, then the second hop moves it into destList starting at intStartIndex.
            ' The start index is passed on unchanged, so a value of 0 here is also 0 in the second
            ' hop. The returned position comes from that hop without adjustment.
            Dim destListV30 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(destListV30, destList, intStartIndex)
            Return result
        End Function

        ''' <summary>
        ''' CTrackInfoの変換
        ''' </summary>
        ''' <param name="source">変換元のCTrackInfo</param>
        ''' <param name="dest">変換先のCTrackInfo</param>
        ''' <returns>変換後のCTrackInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                                    ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            ' Unlike the other single-object methods in this class, dest is ByVal here. Any new
            ' object made downstream can reach the caller only through the return value.
            Dim result As v2.DataObject.Device.UserAuth.CTrackInfo
            ' Passing Nothing means the V30toV23 stage receives no destination object from the
            ' caller.
            Dim tmp As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tmp, dest)
            Return result
        End Function

        ''' <summary>
        ''' CTrackSettingの変換
        ''' </summary>
        ''' <param name="source">変換元CTrackSetting</param>
        ''' <param name="dest">変換後CTrackSetting</param>
        ''' <returns>変換後CTrackSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim result As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings take the same two-hop path, and the caller's ByRef dest is handed
            ' only to the V23toV20 ConvertTrackSetting.
            Dim tmp As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmp, dest)
            Return result
        End Function

        ''' <summary>
        ''' CTypeCounterの変換
        ''' </summary>
        ''' <param name="source">変換元CTypeCounter</param>
        ''' <param name="dest">変換後CTypeCounter</param>
        ''' <returns>変換後CTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim result As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters are converted the same way; the V23 counter exists only as a local
            ' between the two hops.
            Dim tmp As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmp, dest)
            Return result
        End Function
        ''' <summary>
        ''' CSizeCounterの変換
        ''' </summary>
        ''' <param name="source">変換元CtypeCounter</param>
        ''' <param name="dest">変換後CtypeCounter</param>
        ''' <returns>変換後CtypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim result As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Mirrors ConvertTypeCounter exactly, using the size counter types at each stage and
            ' returning the result without checks.
            Dim tmp As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmp, dest)
            Return result
        End Function

    End Class

End Namespace
