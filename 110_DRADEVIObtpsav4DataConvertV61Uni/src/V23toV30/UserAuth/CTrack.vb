' Forwards V23-to-V30 conversions of tracking data to the same-named methods in
' DataConvertV30.UnityToUnity. This covers track info collections, single track entries, their
' track settings, and their type and size counters. Each method keeps no state and returns
' whatever the callee returns. CreateCollection builds a new V30 collection from a V23 one.
' MoveCollection fills a collection that the caller supplies, starting at a given index, and
' returns the callee's Integer result.
Namespace V23toV30.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef, so the callee may replace it. intStartIndex is passed through
        ''' unchanged and is not range-checked here.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is ByVal, so a new object the callee assigns to
        ''' it stays local to the callee. Use the return value instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
