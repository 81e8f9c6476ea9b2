Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV53.Address.CProgramKey
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V53toV422.Address.CProgramKey

Namespace V41toV422.Address
    ''' <summary>
    ''' V41 to V422 through V53: DataConvertV41's V41toV53, then V53toV422 (a default CAppOption, colour and tracks kept).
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
