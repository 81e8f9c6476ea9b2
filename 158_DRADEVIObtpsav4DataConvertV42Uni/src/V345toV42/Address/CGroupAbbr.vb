Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53.Address.CGroupAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V53toV42.Address.CGroupAbbr

Namespace V345toV42.Address
    ''' <summary>
    ''' V3.4.5 to V4.2 through the V5.3 hub: DataConvertV345's V345toV53, then V53toV42 (a default CAppOption).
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
