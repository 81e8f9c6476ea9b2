' Converts V3.2 program key entries to V3.0, either as a whole CProgramKeyCollection or as a
' single CProgramKey. Each Convert overload forwards to
' DataConvertV32.UnityToUnity.V32toV30.Address.CProgramKey, and overload resolution on the
' argument's static type picks which one runs.
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V30Address = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports ConvertV32Address = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.Address
Namespace V32toV30.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As V32Address.CProgramKeyCollection) As V30Address.CProgramKeyCollection
        Convert = ConvertV32Address.CProgramKey.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As V32Address.CProgramKey) As V30Address.CProgramKey
        Convert = ConvertV32Address.CProgramKey.Convert(source)
    End Function
End Class
End Namespace
