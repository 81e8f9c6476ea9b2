' Converts user-authentication track data from the V23 object model to V69 by chaining two
' existing converters. Each method first turns its V23 input into the matching V30 object with the
' V23toV30 converter, then hands that V30 object to the V30toV69 converter and returns that
' converter's result. No state is kept between calls. All field mapping rules therefore live in
' those two converter classes, and changing either one changes the output here.
Namespace V23toV69.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Builds a V69 collection from the V23 list. The whole V30 collection is produced before any
    ''' V69 item is made, so both stages run over the full list in turn rather than item by item.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.CreateCollection(S30)
    End Function

    ''' <summary>
    ''' Converts the V23 list to a temporary V30 collection, then lets the V30toV69 stage place its
    ''' items into destList starting at intStartIndex. The Integer result comes unchanged from that
    ''' stage. destList is ByRef and forwarded as-is, so anything that stage does to the reference
    ''' reaches the caller.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.MoveCollection(S30, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, so the caller's own variable is never replaced, even if the second stage
    ''' swaps its reference; callers should use the return value. CType gives Nothing a static V30
    ''' CTrackInfo type, which fixes which ConvertItem signature the first call binds to.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo))
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.ConvertItem(S30, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting
        Dim S2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
        ' The V30 setting is produced with Nothing as its destination, so no caller object takes
        ' part in the first stage. Only dest, passed ByRef, reaches the V30toV69 stage.
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(S2, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.ConvertTrackSetting(S30, dest)
    End Function


    ''' <summary>
    ''' Same two-stage route as ConvertTrackSetting, applied to the type counter. The intermediate
    ''' V30 counter starts from Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
        Dim S2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(S2, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.ConvertTypeCounter(S30, dest)
    End Function

    ''' <summary>
    ''' Same two-stage route again for the size counter. The caller's dest is used only by the final
    ''' stage.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
        Dim S2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(S2, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.ConvertSizeCounter(S30, dest)
    End Function

End Class
End Namespace
