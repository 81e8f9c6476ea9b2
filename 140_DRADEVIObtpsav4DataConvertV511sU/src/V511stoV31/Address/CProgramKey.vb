' Converts V5.1.1s program-key data to V3.1 through V5.0. Each overload builds a V5.0 value and at
' once converts it on, keeping no state between calls.
Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.Address.CProgramKey
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Address.CProgramKey

Namespace V511stoV31.Address
    ''' <summary>
    ''' V5.1.1s to V3.1 through part 053's V5.0: V511stoV50, then V50toV31.
    ''' </summary>
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As SrcDevice.Address.CProgramKeyCollection) As DstDevice.Address.CProgramKeyCollection
            Return SecondStep.Convert(FirstStep.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As SrcDevice.Address.CProgramKey) As DstDevice.Address.CProgramKey
            ' No target object is passed to either hop: the single entry goes in and the converted
            ' one is returned.
            Return SecondStep.Convert(FirstStep.Convert(source))
        End Function

    End Class
End Namespace
