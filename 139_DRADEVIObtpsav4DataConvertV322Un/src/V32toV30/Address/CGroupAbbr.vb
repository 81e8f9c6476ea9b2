' Converts V3.2 group abbreviated address entries to V3.0, either as a whole CGroupAbbrCollection
' or as one CGroupAbbr. Both Convert overloads forward to
' DataConvertV32.UnityToUnity.V32toV30.Address.CGroupAbbr, and the argument's static type selects
' which one runs.
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V30Address = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports ConvertV32Address = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.Address
Namespace V32toV30.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As V32Address.CGroupAbbrCollection) As V30Address.CGroupAbbrCollection
        Convert = ConvertV32Address.CGroupAbbr.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As V32Address.CGroupAbbr) As V30Address.CGroupAbbr
        Convert = ConvertV32Address.CGroupAbbr.Convert(source)
    End Function
End Class
End Namespace
