' Converts V322 program key entries to V30, either as a whole collection or one at a time. Both
' overloads first convert to V40 and then hand the V40 result to the V40-to-V30 converter. The
' class keeps no state.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device

Namespace V322toV30.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV322.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
            Return DataConvertV345.UnityToUnity.V40toV30.Address.CProgramKey.Convert( _
                       DataConvertV345.UnityToUnity.V322toV40.Address.CProgramKey.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV322.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
            Return DataConvertV345.UnityToUnity.V40toV30.Address.CProgramKey.Convert( _
                       DataConvertV345.UnityToUnity.V322toV40.Address.CProgramKey.Convert(source))
        End Function
    End Class
End Namespace
