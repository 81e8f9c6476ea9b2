' Converts V23 track records, their collections, track settings and type and size counters to V30
' types by forwarding every call unchanged to CTrack in the V30 conversion library. No state is
' kept, so calls can come in any order. CreateCollection builds and returns a new V30 collection,
' while MoveCollection fills a collection the caller supplies and passes the start index through.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports CTrackInfoCollection_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
Imports CTrackInfo_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
Imports CTrackSetting_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
Imports CTypeCounter_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
Imports CSizeCounter_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
Imports CTrack_v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack

Namespace V23toV30.UserAuth
Public Class CTrack

#Region "Convert to V30"
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As CTrackInfoCollection_v30
        Return CTrack_v30.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' intStartIndex goes to the library untouched, and the library's Integer result comes back as
    ''' is. destList is ByRef, so a collection the library assigns replaces the caller's.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As CTrackInfoCollection_v30, ByVal intStartIndex As Integer) As Integer
        Return CTrack_v30.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the setting and counter converters, dest is ByVal here. If the library swaps in a new
    ''' object, the caller's own variable keeps the old reference, so read the result from the
    ''' return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As CTrackInfo_v30) As CTrackInfo_v30
        Return CTrack_v30.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As CTrackSetting_v30) As CTrackSetting_v30
        Return CTrack_v30.ConvertTrackSetting(source, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As CTypeCounter_v30) As CTypeCounter_v30
        Return CTrack_v30.ConvertTypeCounter(source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As CSizeCounter_v30) As CSizeCounter_v30
        Return CTrack_v30.ConvertSizeCounter(source, dest)
    End Function

#End Region

End Class
End Namespace
