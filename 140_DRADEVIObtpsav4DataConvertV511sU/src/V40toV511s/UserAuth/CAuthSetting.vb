' Converts a V40 auth setting to V511s by way of V50. FirstStep (V40toV50) produces an
' intermediate V50 object, and SecondStep (V50toV511s) converts that into the V511s result.
Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V40toV50.UserAuth.CAuthSetting
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV511s.UserAuth.CAuthSetting

Namespace V40toV511s.UserAuth
    ''' <summary>
    ''' V4.0 to V5.1.1s through part 053's V5.0: V40toV50, then V50toV511s (tracks kept).
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Nothing is given as FirstStep's destination because the V50 object is only an
        ''' intermediate. Its return value feeds SecondStep, which alone sees the caller's dest and
        ''' the True flag.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CAuthSetting, ByRef dest As DstDevice.UserAuth.CAuthSetting) As DstDevice.UserAuth.CAuthSetting
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest, True)
        End Function

    End Class
End Namespace
