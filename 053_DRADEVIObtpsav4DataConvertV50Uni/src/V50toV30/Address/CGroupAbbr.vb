' Converts V50 group-abbreviation data, either a whole collection or one entry, into the V30 shape
' by passing it through V31. The V50-to-V31 converter runs first and its result feeds the
' V31-to-V30 converter. Neither overload maps any field itself, so whatever those two converters
' copy or drop decides the V30 result.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Namespace V50toV30.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim versionDestination30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim versionDestination31 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
        ' The V31 step has to come first because the V31-to-V30 converter only accepts V31
        ' objects.
        versionDestination31 = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Address.CGroupAbbr.Convert(sourceList)
        versionDestination30 = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(versionDestination31)
        Return versionDestination30
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
        Dim versionDestination30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
        Dim versionDestination31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
        ' This is the same two-step chain as the collection overload, applied to a single entry.
        versionDestination31 = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Address.CGroupAbbr.Convert(source)
        versionDestination30 = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(versionDestination31)
        Return versionDestination30
    End Function

End Class
End Namespace
