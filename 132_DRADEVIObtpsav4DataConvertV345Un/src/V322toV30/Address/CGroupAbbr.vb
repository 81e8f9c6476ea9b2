' Converts V322 group abbreviation entries to V30, either as a whole collection or one at a time.
' Both overloads convert to V40 first and pass that result to the V40-to-V30 converter. The class
' keeps no state.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device

Namespace V322toV30.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV322.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
            Return DataConvertV345.UnityToUnity.V40toV30.Address.CGroupAbbr.Convert( _
                       DataConvertV345.UnityToUnity.V322toV40.Address.CGroupAbbr.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV322.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
            Return DataConvertV345.UnityToUnity.V40toV30.Address.CGroupAbbr.Convert( _
                       DataConvertV345.UnityToUnity.V322toV40.Address.CGroupAbbr.Convert(source))
        End Function
    End Class
End Namespace
