Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports TargetStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV31.Address.CProgramKey

Namespace V421toV31.Address
    ''' <summary>
    ''' Forwards to DataConvertV421's class of the same name.
    ''' </summary>
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As SrcDevice.Address.CProgramKeyCollection) As DstDevice.Address.CProgramKeyCollection
            Return TargetStep.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As SrcDevice.Address.CProgramKey) As DstDevice.Address.CProgramKey
            Return TargetStep.Convert(source)
        End Function

    End Class
End Namespace
