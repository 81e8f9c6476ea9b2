' Converts CProgramKey data from DataObjectV41 to DataObjectV40 through two Convert overloads, one
' for a collection and one for a single key. Each overload forwards its argument to the same-named
' class in DataConvertV41.UnityToUnity.V41toV40.Address and returns that result without further
' processing.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address


Namespace V41toV40.Address

    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV40.Device.Address.CProgramKeyCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Address.CProgramKey.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey) As DataObjectV40.Device.Address.CProgramKey
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Address.CProgramKey.Convert(source)
        End Function


    End Class

End Namespace
