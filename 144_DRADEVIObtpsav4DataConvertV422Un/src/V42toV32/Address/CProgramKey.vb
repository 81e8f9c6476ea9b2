' Converts program key entries of type CProgramKey from the V42 model to the V32 model. A
' collection overload and a single-item overload both call
' DataConvertV42.UnityToUnity.V42toV32.Address.CProgramKey.Convert and return what it gives back,
' with no state of their own.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address

Namespace V42toV32.Address

    Public Class CProgramKey

        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CProgramKeyCollection) As DataObjectV32.Device.Address.CProgramKeyCollection
            Dim destList As DataObjectV32.Device.Address.CProgramKeyCollection = DataConvertV42.UnityToUnity.V42toV32.Address.CProgramKey.Convert(sourceList)

            Return destList
        End Function
        Public Overloads Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CProgramKey) As DataObjectV32.Device.Address.CProgramKey
            Dim dest As DataObjectV32.Device.Address.CProgramKey = DataConvertV42.UnityToUnity.V42toV32.Address.CProgramKey.Convert(source)

            Return dest

        End Function

    End Class
End Namespace
