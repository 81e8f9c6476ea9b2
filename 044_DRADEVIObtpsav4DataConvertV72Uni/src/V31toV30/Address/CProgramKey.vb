' Converts V31 program key entries to V30, one entry or a whole list at a time. Both overloads
' pass their argument to the same-named v3 V31toV30 CProgramKey method and return its V30 result
' as given; no conversion happens in this class.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address

Namespace V31toV30.Address
    Public Class CProgramKey

        Public Overloads Shared Function Convert(sourceList As V3.DataObjectV31.Device.Address.CProgramKeyCollection) As V3.DataObjectV30.Device.Address.CProgramKeyCollection

            Return V3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)
        End Function

        Public Overloads Shared Function Convert(source As V3.DataObjectV31.Device.Address.CProgramKey) As V3.DataObjectV30.Device.Address.CProgramKey

            Return V3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)
        End Function
    End Class
End Namespace
