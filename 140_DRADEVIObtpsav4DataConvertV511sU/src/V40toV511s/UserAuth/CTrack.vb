' Converts V40 track-info collections to V511s in two chained steps: V40 to V50 by FirstStep, then
' V50 to V511s by SecondStep.
Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V40toV50.UserAuth.CTrack
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV511s.UserAuth.CTrack

Namespace V40toV511s.UserAuth
    ''' <summary>
    ''' V4.0 to V5.1.1s through part 053's V5.0: V40toV50, then V50toV511s (tracks kept).
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' The inner call runs first, and its V50 collection is the only input SecondStep sees.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CTrackInfoCollection) As DstDevice.UserAuth.CTrackInfoCollection
            Return SecondStep.CreateCollection(FirstStep.CreateCollection(sourceList))
        End Function

    End Class
End Namespace
