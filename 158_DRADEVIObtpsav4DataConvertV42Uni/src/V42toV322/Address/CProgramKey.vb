Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.Address.CProgramKey
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CProgramKey

Namespace V42toV322.Address
    ''' <summary>
    ''' V4.2 to V3.2.2 through V4.0: V42toV40, then DataConvertV322's V40toV322.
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
