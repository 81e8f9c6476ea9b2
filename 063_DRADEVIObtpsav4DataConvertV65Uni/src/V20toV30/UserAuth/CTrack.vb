' Converts v2 track data to V30 objects: track info collections, single track infos, track
' settings, and type and size counters. Every method runs the same two-hop chain. First, the
' v2.DataConvertV23 V20toV23 CTrack converter builds a V23 intermediate, called with Nothing as
' destination where it takes one. Then the v4.DataConvertV65 V23toV30 CTrack converter turns that
' intermediate into the V30 result, receiving the caller's destination or start index unchanged.
' The class holds no fields, so no state is carried between calls.
Imports DRADEVIO.BT.PSA.v2.DataObject.Device

Namespace V20toV30.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Builds the V23 copy of the whole source list first, then lets the V23-to-V30
    ''' CreateCollection produce the returned V30 collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Dim sourceListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceListV23)
    End Function

    ''' <summary>
    ''' Uses the V23 CreateCollection rather than a move, so the entire source is converted into a
    ''' temporary V23 collection before the V23-to-V30 MoveCollection is given destList and
    ''' intStartIndex. The Integer that step returns is passed back unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim sourceListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceListV23, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' Unlike the other converters here that take a destination, dest is ByVal. If the next step
    ''' replaces it, the caller's variable keeps its old reference, so callers must use the returned
    ''' object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(oSourceV23, dest)
    End Function


    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(oSourceV23, dest)
    End Function

    ''' <summary>
    ''' Takes the same parameter types as CUser.ConvertTypeCounter but is routed through the CTrack
    ''' converters at both hops.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(oSourceV23, dest)
    End Function
#Region "convert SizeCounter"
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(oSourceV23, dest)
    End Function
#End Region
End Class
End Namespace
