' Converts track data (collections, single entries, track settings, and type and size counters)
' from the V32 object model down to V20 by chaining three existing converters: V32 to V30, V30 to
' V23, then V23 to V20. Each method only wires the hops together. The result of one hop is the
' input of the next, and only the last hop sees the caller's destination object.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V32toV20.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection
        Dim tmp As DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
        tmp = V30toV23.UserAuth.CTrack.CreateCollection(V32toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return V23toV20.UserAuth.CTrack.CreateCollection(tmp)
    End Function

    ''' <summary>
    ''' Builds a full V23 copy of the source collection first, then lets the V23-to-V20 converter
    ''' move it into destList starting at intStartIndex; the Integer that converter returns is
    ''' passed back unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim tmp As DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
        tmp = V30toV23.UserAuth.CTrack.CreateCollection(V32toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return V23toV20.UserAuth.CTrack.MoveCollection(tmp, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is taken ByVal here, unlike in the setting and counter methods, so if the last hop
    ''' replaces the object, the caller's variable is not updated; callers should use the returned
    ''' value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo
        Dim tmp As DataObjectV23.Device.UserAuth.CTrackInfo = Nothing
        ' Both intermediate hops receive Nothing as their destination, so no existing object is
        ' reused before the final V20 step.
        tmp = V30toV23.UserAuth.CTrack.ConvertItem(V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        Return V23toV20.UserAuth.CTrack.ConvertItem(tmp, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting
        Dim tmp1 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim tmpDest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

        ' tmp1 and tmpDest start as Nothing and the code keeps whatever each hop returns; the same
        ' pattern repeats in the two counter methods below.
        tmp1 = V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, tmp1)
        tmpDest = V30toV23.UserAuth.CTrack.ConvertTrackSetting(tmp1, tmpDest)
        Return V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmpDest, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
        Dim tmp1 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim tmpDest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

        tmp1 = V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, tmp1)
        tmpDest = V30toV23.UserAuth.CTrack.ConvertTypeCounter(tmp1, tmpDest)
        Return V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmpDest, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
        Dim tmp1 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim tmpDest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

        tmp1 = V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, tmp1)
        tmpDest = V30toV23.UserAuth.CTrack.ConvertSizeCounter(tmp1, tmpDest)
        Return V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmpDest, dest)
    End Function

#Region "Member Variable"

#End Region

End Class
End Namespace
