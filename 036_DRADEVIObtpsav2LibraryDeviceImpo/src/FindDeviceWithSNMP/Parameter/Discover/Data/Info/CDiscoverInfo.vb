' Holds, in public fields, one device found by CDiscover.GetMultiDiscover: address, ObjectID, MAC
' address, two names and Unity type.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice.Info

Namespace FindDeviceWithSNMP.Parameter.Discover.Data.Info
#Region " Using "
#End Region

    Public Class CDiscoverInfo

        Public IPAddress As String
        Public ObjectID As String
        Public MacAddress As String
        Public ProductDeviceName As String
        Public DeviceNameResource As String
        Public Unity As SendDeviceInfo.EUnity

    End Class
End Namespace
