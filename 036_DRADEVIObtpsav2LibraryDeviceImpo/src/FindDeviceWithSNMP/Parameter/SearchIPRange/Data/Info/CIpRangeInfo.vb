' A serializable holder for one range string, which GetParameter reads as two dotted addresses
' joined by a hyphen.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data

Namespace FindDeviceWithSNMP.Parameter.SearchIPRange.Data.Info
<Serializable()> _
Public Class CIpRangeInfo
    Public IpRange As String
End Class
End Namespace
