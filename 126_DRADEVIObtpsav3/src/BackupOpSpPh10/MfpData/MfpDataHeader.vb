' Plain public fields describing one device in saved data. Fields without an initializer stay
' Nothing until assigned, for example by MfpInfo's constructor.
Imports System
Imports System.Xml.Serialization

Namespace BackupOpSpPh10.MfpData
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
