' Converts V40 program keys into V32 types, for a whole collection or one item. Both overloads
' only forward to the same-named methods on
' DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey and return their result.
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V40toV32.Address
    Public Class CProgramKey
#Region "Methodes"
        Public Shared Function Convert(ByVal sourceList As V40.Device.Address.CProgramKeyCollection) As V32.Device.Address.CProgramKeyCollection
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(sourceList)
        End Function
        Public Shared Function Convert(ByVal source As V40.Device.Address.CProgramKey) As V32.Device.Address.CProgramKey
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(source)
        End Function
#End Region
    End Class
End Namespace
