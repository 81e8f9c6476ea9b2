Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.Address.CGroupAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV401.Address.CGroupAbbr

Namespace V422toV401.Address
    ''' <summary>
    ''' V4.2.2 to V4.0.1 through the V5.3 hub: V422toV53, then DataConvertV401's V53toV401 (a default CAppOption, colour and tracks kept).
    ''' </summary>
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As SrcDevice.Address.CGroupAbbrCollection) As DstDevice.Address.CGroupAbbrCollection
            Return SecondStep.Convert(FirstStep.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As SrcDevice.Address.CGroupAbbr) As DstDevice.Address.CGroupAbbr
            Return SecondStep.Convert(FirstStep.Convert(source))
        End Function

    End Class
End Namespace
