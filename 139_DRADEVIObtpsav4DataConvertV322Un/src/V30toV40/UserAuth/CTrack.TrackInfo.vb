' Converts V30 user-auth track data into the V40 object model. Every member passes its arguments
' unchanged to the same-named method of CTrack under DataConvertV40.UnityToUnity and returns its
' result, so this partial class adds no logic of its own. V40 types are imported, and V30 types
' are fully qualified so they do not resolve to the imported V40 names.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V30toV40.UserAuth
Partial Public Class CTrack


    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        ' The target must be fully qualified, because a bare CTrack inside CTrack means this class
        ' and the call would recurse.
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(sourceList)
    End Function

    '''<param name="sourceList">コピー元となるリストオブジェクトの値</param>
    '''<param name="destList">コピー先となるリストオブジェクトの値</param>
    '''<param name="intStartIndex">開始Index</param>
    '''<returns>最後の要素番号</returns>
    '''<remarks>移送元より受け取ったサイズで先頭からリストに値を入れていく</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                   ByRef destList As CTrackInfoCollection, _
                                   ByVal intStartIndex As Integer) As Integer

        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal, so if the target supplies a new CTrackInfo, only the return value shows it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                                    ByVal dest As CTrackInfo) As CTrackInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' dest is ByRef, as in the counter converters, so a reassignment the target makes through its
    ''' own ByRef parameter reaches the caller.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As CTrackSetting) As CTrackSetting
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As CTypeCounter) As CTypeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function

End Class
End Namespace
