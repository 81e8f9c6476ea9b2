' Converts group abbreviation collections and single entries from V5211 to V30 through V31. Each
' Convert overload runs the V5211-to-V31 converter and passes its result to the matching
' V31-to-V30 converter. No state is kept between calls.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace v5211toV30.Address
Public Class CGroupAbbr

#Region " Convert Object "
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim tempCollection As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
        'convert to Version 31
        tempCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV31.Address.CGroupAbbr.Convert(sourceList)

        ' The V30 result is whatever the V31-to-V30 converter returns for the V31 collection
        ' produced just above.
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(tempCollection)
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
        Dim tempCollection As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
        'convert to Version 31
        tempCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV31.Address.CGroupAbbr.Convert(source)

        ' Single entries follow the same chain; tempCollection here holds one V31 entry, not a
        ' collection.
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(tempCollection)

    End Function
#End Region

End Class
End Namespace
