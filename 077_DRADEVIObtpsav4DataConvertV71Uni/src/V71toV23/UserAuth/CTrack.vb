' Converts tracking records, settings and counters from V71 to V23 in two steps, V71→V30 and then
' V30→V23. The second stage comes from the DRADEVIO.bt.psa.v3.DataConvertV30 namespace, not the v4
' one used by the V71toV20 files. Each method runs the first stage with Nothing as its
' destination. It then passes that fresh V30 result, together with the caller's destination, to
' the second stage.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Imports Conv71to30 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV30
Imports Conv30to23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Namespace V71toV23.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As V71.CTrackInfoCollection) As V23.CTrackInfoCollection
        Return Conv30to23.UserAuth.CTrack.CreateCollection(Conv71to30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function
    ''' <summary>
    ''' The whole V71 list is first converted to a new V30 collection. The V30→V23 MoveCollection
    ''' then places its entries into destList from intStartIndex, and its Integer result is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V71.CTrackInfoCollection, ByRef destList As V23.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return Conv30to23.UserAuth.CTrack.MoveCollection(Conv71to30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function
    Public Shared Function ConvertItem(ByVal source As V71.CTrackInfo, ByVal dest As V23.CTrackInfo) As V23.CTrackInfo
        Return Conv30to23.UserAuth.CTrack.ConvertItem(Conv71to30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function
    Public Shared Function ConvertTrackSetting(ByVal source As V71.Parameter.CTrackSetting, ByRef dest As V23.Parameter.CTrackSetting) As V23.Parameter.CTrackSetting
        Return Conv30to23.UserAuth.CTrack.ConvertTrackSetting(Conv71to30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As V71.Parameter.CTypeCounter, ByRef dest As V23.Parameter.CTypeCounter) As V23.Parameter.CTypeCounter
        Return Conv30to23.UserAuth.CTrack.ConvertTypeCounter(Conv71to30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As V71.Parameter.CSizeCounter, ByRef dest As V23.Parameter.CSizeCounter) As V23.Parameter.CSizeCounter
        Return Conv30to23.UserAuth.CTrack.ConvertSizeCounter(Conv71to30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function
End Class
End Namespace
