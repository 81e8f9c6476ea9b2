Option Strict On
Option Explicit On
Option Infer Off

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV2 = DRADEVIO.bt.psa.v2.DataObjectV23


Namespace V322toV23.UserAuth

    ''' <summary>
    ''' Converts user tracking data from V322 to V23: track info collections, track settings, and
    ''' type and size counters. Each member forwards unchanged to the same-named member of the
    ''' DataConvertV322 V322toV23 UserAuth CTrack.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Confirm there is existing collection object or not.
        '''   If not, create new one then return its
        ''' Convert data collection to other version
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>None</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As POLV4.Device.UserAuth.CTrackInfoCollection) _
                                                As POLV2.Device.UserAuth.CTrackInfoCollection
            ' The returned collection is the only output of this call. Null or empty sourceList
            ' handling is decided by the called converter.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Move collection data to exist collection object
        ''' </summary>
        ''' <param name="sourceList">source collection object</param>
        ''' <param name="destList">target collection object</param>
        ''' <param name="intStartIndex">start index in target collection for editing</param>
        ''' <returns>Convert status. 0 = Success, else = Error</returns>
        ''' <remarks>None</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As POLV4.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As POLV2.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) _
                                              As Integer
            ' intStartIndex is not range-checked in this wrapper. A non-zero return means failure
            ' and is not raised as an exception, so callers must test it.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Convert a CTrackInfo variable from one to other
        ''' </summary>
        ''' <param name="source">source CTrackInfo object</param>
        ''' <param name="dest">target CTrackInfo object</param>
        ''' <returns></returns>
        ''' <remarks>None</remarks>
        Public Shared Function ConvertItem(ByVal source As POLV4.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As POLV2.Device.UserAuth.CTrackInfo) _
                                                As POLV2.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike in most converters in this namespace. This call can
            ' therefore never replace the caller's variable, so take the converted item from the
            ' return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CTrack.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' Track setting change for version 23
        ''' </summary>
        ''' <param name="source">[IN] Track setting in v322</param>
        ''' <param name="dest"> Track setting in v23</param>
        ''' <returns> Track setting in v23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As POLV4.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As POLV2.Device.UserAuth.Parameter.CTrackSetting) _
                                            As POLV2.Device.UserAuth.Parameter.CTrackSetting
            ' dest is forwarded as given. Use the returned setting as the result.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function


        ''' <summary>
        ''' Convert counter between V322 and V23
        ''' </summary>
        ''' <param name="source">Counter setting in v322</param>
        ''' <param name="dest">Counter setting in v23</param>
        ''' <returns>Counter setting in v23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As POLV4.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As POLV2.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As POLV2.Device.UserAuth.Parameter.CTypeCounter
            ' UserAuth CUser has a member with the same signature. This one forwards to CTrack's
            ' converter in DataConvertV322, not to CUser's.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function


        ''' <summary>
        ''' Convert size counter between V322 and V23
        ''' </summary>
        ''' <param name="source">Size counter in v322</param>
        ''' <returns>Size counter in v23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As POLV4.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As POLV2.Device.UserAuth.Parameter.CSizeCounter) _
                                                   As POLV2.Device.UserAuth.Parameter.CSizeCounter
            ' This forwards to CTrack's size-counter converter, not to the same-named one on
            ' CUser.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
