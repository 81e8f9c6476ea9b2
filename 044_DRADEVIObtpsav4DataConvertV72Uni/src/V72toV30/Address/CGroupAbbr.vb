' Converts group abbreviation entries, singly or as a collection, from V72 to V30 by converting to
' V31 first and then from V31 to V30.
Imports V31taV30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV30
Imports V72taV31 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV31

Namespace V72toV30.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim ret As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            ' The whole list is converted to a V31 collection before the V31toV30 step runs, and
            ' that step's result is returned.
            Return V31taV30.Address.CGroupAbbr.Convert(V72taV31.Address.CGroupAbbr.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
            Return V31taV30.Address.CGroupAbbr.Convert(V72taV31.Address.CGroupAbbr.Convert(source))
        End Function

    End Class
End Namespace
