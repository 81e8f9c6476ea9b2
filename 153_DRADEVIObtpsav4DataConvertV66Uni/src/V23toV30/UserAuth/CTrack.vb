' Forwards the V23 to V30 conversion of track information to the same-named DataConvertV30 class.
' It covers whole collections, moving a collection into an existing destination from a given
' index, single entries, and each entry's setting, type counter and size counter. Every method is
' one call that passes its arguments on unchanged and returns the library's result. The class
' keeps no state of its own.
Namespace V23toV30.UserAuth
Public Class CTrack

    ''' <summary>部門情報コレクション</summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        ' Returns a V30 collection converted from the source list and takes no destination
        ' argument. MoveCollection is the form that writes into a collection the caller already
        ' holds.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
    End Function

    ''' <summary>部門情報コレクション</summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <param name="destList">コピー先</param>
    ''' <param name="intStartIndex">コピー先開始位置</param>
    ''' <returns>次のコピー開始位置</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

        ' destList is ByRef, and intStartIndex says where in it copying starts. The returned index
        ' is documented as the next start position. It can be passed as intStartIndex of a later
        ' call, so that several source lists fill one destination in sequence.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' CTrackInfoオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                                 ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

        ' Unlike the other converters, dest is ByVal here. If the library replaces the object
        ' instead of filling it, the caller's variable keeps the old reference and only the return
        ' value holds the result.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' CTrackSettingオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        ' Converts only the per-entry setting part. dest is ByRef, so a replacement object reaches
        ' the caller.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function

    ''' <summary>
    ''' CTypeCounterオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' Type counters are converted on their own, with a ByRef destination that is passed
        ' through.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function

    ''' <summary>
    ''' CSizeCounterオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters follow the same single-call, ByRef pattern as the type counters.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function
End Class
End Namespace
