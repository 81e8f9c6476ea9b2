Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV53.Address.CProgramKey
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V53toV42.Address.CProgramKey

Namespace V421toV42.Address
    ''' <summary>
    ''' V421 to V42 through V53: DataConvertV421's V421toV53, then DataConvertV42's V53toV42 (a default CAppOption, colour and tracks kept).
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
