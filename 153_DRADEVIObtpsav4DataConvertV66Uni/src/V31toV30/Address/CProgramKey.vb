' Converts program key entries from V31 to V30, singly or as a collection, by handing each call to
' the same-named method of the library V31-to-V30 converter and returning what it gives back.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection) As bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)
        End Function
        Public Shared Function Convert(ByVal source As bt.psa.v3.DataObjectV31.Device.Address.CProgramKey) As bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)
        End Function
    End Class
End Namespace
