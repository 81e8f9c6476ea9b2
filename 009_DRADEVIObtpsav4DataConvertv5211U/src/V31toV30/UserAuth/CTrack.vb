' Converts v3.1 track records, their settings, and their type and size counters to v3.0. Each
' method hands its arguments unchanged to the same-named method of
' v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack and returns its result. This mirrors the
' CreateCollection, MoveCollection and ConvertItem pattern used for other record types.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.UserAuth
''' <summary>
''' Kernel層データオブジェクト（バージョン3.0）
''' </summary>
''' <remarks></remarks>
Public Class CTrack
    ''' <summary>
    ''' CTrack.CreateCollectionメソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CTrackInfoCollection) As DataObjectV30.Device.UserAuth.CTrackInfoCollection
        ' Only the source list is taken, so the v3.0 collection comes back solely through the
        ' return value.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.CreateCollection(sourceList)
    End Function
    ''' <summary>
    ''' CTrack.MoveCollectionメソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' destList goes ByRef, so the library can work on or replace the caller's collection.
        ' intStartIndex and the Integer result pass through untouched.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' CTrack.ConvertItemメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV30.Device.UserAuth.CTrackInfo) As DataObjectV30.Device.UserAuth.CTrackInfo
        ' Unlike the other converters in this class, dest is ByVal. If the library substitutes a
        ' new object, only the return value carries it, not the caller's variable.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' CTrack.ConvertTrackSettingメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a replacement object assigned by the library is visible to the caller
        ' as well.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function
    ''' <summary>
    ''' CTrack.ConvertTypeCounterメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' This is the same ByRef pass-through as ConvertTrackSetting, for a single type counter.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function
    ''' <summary>
    ''' CTrack.ConvertSizeCounterメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' This is the same ByRef pass-through, for a single size counter.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function
End Class
End Namespace
