' Converts V5.1.1s track-info data to V3.0 in two hops. Each input goes to the V5.0 step, and that
' step's output goes straight to the V3.0 step. Every method is a stateless shared wrapper of the
' same shape, so the intermediate V5.0 object lives only for one call.
Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CTrack
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CTrack

Namespace V511stoV30.UserAuth
    ''' <summary>
    ''' V5.1.1s to V3.0 through part 053's V5.0: V511stoV50, then V50toV30 (a default CAppOption, colour kept, tracks kept).
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CTrackInfoCollection) As DstDevice.UserAuth.CTrackInfoCollection
            ' The inner call runs first. A failure in either hop reaches the caller, since nothing
            ' is caught here.
            Return SecondStep.CreateCollection(FirstStep.CreateCollection(sourceList))
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CTrackInfo, ByVal dest As DstDevice.UserAuth.CTrackInfo) As DstDevice.UserAuth.CTrackInfo
            ' Nothing is given to the first hop as its target, so only the caller's dest reaches
            ' the V3.0 hop and the V5.0 object is dropped afterwards.
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As SrcDevice.UserAuth.Parameter.CTrackSetting, ByRef dest As DstDevice.UserAuth.Parameter.CTrackSetting) As DstDevice.UserAuth.Parameter.CTrackSetting
            ' dest is forwarded as the caller's own variable, so a ByRef parameter in the second
            ' hop can replace it.
            Return SecondStep.ConvertTrackSetting(FirstStep.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CTypeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CTypeCounter) As DstDevice.UserAuth.Parameter.CTypeCounter
            Return SecondStep.ConvertTypeCounter(FirstStep.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CSizeCounter, ByRef dest As DstDevice.UserAuth.Parameter.CSizeCounter) As DstDevice.UserAuth.Parameter.CSizeCounter
            Return SecondStep.ConvertSizeCounter(FirstStep.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
