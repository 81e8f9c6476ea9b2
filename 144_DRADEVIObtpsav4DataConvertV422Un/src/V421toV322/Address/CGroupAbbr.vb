Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV40.Address.CGroupAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CGroupAbbr

Namespace V421toV322.Address
    ''' <summary>
    ''' V421 to V322 through V40: DataConvertV421's V421toV40, then DataConvertV322's V40toV322.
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
