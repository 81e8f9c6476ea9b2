' Converts CGroupAbbr address records, singly or as a collection, from V34 to V30 by passing
' through the V31 model. Each overload hands its input to the V34-to-V31 converter, feeds that
' result to the V31-to-V30 converter, and returns the V30 result. Nothing is mapped here.
Namespace V34toV30.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim destV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

            ' The converter's V31 result replaces destV31, so the list conversion returns whatever
            ' the V31-to-V30 converter builds from that result.
            destV31 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V34toV31.Address.CGroupAbbr.Convert(sourceList)
            destV30 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destV31)

            Return destV30
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
            Dim destV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr

            ' Same two stages for a single record: the V31 form first, then the V30 form built
            ' from it.
            destV31 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V34toV31.Address.CGroupAbbr.Convert(source)
            destV30 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destV31)

            Return destV30
        End Function

    End Class
End Namespace
