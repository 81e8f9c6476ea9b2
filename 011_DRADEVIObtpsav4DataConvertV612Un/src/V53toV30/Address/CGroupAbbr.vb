' Converts V53 group abbreviations, singly or as a collection, into V30 form. It first converts to
' the V31 type with the V53toV31 CGroupAbbr converter, then to V30 with the V31toV30 CGroupAbbr
' converter.
Namespace V53toV30.Address
Public Class CGroupAbbr

#Region " Conversion "

    '---- Convert list 2013-10-24
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim abbrList31 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
        ' This assignment replaces the collection created with New on the line above. The list
        ' that reaches the V31toV30 step is therefore the one returned by V53toV31.
        abbrList31 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(abbrList31)

    End Function

    '---- Convert item  2013-10-24
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr

        Dim dataObjectV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
        dataObjectV31 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(source)
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(dataObjectV31)

    End Function

#End Region
End Class
End Namespace
