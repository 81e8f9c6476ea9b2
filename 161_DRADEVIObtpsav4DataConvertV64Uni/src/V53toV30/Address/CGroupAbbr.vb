' Converts CGroupAbbr data from V53 to V30, either a whole collection or a single item, by
' chaining the V53-to-V31 converter with the V31-to-V30 converter.
Imports CPTDataObj = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports CTDataObj = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV30.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As CTDataObj.CGroupAbbrCollection) As CPTDataObj.CGroupAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            destList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            ' The first hop's result replaces destList, and that V31 collection then goes to the
            ' second hop as the intermediate.
            destList = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destList)
        End Function

        Public Shared Function Convert(ByVal source As CTDataObj.CGroupAbbr) As CPTDataObj.CGroupAbbr
            Dim dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
            ' The single-item overload uses the same two hops with no destination object, so the
            ' returned V30 item is whatever the second hop produces.
            dest = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(source)
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(dest)
        End Function
    End Class
End Namespace
