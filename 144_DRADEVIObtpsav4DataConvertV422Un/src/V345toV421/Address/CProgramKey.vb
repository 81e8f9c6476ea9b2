Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53.Address.CProgramKey
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V53toV421.Address.CProgramKey

Namespace V345toV421.Address
    ''' <summary>
    ''' V345 to V421 through V53: DataConvertV345's V345toV53, then DataConvertV421's V53toV421 (a default CAppOption, colour and tracks kept).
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
