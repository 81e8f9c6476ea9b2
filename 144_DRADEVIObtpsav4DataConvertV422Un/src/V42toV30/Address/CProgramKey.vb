' Converts V42 program keys to V30, either a whole CProgramKeyCollection or a single CProgramKey.
' The two Convert overloads are chosen by argument type, and each forwards to
' DataConvertV42.UnityToUnity.V42toV30.Address.CProgramKey.Convert, returning its result.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V42toV30.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
            Return DataConvertV42.UnityToUnity.V42toV30.Address.CProgramKey.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
            Return DataConvertV42.UnityToUnity.V42toV30.Address.CProgramKey.Convert(source)
        End Function

    End Class
End Namespace
