' Forwards V23 to V30 conversion of user tracking data to the v3 DataConvertV30 namespace. This
' covers the track info collection, single track entries, and each entry's track setting, type
' counter and size counter. CreateCollection returns a new V30 collection from a source
' collection. MoveCollection also takes the caller's destination collection and a start index, and
' returns an Integer. The item and part converters take a source and a destination, and no call
' depends on an earlier one.
Imports V23CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
Imports V30CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
Imports V23CTrackInfo = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
Imports V30CTrackInfo = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
Imports V23CTrackSetting = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
Imports V30CTrackSetting = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
Imports V23CTypeCounter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
Imports V30CTypeCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
Imports V23CSizeCounter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
Imports V30CSizeCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth

Namespace V23toV30.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' CTrackInfoCollection creation method
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V23CTrackInfoCollection) As V30CTrackInfoCollection
            Return V30.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef, while intStartIndex and the returned Integer pass through untouched,
        ''' so their meaning is set by the V30 converter.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V23CTrackInfoCollection, ByRef destList As V30CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return V30.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the part converters, dest is ByVal here. If the V30 converter reassigns it, only
        ''' this method's copy changes, so callers should use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23CTrackInfo, ByVal dest As V30CTrackInfo) As V30CTrackInfo
            Return V30.CTrack.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As V23CTrackSetting, _
                                                   ByRef dest As V30CTrackSetting) As V30CTrackSetting
            ' The three part converters take dest by reference, matching the other V23toV30
            ' wrappers.
            Return V30.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V23CTypeCounter, _
                                                  ByRef dest As V30CTypeCounter) As V30CTypeCounter
            Return V30.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V23CSizeCounter, _
                                                  ByRef dest As V30CSizeCounter) As V30CSizeCounter
            Return V30.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class 'CTrack
End Namespace
