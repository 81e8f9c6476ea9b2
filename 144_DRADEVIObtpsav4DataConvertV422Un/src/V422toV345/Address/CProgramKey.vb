Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.Address.CProgramKey
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V53toV345.Address.CProgramKey

Namespace V422toV345.Address
    ''' <summary>
    ''' V422 to V345 through V53: V422toV53, then DataConvertV41's V53toV345 (a default CAppOption, colour and tracks kept).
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
