' Converts V40 group abbreviations into V32 types, for a whole collection or a single item. Both
' overloads forward to the same-named methods on
' DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V40toV32.Address
    Public Class CGroupAbbr
#Region "Methodes"
        Public Shared Function Convert(ByVal sourceList As V40.Device.Address.CGroupAbbrCollection) As V32.Device.Address.CGroupAbbrCollection
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(sourceList)
        End Function
        Public Shared Function Convert(ByVal source As V40.Device.Address.CGroupAbbr) As V32.Device.Address.CGroupAbbr
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(source)
        End Function
#End Region
    End Class
End Namespace
