' Converts group abbreviated address entries from V31 to V30, as a collection or one at a time, by
' passing each call straight to the same-named CGroupAbbr method in the DataConvertV31 library and
' returning its result.
Namespace V31toV30.Address

    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source)
        End Function

    End Class

End Namespace
