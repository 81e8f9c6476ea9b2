Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.Address.CProgramKey
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV40.Address.CProgramKey

Namespace V422toV40.Address
    ''' <summary>
    ''' V4.2.2 to V4.0 through the V5.3 hub: V422toV53, then DataConvertV401's V53toV40
    ''' (a default CAppOption, colour and tracks kept).
    ''' </summary>
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As SrcDevice.Address.CProgramKeyCollection) As DstDevice.Address.CProgramKeyCollection
            Return SecondStep.Convert(FirstStep.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As SrcDevice.Address.CProgramKey) As DstDevice.Address.CProgramKey
            Return SecondStep.Convert(FirstStep.Convert(source))
        End Function

    End Class
End Namespace
