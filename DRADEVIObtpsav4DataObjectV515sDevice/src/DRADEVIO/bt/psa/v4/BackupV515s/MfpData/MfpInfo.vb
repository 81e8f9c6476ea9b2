' Wraps one backed-up device as a header plus a V2MfpData payload, with XML namespaces set on the
' payload elements. The two-argument constructor fills the header from the management info and
' stores copies of both inputs. The parameterless one leaves both payloads Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData
Public Class MfpInfo
  Public Header As MfpDataHeader

  <System.Xml.Serialization.XmlElement([Namespace]:="DRADEVIO.bt.psa.v2.DataObject")> _
  Public IntegratedMfpData As V2MfpData

  <System.Xml.Serialization.XmlElement([Namespace]:="DRADEVIO.PSA.Tigris.Device.Info")> _
  Public NotIntegratedMfpData As Object

  ''' <summary>
  ''' The parameterless form, which XmlSerializer needs, gives an empty header and no payload.
  ''' </summary>
  Public Sub New()
    Header = New MfpDataHeader
  End Sub
  Public Sub New(ByVal _DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo, ByVal _Device As CDevice)
    Header = New MfpDataHeader
    Header.AdminPassword = _DeviceManagementInfo.AdminInfo.Password
    Header.DisplayDeviceName = _DeviceManagementInfo.ModelName
    Header.FirmwareVersion = _DeviceManagementInfo.FWVersion
    ' HostName and IPAddress both come from HostAddress, so they hold the same string;
    ' ProjectDeviceName is not set and stays empty.
    Header.HostName = _DeviceManagementInfo.HostAddress
    Header.IPAddress = _DeviceManagementInfo.HostAddress
    Header.MacAddress = _DeviceManagementInfo.MacAddress
    Header.OpenApiPassword = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword
    Header.RegistryDeviceName = _DeviceManagementInfo.RegisterName
    Header.RegistryGroupName = _DeviceManagementInfo.GroupName
    Header.SysObjectId = _DeviceManagementInfo.SysObjectId
    IntegratedMfpData = New V2MfpData
    ' The results of Copy are stored, not the caller's instances. AdminInfo and OpenApiInfo on the
    ' management info must be non-Nothing for the header lines above.
    IntegratedMfpData.Device = _Device.Copy
    IntegratedMfpData.DeviceManagementInfo = _DeviceManagementInfo.Copy
  End Sub
End Class
End Namespace
