' Converts V40 group abbreviations to V32, either a whole collection or one entry, by delegating
' to the same-named class in DataConvertV40 and returning its result unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address

Namespace V40toV32.Address
Public Class CGroupAbbr

#Region "Converter"

    ''' <summary>
    ''' The two overloads differ only by argument type.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(source)
    End Function

#End Region

End Class
End Namespace
