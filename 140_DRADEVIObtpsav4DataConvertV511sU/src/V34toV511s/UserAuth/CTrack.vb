' Converts V34 track-info collections to V511s in two chained steps: FirstStep goes from V34 to
' V40, then SecondStep goes from V40 to V511s, as the Imports aliases name them.
Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CTrack
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V40toV511s.UserAuth.CTrack

Namespace V34toV511s.UserAuth
    ''' <summary>
    ''' V3.4 to V5.1.1s through V4.0: part 090's V34toV40, then V40toV511s.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' The inner call runs first, and its V40 collection is the only input SecondStep receives.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CTrackInfoCollection) As DstDevice.UserAuth.CTrackInfoCollection
            Return SecondStep.CreateCollection(FirstStep.CreateCollection(sourceList))
        End Function

    End Class
End Namespace
