' Converts program-key entries from V401 to V32 objects. Both Convert overloads forward unchanged
' to DataConvertV401.UnityToUnity.V401toV32.Address.CProgramKey, and the compiler picks the
' overload from the argument's declared type.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401toV32.Address

    Public Class CProgramKey

        Public Shared Function Convert( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKeyCollection) As _
        DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKeyCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Address.CProgramKey.Convert(sourceList)
        End Function


        Public Shared Function Convert( _
       ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKey) As _
       DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKey
            ' Nothing is checked here; a Nothing source goes straight to the delegated method.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Address.CProgramKey.Convert(source)
        End Function

    End Class

End Namespace
