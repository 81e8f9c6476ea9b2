' A serializable container for one saved search: the community name and its IP range list, which
' the constructor creates so a new object starts with an empty list rather than Nothing.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data


Namespace FindDeviceWithSNMP.Parameter.SearchIPRange.Data
<Serializable()> _
Public Class CSearchIPInfo
    Public CommunityName As String
    Public IpRangeCollection As CIpRangeCollection

    Public Sub New()
        IpRangeCollection = New CIpRangeCollection
    End Sub
End Class
End Namespace
