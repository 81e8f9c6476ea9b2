' Converts V67 group abbreviations, singly or as a list, to V30 by calling the V67-to-V31
' converter and feeding its result to the V31-to-V30 converter.
Imports DRADEVIO.bt.psa.v3


Namespace V67toV30.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV67.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim temp1 As DataObjectV31.Device.Address.CGroupAbbrCollection = New DataObjectV31.Device.Address.CGroupAbbrCollection
            ' The list returned by the V67-to-V31 step is what goes on to the V31-to-V30 step.
            temp1 = DataConvertV67.UnityToUnity.V67toV31.Address.CGroupAbbr.Convert(sourceList)
            Return DataConvertV67.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(temp1)
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV67.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
            ' A single entry takes the same two steps in the same order.
            Dim temp1 As DataObjectV31.Device.Address.CGroupAbbr = DataConvertV67.UnityToUnity.V67toV31.Address.CGroupAbbr.Convert(source)
            Return DataConvertV67.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(temp1)
        End Function

    End Class
End Namespace
