' Plain public fields describing one backed-up device, filled by MfpInfo's two-argument
' constructor; only the display name, project name and MAC address start as empty strings, the
' rest start as Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData
Public Class MfpDataHeader
  Public DisplayDeviceName As String = ""
  Public ProjectDeviceName As String = ""
  Public FirmwareVersion As String
  Public RegistryDeviceName As String
  Public RegistryGroupName As String
  Public IPAddress As String
  Public HostName As String
  Public SysObjectId As String
  Public OpenApiPassword As String
  Public AdminPassword As String
  Public MacAddress As String = ""

End Class
End Namespace
