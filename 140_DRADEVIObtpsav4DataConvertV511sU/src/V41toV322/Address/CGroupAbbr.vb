' Converts v4.1 group address entries to v3.2.2 by forwarding to
' UnityToUnity.V41toV322.Address.CGroupAbbr. One overload handles a whole collection and one
' handles a single group, and each returns the delegated result unchanged.
Imports v2 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports v2Bs = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports v4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v4bs = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV322.Address
Public Class CGroupAbbr
   
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Address.CGroupAbbr.Convert(sourceList)
    End Function
    ''' <summary>
    ''' The single-group overload passes the source straight through, so its handling of Nothing is
    ''' that of the delegated method.
    ''' </summary>
    Public Shared Function Convert(ByVal Source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Address.CGroupAbbr.Convert(Source)

    End Function
End Class
End Namespace
