' Converts V42 group abbreviations to V30, either a whole CGroupAbbrCollection or a single
' CGroupAbbr. The two Convert overloads are chosen by argument type, and each forwards to
' DataConvertV42.UnityToUnity.V42toV30.Address.CGroupAbbr.Convert and returns its result.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V42toV30.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
            Return DataConvertV42.UnityToUnity.V42toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
            Return DataConvertV42.UnityToUnity.V42toV30.Address.CGroupAbbr.Convert(source)
        End Function

    End Class
End Namespace
