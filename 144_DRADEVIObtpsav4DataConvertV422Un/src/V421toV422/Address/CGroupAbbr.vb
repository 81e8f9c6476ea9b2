Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV53.Address.CGroupAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V53toV422.Address.CGroupAbbr

Namespace V421toV422.Address
    ''' <summary>
    ''' V4.2.1 to V4.2.2 through the V5.3 hub: DataConvertV421's V421toV53, then V53toV422 (a default CAppOption, colour and tracks kept).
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
