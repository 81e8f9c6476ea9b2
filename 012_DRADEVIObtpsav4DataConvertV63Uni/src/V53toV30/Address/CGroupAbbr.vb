' Converts group abbreviation entries, as whole collections or single entries, from V5.3 to V3.0.
' Each value passes through the V5.3-to-V3.1 converter and then the V3.1-to-V3.0 converter.
Imports V30Addr = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V31Addr = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports V53Addr = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports Conv53to31 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V53toV31.Address
Imports Conv31to30 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V31toV30.Address

Namespace V53toV30.Address
    '=============================================================================
    ' Class    : Address.CGroupAbbr
    ' Purpose  : Convert from GroupAbbr V5_3 to GroupAbbr V3_0 via V3_1
    '=============================================================================
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As V53Addr.CGroupAbbrCollection) As V30Addr.CGroupAbbrCollection
            Dim oTemp As New V31Addr.CGroupAbbrCollection
            ' The collection created on the line above is replaced here by the one the V3.1
            ' converter returns. Only that returned collection reaches the V3.0 stage.
            oTemp = Conv53to31.CGroupAbbr.Convert(sourceList)
            Return Conv31to30.CGroupAbbr.Convert(oTemp)
        End Function

        Public Shared Function Convert(ByVal source As V53Addr.CGroupAbbr) As V30Addr.CGroupAbbr
            Dim oTemp As V31Addr.CGroupAbbr = Conv53to31.CGroupAbbr.Convert(source)
            Return Conv31to30.CGroupAbbr.Convert(oTemp)
        End Function
    End Class
End Namespace
